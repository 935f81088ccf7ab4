Public Class GhsManager

End Class
