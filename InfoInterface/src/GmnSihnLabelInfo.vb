Public Class GmnSihnLabelInfo
    Public Class SihnLabelCommon
    End Class
    Public Class SihnLabelHzard
    End Class
    Public Class SihnLabelAttention
    End Class
End Class
