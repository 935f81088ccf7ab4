Public Class GhsKbnMst

End Class
