Public Class BstDksiInfo

End Class
