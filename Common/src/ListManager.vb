Public Class ListManager

End Class
