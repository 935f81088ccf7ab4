Public Class SihnUnNoInfo

End Class
