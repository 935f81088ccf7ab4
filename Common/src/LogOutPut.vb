''' <summary>
''' ログ出力モジュール (A Module, so that "Imports Common" alone makes ProcStartWrtLog callable unqualified. Writes the log file beside the program: &lt;exe folder&gt;/log/&lt;exe name&gt;.log)
''' </summary>
Public Module LogOutPut

#Region "メンバ"
    ''' <summary>書込みの排他用</summary>
    Private ReadOnly _lock As New Object
#End Region

#Region "ログ出力"
    ''' <summary>
    ''' ログを出力する
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    ''' <param name="level">ログレベル (0: 情報, 1: エラー)</param>
    ''' <param name="gmnCd">画面コード</param>
    ''' <param name="userId">ユーザーID</param>
    ''' <returns>True: 出力できた</returns>
    ''' <remarks>A Function, because callers use it inside IIf. A failure to write is swallowed.</remarks>
    Public Function WrtLog(ByVal message As String, Optional ByVal level As Integer = 0, _
                                  Optional ByVal gmnCd As String = "", Optional ByVal userId As String = "") As Boolean
        Dim line As String = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & vbTab & level.ToString() & vbTab & _
                             gmnCd & vbTab & userId & vbTab & message
        Try
            SyncLock _lock
                Dim path As String = LogFilePath()
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
                System.IO.File.AppendAllText(path, line & Environment.NewLine)
            End SyncLock
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 処理開始ログを出力する (the calling method's name)
    ''' </summary>
    Public Sub ProcStartWrtLog()
        WrtLog("START " & CallerName())
    End Sub

    ''' <summary>
    ''' 処理終了ログを出力する (the calling method's name)
    ''' </summary>
    Public Sub ProcEndWrtLog()
        WrtLog("END   " & CallerName())
    End Sub
#End Region

#Region "内部処理"
    ''' <summary>
    ''' 呼出し元メソッド名を取得する (Class.Method two frames up)
    ''' </summary>
    Private Function CallerName() As String
        Dim method As System.Reflection.MethodBase = New StackFrame(2, False).GetMethod()
        If IsNothing(method) Then
            Return String.Empty
        End If
        If IsNothing(method.DeclaringType) Then
            Return method.Name
        End If
        Return method.DeclaringType.Name & "." & method.Name
    End Function

    ''' <summary>
    ''' ログファイルのパス
    ''' </summary>
    Private Function LogFilePath() As String
        Return System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "log", IoPathManager.ExeName & ".log")
    End Function
#End Region

End Module
