Public Class TsvChemiKhnInfo

End Class
