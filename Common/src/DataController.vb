Public Class DataController
    Public Enum TargetTable
        Committed
        Temporary
    End Enum
End Class
