Public Class OptionManager

End Class
