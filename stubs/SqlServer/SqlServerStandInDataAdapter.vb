' SQL Server の代わり (stand-in): stands in for SQL Server's data adapter; it fills DataTables
' through SqlServerStandInCommand, which hands the work to SQLite.

''' <summary>
''' SQL Server の代わりとなるデータアダプタ (stand-in for SQL Server)
''' </summary>
''' <remarks>SelectCommand に SqlServerStandInCommand を設定して Fill する</remarks>
Public Class SqlServerStandInDataAdapter
    Inherits DbDataAdapter

End Class
