Public Class TsvShnSsiInfo

End Class
