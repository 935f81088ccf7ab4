' SQL Server の代わり (stand-in): stands in for a SQL Server command. It keeps the T-SQL text as
' given, rewrites it for SQLite when it runs (SqlRewriter), and hands the work to a SQLite
' command. Parameters named @x pass through unchanged: SQLite accepts @x.

Imports Mono.Data.Sqlite

''' <summary>
''' SQL Server の代わりとなるコマンド (stand-in for SQL Server)
''' </summary>
Public Class SqlServerStandInCommand
    Inherits DbCommand

#Region "フィールド"
    Private ReadOnly _inner As New SqliteCommand
    Private _commandText As String = String.Empty
    Private _connection As SqlServerStandInConnection
    Private _transaction As SqlServerStandInTransaction
#End Region

#Region "プロパティ"
    ''' <summary>T-SQL の文 (実行時に SQLite 用に書き換える)</summary>
    Public Overrides Property CommandText As String
        Get
            Return _commandText
        End Get
        Set(value As String)
            ' Unlike SqlCommand, whose CommandText reads back "" after Nothing is assigned, this
            ' keeps Nothing. That Nothing is then passed on unchanged by the rewriter.
            _commandText = value
        End Set
    End Property

    Public Overrides Property CommandTimeout As Integer
        Get
            Return _inner.CommandTimeout
        End Get
        Set(value As Integer)
            _inner.CommandTimeout = value
        End Set
    End Property

    Public Overrides Property CommandType As CommandType
        Get
            Return _inner.CommandType
        End Get
        Set(value As CommandType)
            _inner.CommandType = value
        End Set
    End Property

    Public Overrides Property DesignTimeVisible As Boolean

    Public Overrides Property UpdatedRowSource As UpdateRowSource
        Get
            Return _inner.UpdatedRowSource
        End Get
        Set(value As UpdateRowSource)
            _inner.UpdatedRowSource = value
        End Set
    End Property

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
        Set(value As DbConnection)
            _connection = CType(value, SqlServerStandInConnection)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return _inner.Parameters
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return _transaction
        End Get
        Set(value As DbTransaction)
            _transaction = CType(value, SqlServerStandInTransaction)
        End Set
    End Property
#End Region

#Region "実行"
    ''' <summary>更新系の文を実行する</summary>
    Public Overrides Function ExecuteNonQuery() As Integer
        Prepare()
        Return _inner.ExecuteNonQuery()
    End Function

    ''' <summary>先頭行の先頭列を返す</summary>
    Public Overrides Function ExecuteScalar() As Object
        Prepare()
        Return _inner.ExecuteScalar()
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Prepare()
        Return _inner.ExecuteReader(behavior)
    End Function

    ''' <summary>SQLite のコマンドに接続・トランザクション・書き換えた文を渡す</summary>
    Public Overrides Sub Prepare()
        ' Unlike SqlCommand.Prepare, which builds a prepared statement on the server, this only
        ' copies the connection, transaction and rewritten text onto the SQLite command.
        _inner.Connection = If(_connection Is Nothing, Nothing, _connection.Inner)
        _inner.Transaction = If(_transaction Is Nothing, Nothing, _transaction.Inner)
        _inner.CommandText = SqlRewriter.Rewrite(_commandText)
    End Sub

    Public Overrides Sub Cancel()
        _inner.Cancel()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return _inner.CreateParameter()
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            _inner.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
