Public Class ChemicalTsvInfo

End Class
