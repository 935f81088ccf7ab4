Public Class CodeMst

End Class
