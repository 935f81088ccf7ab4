Public Class ScreenParameter

End Class
