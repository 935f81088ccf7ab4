Public Class TsvShnKhnInfo

End Class
