Public Class BstThzInfo

End Class
