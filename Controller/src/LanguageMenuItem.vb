Public Class LanguageMenuItem

End Class
