' SQL Server の代わり (stand-in): stands in for a SQL Server transaction; it wraps a SQLite
' transaction.

''' <summary>
''' SQL Server の代わりとなるトランザクション (stand-in for SQL Server)
''' </summary>
Public Class SqlServerStandInTransaction
    Inherits DbTransaction

#Region "フィールド"
    Private ReadOnly _connection As SqlServerStandInConnection
    ''' <summary>SQLite のトランザクション</summary>
    Friend ReadOnly Inner As Mono.Data.Sqlite.SqliteTransaction
#End Region

#Region "コンストラクタ"
    Friend Sub New(connection As SqlServerStandInConnection, inner As Mono.Data.Sqlite.SqliteTransaction)
        _connection = connection
        Me.Inner = inner
    End Sub
#End Region

#Region "プロパティ"
    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
    End Property

    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return Inner.IsolationLevel
        End Get
    End Property
#End Region

#Region "確定・取消"
    ''' <summary>コミット</summary>
    Public Overrides Sub Commit()
        Inner.Commit()
    End Sub

    ''' <summary>ロールバック</summary>
    Public Overrides Sub Rollback()
        Inner.Rollback()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            Inner.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
