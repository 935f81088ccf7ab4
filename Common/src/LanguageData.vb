Public Class LanguageData

End Class
