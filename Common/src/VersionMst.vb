Public Class VersionMst

End Class
