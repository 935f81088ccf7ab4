Public Class SyutenData

End Class
