Public Class GmnNameMst

End Class
