Public Class TsvChemiThzInfo

End Class
