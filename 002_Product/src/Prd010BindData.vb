Public Class Prd010BindData

End Class
