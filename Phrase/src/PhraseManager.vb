Public Class PhraseManager

End Class
