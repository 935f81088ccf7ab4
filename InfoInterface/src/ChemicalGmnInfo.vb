Public Class ChemicalGmnInfo

End Class
