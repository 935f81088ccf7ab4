Public Class BstKnkyoInfo

End Class
