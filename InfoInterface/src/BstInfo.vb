Public Class BstInfo

End Class
