Public Class IoPathManager

End Class
