Public Class DbAccess

End Class
