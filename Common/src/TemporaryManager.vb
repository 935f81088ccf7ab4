Public Class TemporaryManager

End Class
