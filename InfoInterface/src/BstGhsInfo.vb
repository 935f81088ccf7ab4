Public Class BstGhsInfo

End Class
