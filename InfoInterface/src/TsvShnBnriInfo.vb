Public Class TsvShnBnriInfo

End Class
