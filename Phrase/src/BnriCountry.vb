Public Class BnriCountry

End Class
