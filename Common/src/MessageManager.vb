Public Class MessageManager

End Class
