Public Class ProductGmnInfo

End Class
