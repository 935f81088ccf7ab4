Public Class GmnSihnSsiInfo
    Public Class SsiInfo
    End Class
End Class
