Public Class GmnSihnInfo

End Class
