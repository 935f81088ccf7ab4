Public Class TsvChemiBnriInfo

End Class
