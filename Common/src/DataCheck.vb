Public Class DataCheck

End Class
