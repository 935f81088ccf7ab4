Public Class SearchKokurenInfo

End Class
