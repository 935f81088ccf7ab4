Public Class TsvShnThzInfo

End Class
