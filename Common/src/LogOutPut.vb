Public Class LogOutPut

End Class
