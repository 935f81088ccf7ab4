' Starts the desktop application by preparing the shared state in ScreenParameter and then running
' a start form chosen from the command line. It enables visual styles, takes a named mutex,
' installs the global exception handlers and opens the database. While the connection is open it
' reads the language code, blocks a second instance, loads the environment XML, checks the login
' XML and picks the start form. It closes the connection before the message loop starts.
' ShowErrorMessage handles exceptions from Main and from both handlers: it logs the error, shows a
' notice and always ends the application.
Option Compare Text
Option Explicit On

Imports Common.LogOutPut
Imports Common.MessageManager
Imports Common.OptionManager
Imports Common.XmlAccess
Imports Common.XmlAccess.TargetXml
Imports Controller.MessageDialogControl
Imports InfoInterface.OptionData
Imports System.Threading

''' <summary>
''' メインモジュール
''' </summary>
''' <remarks></remarks>
Public Class Main

    ''' <summary>
    ''' Passed as the log flag by both global exception handlers; nothing in this class changes it
    ''' from True.
    ''' </summary>
    Private Shared gLogFlg As Boolean = True            '-- ログ出力フラグ(例外発生時) --'
    ''' <summary>
    ''' Set by Main once a start form is chosen, and read by ShowErrorMessage, which marks that form
    ''' as exiting; it stays Nothing if startup returns early.
    ''' </summary>
    Private Shared startForm As Controller.Task = Nothing

    ''' <summary>
    ''' メインモジュール
    ''' </summary>
    ''' <remarks>アプリケーションを実行します。</remarks>
    <STAThread()> _
    Public Shared Sub Main(ByVal CmdArgs() As String)

        '-- Mutex設定用変数定義 --'
        Dim appMutex As Threading.Mutex = Nothing
        ' Receives the mutex constructor's createdNew result, so it is True only when this process
        ' created and owns the "Product" mutex.
        Dim flg As Boolean = False

        Try

            ' Must run before any form or control is created, or the visual styles are not
            ' applied.
            System.Windows.Forms.Application.EnableVisualStyles()                               ' Vistaスタイルを適用する

            '-- アプリケーション多重起動チェック --'
            appMutex = New Threading.Mutex(True, "Product", flg)

            ' Created first because the handlers, managers and the Finally clause below all use
            ' this shared instance.
            ScreenParameter.DbAcc = New Common.DbAccess

            Try
                '例外イベントを捕捉し、独自の処理を代行させる
                AddHandler System.Windows.Forms.Application.ThreadException, AddressOf Application_ThreadException
                ' Covers exceptions on non-UI threads, which Application.ThreadException does not
                ' catch.
                AddHandler System.Threading.Thread.GetDomain().UnhandledException, AddressOf Application_UnhandledException

                Dim optMng As New Common.OptionManager(ScreenParameter.DbAcc)
                Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)

                'DB接続
                Try
                    ScreenParameter.DbAcc.SqlConnect()
                Catch ex As Exception
                    Common.LogOutPut.WrtLog(ex.Message + ControlChars.CrLf + ex.StackTrace, 1, "", "")
                    ' Set directly here because the language-dependent dialog title is applied
                    ' only after the option data has been read from the database.
                    Controller.MessageDialogControl.Caption = "GHS Compound Classification System"
                    ShowExc("データベースに接続できませんでした。(It was not possible to connect to the database)")
                    ' Returning from inside the Try blocks still runs both Finally clauses, so the
                    ' database is closed and the mutex is released.
                    Return
                End Try

                'オプションマスタより言語コード取得
                Dim option_munte As InfoInterface.OptionData = optMng.GetOptionData()
                ' If no option row is found, LangCode keeps the value it already had.
                If Not IsNothing(option_munte) Then
                    ScreenParameter.LangCode = option_munte.LangCd
                End If

                'メッセージダイアログのタイトル設定
                ProductModule.SetMessageDialogTitle()

                '-- アプリケーションの多重起動チェック --'
                If flg = False Then ShowExc(msgMng.GetMessage("E", "0001", ScreenParameter.LangCode)) : Return

                '企業コア用環境設定XMLの読込み
                Try
                    Dim daccess As New Common.XmlAccess(TargetXml.CoreEnvironmentProduct)  ' インスタンスの生成
                    ScreenParameter.SystemConfigList = daccess.GetSystemConfigList()    ' システム設定データを取得
                    daccess.XmlLiberating()
                Catch ex As Exception
                    '読み込み失敗を通知
                    ShowExc(msgMng.GetMessage("E", "0003", ScreenParameter.LangCode)) : Return
                End Try

                Try
                    Dim daccess As New Common.XmlAccess(TargetXml.LoginInfo)  ' インスタンスの生成
                    ' The login XML is only opened and released to prove that it loads; a failure
                    ' reports message E/0031 and stops startup.
                    daccess.XmlLiberating()

                Catch ex As Exception
                    '読み込み失敗を通知
                    ShowExc(msgMng.GetMessage("E", "0031", ScreenParameter.LangCode)) : Return
                End Try

                ' Option Compare Text makes these comparisons case-insensitive, so
                ' "product_single_mode" also selects single mode, as does an empty argument list.
                If CmdArgs.Length = 0 OrElse CmdArgs(0) = "PRODUCT_SINGLE_MODE" Then
                    '単一画面モードのためgmnModeは指定なし（保存とOn/Off）
                    PRD001.reflectionGmn()
                    startForm = PRD001.GetInstance()

                ElseIf CmdArgs(0) = "PRODUCT_MULTIPLE_MODE" Then
                    'プレビュー画面モード

                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode

                    '画面情報設定
                    SetSihnScreenParameter(CmdArgs(1), ScreenParameter.LangCode, ScreenParameter.GmnMode)

                    PRD002.reflectionGmn()
                    startForm = PRD002.GetInstance()

                Else
                    'パラメータ不正の場合

                    ShowExc(msgMng.GetMessage("E", "0030", ScreenParameter.LangCode)) : Return

                End If

            Catch ue As Exception
                ' Rethrows to the outer handler, but only after the Finally clause below has
                ' closed the connection.
                Throw
            Finally
                'DB切断
                If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                    ' The connection is closed before Application.Run, so it is not held open
                    ' while the start form is running.
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing
                End If
            End Try

            '-- アプリケーション実行 --'
            System.Windows.Forms.Application.Run(startForm)

        Catch ex As Exception
            '-- 例外発生時の処理 --'
            ShowErrorMessage(ex, "例外通知(Exception)", True)

        Finally
            '-- Mutex開放処理 --'
            If Not IsNothing(appMutex) Then                         ' nullじゃない場合 
                ' Only the owning process may release the mutex; ReleaseMutex on a mutex that this
                ' thread does not own throws.
                If flg Then appMutex.ReleaseMutex()                 ' Mutexを解放
                ' The handle is closed whether or not this process owned the mutex.
                appMutex.Close()                                    ' リソースを解放
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 単一修正ダイアログのデータを設定する
    ''' </summary>
    ''' <param name="prodCd">製品コード</param>
    ''' <param name="lang">画面表示言語</param>
    ''' <param name="mode">ON,OFFフラグ</param>
    ''' <remarks></remarks>
    Private Shared Sub SetSihnScreenParameter(ByVal prodCd As String,
                               ByVal lang As String,
                               ByVal mode As ScreenParameter.GMN_MODE)

        '=== Start  メソッド処理ログ出力 ===
        Common.LogOutPut.ProcStartWrtLog()
        
        Dim pSelect As New ProductSelect
        Dim kSelect As New KokurenSelect

        '選択している製品の情報の取得
        ScreenParameter.GmnInfo = ProductModule.GetProductGmnInfo(prodCd, lang, mode)
        '選択している製品に既に登録されているGHS分類情報の取得
        ProductModule.AddDefGhsData(ScreenParameter.GmnInfo, lang)
        'ラベル表示名のデフォルト設定
        ProductModule.AddDefLabelData(ScreenParameter.GmnInfo, lang)

        '=== End  メソッド処理ログ出力 ===
        Common.LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 汎用例外エラー処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Shared Sub Application_ThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        ' The UI-thread handler passes gLogFlg rather than the fixed True used by Main's own
        ' Catch.
        ShowErrorMessage(e.Exception, "例外通知(Application.ThreadException)", gLogFlg)
    End Sub

    ''' <summary>
    ''' 汎用例外エラー処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Shared Sub Application_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim ex As Exception = CType(e.ExceptionObject, Exception)
        ' Reports the error only when ExceptionObject converts to a non-Nothing Exception.
        If ex IsNot Nothing Then
            ShowErrorMessage(ex, "例外通知(Application.UnhandledException)", gLogFlg)
        End If
    End Sub

    ''' <summary>
    ''' 汎用例外エラー処理
    ''' </summary>
    ''' <param name="ex">例外</param>
    ''' <param name="sMessage">タイトルメッセージ</param>
    ''' <param name="bLog">ログ出力</param>
    ''' <remarks></remarks>
    Public Shared Sub ShowErrorMessage(ByVal ex As Exception, ByVal sMessage As String, ByVal bLog As Boolean)
        ' The Finally clause makes every call end the application, even if building the message,
        ' logging or the dialog throws.
        Try

            '-- メッセージ作成 通知 --'
            Dim sMsg As String = sMessage + ControlChars.CrLf _
                               + "―――――――――――――――――――――――――" + ControlChars.CrLf + ControlChars.CrLf _
                               + "エラーが発生しました。開発元にお知らせください" + ControlChars.CrLf + ControlChars.CrLf _
                               + "【エラー内容】" + ControlChars.CrLf + ex.Message + ControlChars.CrLf + ControlChars.CrLf _
                               + "【スタックトレース】" + ControlChars.CrLf + ex.StackTrace

            '-- ログ出力 --'
            IIf(bLog = True, Common.LogOutPut.WrtLog(sMsg, 1, "", ""), Nothing)

            ' The user sees only this generic notice; the message text and stack trace are written
            ' to the log.
            ShowExc("例外エラーが発生しました。(Exception error)")

        Finally
            '処理中にエラーが発生した場合の終了対応
            If Not IsNothing(startForm) Then
                ' Marks the start form as exiting before Application.Exit closes the forms.
                startForm.IsApplicationExit = True
            End If

            System.Windows.Forms.Application.Exit()
        End Try
    End Sub

End Class
