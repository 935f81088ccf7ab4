Public Class Cca007BindData

End Class
