Public Class DbAccParameter

End Class
