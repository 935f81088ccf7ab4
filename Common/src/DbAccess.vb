Imports System.Configuration
Imports System.Data.Common

''' <summary>
''' データベースアクセスクラス (Database access through plain ADO.NET)
''' </summary>
''' <remarks>
''' The provider invariant name and the connection string come from the program's App.config,
''' connectionStrings entry "GHS".
''' </remarks>
Public Class DbAccess

#Region "定数"
    ''' <summary>接続文字列の名前 (connectionStrings name in App.config)</summary>
    Private Const CONNECTION_NAME As String = "GHS"
#End Region

#Region "メンバ"
    ''' <summary>
    ''' Provider factory found in SqlConnect from the ProviderName of the "GHS" entry; after that
    ''' only the connection it created is used.
    ''' </summary>
    Private _factory As DbProviderFactory
    ''' <summary>
    ''' The one connection every command runs on; it is Nothing before SqlConnect and after
    ''' SqlClose, which is what IsNullSqlCon reports, and StartTransaction and CreateCommand need it
    ''' open.
    ''' </summary>
    Private _con As DbConnection
    ''' <summary>
    ''' Current transaction or Nothing; while it is set, CreateCommand enlists each new command in
    ''' it, and Commit, Rollback and SqlClose dispose and clear it.
    ''' </summary>
    Private _tran As DbTransaction
#End Region

#Region "接続"
    ''' <summary>
    ''' データベースに接続する
    ''' </summary>
    Public Sub SqlConnect()
        LogOutPut.ProcStartWrtLog()
        Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings(CONNECTION_NAME)
        ' A missing entry fails here with the key in the message instead of as a null reference on
        ' the next line.
        If IsNothing(setting) Then
            Throw New ConfigurationErrorsException("connectionStrings '" & CONNECTION_NAME & "' is not set.")
        End If
        _factory = DbProviderFactories.GetFactory(setting.ProviderName)
        _con = _factory.CreateConnection()
        _con.ConnectionString = setting.ConnectionString
        _con.Open()
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' データベース接続を閉じる
    ''' </summary>
    Public Sub SqlClose()
        LogOutPut.ProcStartWrtLog()
        ' The transaction is released before its connection, and each field is set to Nothing
        ' after disposal, so a second SqlClose does nothing.
        If Not IsNothing(_tran) Then
            _tran.Dispose()
            _tran = Nothing
        End If
        If Not IsNothing(_con) Then
            _con.Close()
            _con.Dispose()
            _con = Nothing
        End If
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 接続が無いかどうか
    ''' </summary>
    ''' <returns>True: 未接続</returns>
    Public Function IsNullSqlCon() As Boolean
        Return IsNothing(_con)
    End Function
#End Region

#Region "トランザクション"
    ''' <summary>
    ''' トランザクションを開始する
    ''' </summary>
    ''' <param name="level">分離レベル</param>
    Public Sub StartTransaction(Optional ByVal level As IsolationLevel = IsolationLevel.ReadCommitted)
        LogOutPut.ProcStartWrtLog()
        ' Every later command joins this transaction through CreateCommand until Commit or
        ' Rollback; the default level is ReadCommitted.
        _tran = _con.BeginTransaction(level)
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コミットする
    ''' </summary>
    Public Sub Commit()
        LogOutPut.ProcStartWrtLog()
        ' With no transaction open this does nothing, since each statement ran outside a
        ' transaction.
        If Not IsNothing(_tran) Then
            _tran.Commit()
            _tran.Dispose()
            _tran = Nothing
        End If
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' ロールバックする
    ''' </summary>
    Public Sub Rollback()
        LogOutPut.ProcStartWrtLog()
        If Not IsNothing(_tran) Then
            _tran.Rollback()
            _tran.Dispose()
            _tran = Nothing
        End If
        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "実行"
    ''' <summary>
    ''' 更新系SQLを実行する
    ''' </summary>
    ''' <param name="sql">SQL文</param>
    ''' <param name="params">パラメータ</param>
    ''' <returns>影響を受けた行数</returns>
    Public Function Execute(ByVal sql As String, Optional ByVal params As List(Of DbAccParameter) = Nothing) As Integer
        LogOutPut.ProcStartWrtLog()
        ' The command is disposed even when ExecuteNonQuery throws; the end log line is written
        ' only on success.
        Using cmd As DbCommand = CreateCommand(sql, params)
            Dim count As Integer = cmd.ExecuteNonQuery()
            LogOutPut.ProcEndWrtLog()
            Return count
        End Using
    End Function

    ''' <summary>
    ''' 検索SQLを実行し、1行ずつ読み取るリーダーを返す
    ''' </summary>
    ''' <param name="sql">SQL文</param>
    ''' <param name="params">パラメータ</param>
    ''' <returns>行ごとに同じリーダーを返す列挙 (the reader is closed when the enumerator is disposed or ends)</returns>
    ''' <remarks>The query runs here, before the first MoveNext.</remarks>
    Public Function ExecuteSelectRead(ByVal sql As String, Optional ByVal params As List(Of DbAccParameter) = Nothing) As IEnumerable(Of IDataReader)
        LogOutPut.ProcStartWrtLog()
        ' No Using here: the command must outlive this method, and ReadRows takes it over.
        Dim cmd As DbCommand = CreateCommand(sql, params)
        Dim reader As DbDataReader
        Try
            reader = cmd.ExecuteReader()
        Catch
            ' ReadRows never receives the command if the query fails, so it is released here
            ' before the error is rethrown.
            cmd.Dispose()
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
        ' ReadRows is an iterator, so none of its body runs until the first MoveNext; the query
        ' has already run above, and the reader and command are closed only when the rows run out
        ' or the caller disposes the enumerator.
        Return ReadRows(cmd, reader)
    End Function

    ''' <summary>
    ''' 検索SQLを実行し、結果をDataTableで返す
    ''' </summary>
    ''' <param name="sql">SQL文</param>
    ''' <param name="params">パラメータ</param>
    ''' <returns>検索結果</returns>
    Public Function ExecuteSelectDt(ByVal sql As String, Optional ByVal params As List(Of DbAccParameter) = Nothing) As DataTable
        LogOutPut.ProcStartWrtLog()
        Dim dt As New DataTable
        Using cmd As DbCommand = CreateCommand(sql, params)
            Using reader As DbDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To reader.FieldCount - 1
                    dt.Columns.Add(reader.GetName(i), reader.GetFieldType(i))
                Next
                ' One buffer serves every row: Rows.Add copies the values into a new DataRow, so
                ' reusing the array does not change rows already added.
                Dim values(reader.FieldCount - 1) As Object
                Do While reader.Read()
                    reader.GetValues(values)
                    dt.Rows.Add(values)
                Loop
            End Using
        End Using
        ' Marks the loaded rows Unchanged so they do not count as Added.
        dt.AcceptChanges()
        LogOutPut.ProcEndWrtLog()
        Return dt
    End Function
#End Region

#Region "内部処理"
    ''' <summary>
    ''' コマンドを作成する (joins the open transaction, adds the parameters)
    ''' </summary>
    Private Function CreateCommand(ByVal sql As String, ByVal params As List(Of DbAccParameter)) As DbCommand
        Dim cmd As DbCommand = _con.CreateCommand()
        cmd.CommandText = sql
        ' SqlClient, for one, refuses to run a command on a connection with a pending local
        ' transaction unless the command carries that transaction.
        If Not IsNothing(_tran) Then
            cmd.Transaction = _tran
        End If
        If Not IsNothing(params) Then
            For Each prm As DbAccParameter In params
                Dim dbPrm As DbParameter = cmd.CreateParameter()
                dbPrm.ParameterName = prm.Name
                Dim dbType As Nullable(Of DbType) = prm.GetDbType()
                If dbType.HasValue Then
                    dbPrm.DbType = dbType.Value
                End If
                ' Nothing becomes DBNull.Value because a parameter whose Value is Nothing is not
                ' sent as NULL.
                If IsNothing(prm.Value) Then
                    dbPrm.Value = DBNull.Value
                Else
                    dbPrm.Value = prm.Value
                End If
                cmd.Parameters.Add(dbPrm)
            Next
        End If
        Return cmd
    End Function

    ''' <summary>
    ''' リーダーを1行ずつ返し、終わったら閉じる
    ''' </summary>
    Private Iterator Function ReadRows(ByVal cmd As DbCommand, ByVal reader As DbDataReader) As IEnumerable(Of IDataReader)
        Try
            ' The same reader object is yielded for every row, so a caller must read the columns
            ' it needs before the next MoveNext.
            Do While reader.Read()
                Yield reader
            Loop
        Finally
            ' Runs when the rows run out or the enumerator is disposed; the reader is closed
            ' before the command it came from.
            reader.Dispose()
            cmd.Dispose()
        End Try
    End Function
#End Region

End Class
