Public Class GmnSihnGhsInfo
    Public Class SihnGhsInfo
    End Class
    Public Class SihnThzInfo
    End Class
    Public Class SihnKnkyoInfo
    End Class
End Class
