Public Class CommonVar

End Class
