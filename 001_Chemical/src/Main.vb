' Starts the desktop application by taking a named mutex to detect a second running instance,
' opening the database, and reading options, messages and the system configuration XML. It then
' picks the first screen from the first command-line argument and runs it. All of this shares
' state through the static ScreenParameter members. The startup database connection is closed
' before the message loop starts. Unhandled exceptions from the UI thread or any other thread go
' to ShowErrorMessage, which logs, shows a dialog and ends the application.
Imports Common
Imports Controller

Public Class Main
    ''' <summary>
    ''' This is set only in the argument branch of Main, so ShowErrorMessage checks it for Nothing
    ''' when an error comes earlier.
    ''' </summary>
    Private Shared startForm As Controller.Task = Nothing

    ''' <summary> ログの出力を行うかのフラグ </summary>
    Private Shared gLogFlg As Boolean = True

    <STAThread()>
    Public Shared Sub Main(ByVal CmdArgs() As String)
        Dim mutex As Threading.Mutex = Nothing
        ' This receives whether this call created the mutex, and is False when another process
        ' already holds the name.
        Dim isCreated As Boolean = Nothing

        Try
            Application.EnableVisualStyles()

            ' The result is checked only later, after the language is known, so the
            ' duplicate-launch message can use the configured language.
            mutex = New Threading.Mutex(True, "Chemical", isCreated)

            ' 起動時点では未接続
            ScreenParameter.DbAcc = New DbAccess()

            ' Every exit from this block, including each Exit Sub, passes through the Finally
            ' below that closes the connection.
            Try
                'マルチスレッドで発生する未トラップのエラーをキャッチするイベント
                AddHandler Application.ThreadException, New Threading.ThreadExceptionEventHandler(AddressOf Application_ThreadException)
                'マルチスレッド関係なく、ハンドルされていない例外を受け取るイベント
                AddHandler Threading.Thread.GetDomain.UnhandledException, New UnhandledExceptionEventHandler(AddressOf Application_UnhandledException)

                'オプション取得
                Dim op As OptionManager = New OptionManager(ScreenParameter.DbAcc)
                'メッセージ情報取得
                Dim sysmsg As MessageManager = New MessageManager(ScreenParameter.DbAcc)

                Try
                    ' If the connect fails, a fixed two-language text is shown instead of a sysmsg
                    ' message, and Main returns; the outer Finally still closes the mutex.
                    ScreenParameter.DbAcc.SqlConnect()
                Catch ex As Exception
                    'ログ出力
                    LogOutPut.WrtLog(ex.Message & vbCrLf & ex.StackTrace)
                    'エラーメッセージ
                    MessageDialogControl.Caption = "GHS Compound Classification System"
                    MessageDialogControl.ShowExc("データベースに接続できませんでした。(It was not possible to connect to the database)")
                    Exit Sub
                End Try

                ' If the option data is Nothing, LangCode keeps its previous value.
                Dim optiondt As InfoInterface.OptionData = op.GetOptionData()

                '言語設定
                If Not IsNothing(optiondt) Then
                    ScreenParameter.LangCode = optiondt.LangCd
                End If

                'インフォメーションボックスのタイトル設定
                ChemicalModule.SetMessageDialogTitle()


                If (isCreated = False) Then
                    '＊＊＊多重起動チェック＊＊＊
                    MessageDialogControl.ShowExc(sysmsg.GetMessage("E", "0001", ScreenParameter.LangCode))
                    ' On a duplicate launch isCreated is False, so the outer Finally only closes
                    ' the mutex and does not release it.
                    Exit Sub
                Else
                    'オプション情報
                    Try

                        'システム設定情報を取得
                        Dim xa As XmlAccess = New XmlAccess(XmlAccess.TargetXml.SystemConfigXml)
                        ScreenParameter.SystemConfigList = xa.GetSystemConfigList()
                        ' If GetSystemConfigList throws, this call is skipped and Main returns
                        ' with message E0003.
                        xa.XmlLiberating()

                    Catch ex As Exception
                        MessageDialogControl.ShowExc(sysmsg.GetMessage("E", "0003", ScreenParameter.LangCode))
                        Exit Sub
                    End Try
                End If

                ' With no arguments or "CHEMICAL_MENEU_MODE", CCA001 opens. The two multiple modes
                ' set GmnMode and the screen parameters before CCA002 is prepared. Any other first
                ' argument shows E0030 and returns.
                If (CmdArgs.Length = 0 OrElse CmdArgs(0) = "CHEMICAL_MENEU_MODE") Then

                    '初期画面処理
                    CCA001.reflectionGmn()
                    '初期画面生成
                    startForm = CCA001.GetInstance

                ElseIf (CmdArgs(0) = "CHEMICAL_MULTIPLE_INS_MODE") _
                    Then

                    '画面パラメタ設定
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multipleInsertMode
                    ' The screen parameters must be set before reflectionGmn, while the startup
                    ' connection is still open.
                    SetBstScreenParameter(ScreenParameter.LangCode)

                    '初期画面処理
                    CCA002.reflectionGmn()
                    '初期画面生成
                    startForm = CCA002.GetInstance

                ElseIf (CmdArgs(0) = "CHEMICAL_MULTIPLE_PRE_MODE") _
                    Then

                    '画面パラメタ設定
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode
                    'パラメータの事業所コードは言語判断のための言語設定
                    SetBstScreenParameter(CmdArgs(1), CmdArgs(2), ScreenParameter.LangCode)

                    '初期画面処理
                    CCA002.reflectionGmn()
                    '初期画面生成
                    startForm = CCA002.GetInstance

                Else
                    'パラメータ指定なし
                    MessageDialogControl.ShowExc(sysmsg.GetMessage("E", "0030", ScreenParameter.LangCode))
                    Exit Sub
                End If

            Catch ex As Exception
                ' The exception is passed to the outer catch after the Finally has closed the
                ' connection.
                Throw ex
            Finally
                'DBがまだ生きていれば切断
                If (ScreenParameter.DbAcc.IsNullSqlCon = False) Then
                    ' DbAcc is cleared only when a connection is open, so after a failed connect
                    ' it stays set.
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing
                End If
            End Try

            '初期画面起動
            Application.Run(startForm)

        Catch ex As Exception
            ' This catches startup errors and errors from Application.Run, and always logs them.
            ShowErrorMessage(ex, "例外通知(Exception)", True)
        Finally
            If Not IsNothing(mutex) Then
                If isCreated Then
                    ' ReleaseMutex is called only when this process owns the mutex, because
                    ' releasing an unowned mutex throws ApplicationException.
                    mutex.ReleaseMutex()
                End If
                mutex.Close()
            End If

        End Try
    End Sub

    Public Shared Sub Application_ThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        ShowErrorMessage(e.Exception, "例外通知(Application.ThreadException)", gLogFlg)
    End Sub

    Public Shared Sub Application_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim ex As Exception = CType(e.ExceptionObject, Exception)
        ' This guards against a Nothing result before it is used.
        If Not ex Is Nothing Then
            ShowErrorMessage(ex, "例外通知(Application.UnhandledException)", gLogFlg)
        End If
    End Sub

    Public Shared Sub ShowErrorMessage(ByVal ex As Exception, ByVal sMessage As String, ByVal bLog As Boolean)
        Try
            Dim sTmp As String
            sTmp = sMessage & vbCrLf _
                        & "―――――――――――――――――――――――――" & vbCrLf _
                        & vbCrLf _
                        & "エラーが発生しました。開発元にお知らせください" & vbCrLf _
                        & vbCrLf _
                        & "【エラー内容】" & vbCrLf _
                        & ex.Message & vbCrLf _
                        & vbCrLf _
                        & "【スタックトレース】" & vbCrLf _
                        & ex.StackTrace

            IIf(bLog, LogOutPut.WrtLog(sTmp), Nothing)

            MessageDialogControl.ShowExc("例外エラーが発生しました。(Exception error)")

        Finally
            If Not IsNothing(startForm) Then
                ' The exit steps in this Finally run even when building the message, logging or
                ' showing the dialog throws.
                startForm.IsApplicationExit = True
            End If
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' BST用のスクリーンパラメータをセットします。
    ''' </summary>
    ''' <param name="lang">言語設定</param>
    Private Shared Sub SetBstScreenParameter(ByVal lang As String)
        ' In insert mode there is no key from the arguments, so the company code and screen info
        ' are both created from the language alone.
        LogOutPut.ProcStartWrtLog()

        'ユーザー会社コード
        ScreenParameter.gmnSyutenCd = ChemicalModule.CreateAddUserSyutenCd(lang)

        ScreenParameter.GmnInfo = ChemicalModule.CreateChemicalGmnInfo(lang)

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' BST用のスクリーンパラメータをセットします。
    ''' </summary>
    ''' <param name="bstNo">BST画面No.</param>
    ''' <param name="syutenCd">事業所コード</param>
    ''' <param name="lang">言語設定</param>
    Private Shared Sub SetBstScreenParameter(ByVal bstNo As String, ByVal syutenCd As String, ByVal lang As String)
        ' In preview mode the office code comes from the arguments. The data is loaded by that
        ' code and bstNo first, because AddDefGhsData then adds default GHS data to that same
        ' GmnInfo.
        LogOutPut.ProcStartWrtLog()

        'BST事業所コード
        ScreenParameter.gmnSyutenCd = syutenCd
        'キー情報に一致する化学物質データ取得
        ScreenParameter.GmnInfo = ChemicalModule.GetChemicalGmnInfo(bstNo, syutenCd)

        'デフォルトのGHSデータ設定
        ChemicalModule.AddDefGhsData(ScreenParameter.GmnInfo, lang)

        LogOutPut.ProcEndWrtLog()
    End Sub
End Class
