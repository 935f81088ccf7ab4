' SQL Server の代わり (stand-in): stands in for a SQL Server connection. It opens the SQLite file
' named by "Data Source=<file>" (a relative path is taken from the program's folder; the
' environment variable GHS_DB, when set, replaces it) and, when the file is missing, creates it
' by running every *.sql script of the db folder beside this assembly in name order.

Imports Mono.Data.Sqlite

''' <summary>
''' SQL Server の代わりとなる接続 (stand-in for SQL Server)
''' </summary>
Public Class SqlServerStandInConnection
    Inherits DbConnection

#Region "フィールド"
    Private _connectionString As String = String.Empty
    Private _dataSource As String = String.Empty
    ''' <summary>SQLite の接続</summary>
    Friend Inner As SqliteConnection
#End Region

#Region "コンストラクタ"
    Shared Sub New()
        ' T-SQL の LIKE (文字クラス [0-9]、大文字小文字を区別しない) を SQLite に登録する
        SqliteFunction.RegisterFunction(GetType(TsqlLikeFunction))
    End Sub
#End Region

#Region "プロパティ"
    Public Overrides Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            _connectionString = If(value, String.Empty)
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return "main"
        End Get
    End Property

    ''' <summary>実際に開くデータベースファイルのフルパス</summary>
    Public Overrides ReadOnly Property DataSource As String
        Get
            Return _dataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            If Inner Is Nothing Then
                Return ConnectionState.Closed
            End If
            Return Inner.State
        End Get
    End Property
#End Region

#Region "接続・切断"
    ''' <summary>
    ''' 接続する。ファイルが無ければ db フォルダのスクリプトで作成する
    ''' </summary>
    Public Overrides Sub Open()
        Dim builder As New DbConnectionStringBuilder
        builder.ConnectionString = _connectionString

        Dim file As String = String.Empty
        If builder.ContainsKey("Data Source") Then
            file = CStr(builder("Data Source"))
        End If
        If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("GHS_DB")) Then
            file = Environment.GetEnvironmentVariable("GHS_DB")
        End If
        _dataSource = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file))

        Dim isNew As Boolean = Not System.IO.File.Exists(_dataSource)
        If isNew Then
            Directory.CreateDirectory(Path.GetDirectoryName(_dataSource))
        End If

        Inner = New SqliteConnection("Data Source=" & _dataSource & ";Version=3")
        Inner.Open()

        If isNew Then
            Try
                CreateDatabase()
            Catch
                ' 作りかけのファイルは残さない
                Inner.Close()
                Inner = Nothing
                System.IO.File.Delete(_dataSource)
                Throw
            End Try
        End If
    End Sub

    ''' <summary>切断する</summary>
    Public Overrides Sub Close()
        If Inner IsNot Nothing Then
            Inner.Close()
        End If
    End Sub

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Throw New NotSupportedException()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso Inner IsNot Nothing Then
            Inner.Dispose()
            Inner = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "トランザクション・コマンド"
    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        ' SQLite が受け付けるのは Serializable と ReadCommitted
        If isolationLevel = IsolationLevel.Unspecified Then
            Return New SqlServerStandInTransaction(Me, Inner.BeginTransaction())
        End If
        Return New SqlServerStandInTransaction(Me, Inner.BeginTransaction(isolationLevel))
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Dim command As New SqlServerStandInCommand
        command.Connection = Me
        Return command
    End Function
#End Region

#Region "データベース作成"
    ''' <summary>
    ''' このアセンブリの隣の db フォルダにある *.sql を名前順に実行する
    ''' </summary>
    Private Sub CreateDatabase()
        Dim folder As String = Path.Combine(Path.GetDirectoryName(GetType(SqlServerStandInConnection).Assembly.Location), "db")
        Dim scripts As String() = Directory.GetFiles(folder, "*.sql")
        Array.Sort(scripts, StringComparer.Ordinal)

        Using tran As SqliteTransaction = Inner.BeginTransaction()
            For Each script As String In scripts
                Using command As New SqliteCommand(SqlRewriter.Rewrite(System.IO.File.ReadAllText(script)), Inner, tran)
                    command.ExecuteNonQuery()
                End Using
            Next
            tran.Commit()
        End Using
    End Sub
#End Region

End Class
