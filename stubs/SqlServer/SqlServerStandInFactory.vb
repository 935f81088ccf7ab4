' SQL Server の代わり (stand-in): this provider stands in for SQL Server and hands all work to
' SQLite (Mono.Data.Sqlite). It is registered in App.config under the invariant name
' "SqlServerStandIn"; against a real SQL Server, System.Data.SqlClient serves instead.

''' <summary>
''' SQL Server の代わりとなるプロバイダファクトリ
''' (stand-in for SQL Server: the DbProviderFactory that DbProviderFactories.GetFactory returns)
''' </summary>
''' <remarks>ADO.NET は公開の共有フィールド Instance を読む</remarks>
Public NotInheritable Class SqlServerStandInFactory
    Inherits DbProviderFactory

#Region "インスタンス"
    ''' <summary>唯一のインスタンス (ADO.NET reads this field)</summary>
    Public Shared ReadOnly Instance As New SqlServerStandInFactory

    Private Sub New()
    End Sub
#End Region

#Region "生成"
    ''' <summary>接続を作成する</summary>
    Public Overrides Function CreateConnection() As DbConnection
        Return New SqlServerStandInConnection
    End Function

    ''' <summary>コマンドを作成する</summary>
    Public Overrides Function CreateCommand() As DbCommand
        Return New SqlServerStandInCommand
    End Function

    ''' <summary>パラメータを作成する (SQLite のパラメータをそのまま使う)</summary>
    Public Overrides Function CreateParameter() As DbParameter
        Return New Mono.Data.Sqlite.SqliteParameter
    End Function

    ''' <summary>データアダプタを作成する</summary>
    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New SqlServerStandInDataAdapter
    End Function
#End Region

End Class
