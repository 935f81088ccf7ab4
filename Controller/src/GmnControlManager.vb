Public Class GmnControlManager

End Class
