Public Class OptionData

End Class
