' Imports chemical substance records from a tab-separated file into the database and hands a
' result list to CCA007. The browse button fills the path box, and the import button checks the
' path, existence and size of the file, opens a connection and a ReadCommitted transaction, and
' calls tsvFileImportProc, committing only when it returns True. tsvFileImportProc reads rows
' lazily through GetIterator and groups them into one ChemicalTsvInfo per P-1-1 row. It then
' validates and converts each record through the cnv helpers and importErrLog, saves passing
' records with CcaRelatDbProc and builds display rows with cca007CrtDetail. The four GHS code
' lists held in class fields are reloaded at the start of each import, and the list-based
' converters find nothing until that has happened. All database access goes through
' ScreenParameter.DbAcc, which each handler creates, connects and closes itself.
Imports Common
Imports Controller
Imports InfoInterface
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.IO.Path
Imports System.Data.SqlClient


''' <summary>
''' Each event handler returns early while HoaldEvent is True and otherwise brackets its work with
''' SetEventStart and SetEventEnd and with start and end log entries.
''' </summary>
Public Class CCA006
    Inherits Controller.Task

#Region "定数定義"
    '------------------------------------------------------------
    '定数定義
    '------------------------------------------------------------
    ''' <summary>フォームID</summary>
    ''' <remarks></remarks>
    Private Const FORM_ID As String = "0"

    ''' <summary>共通ヘルプID</summary>
    ''' <remarks></remarks>
    Private Const HELP_ID As String = "0"

#End Region

#Region "メンバ変数定義"
    '------------------------------------------------------------
    '内部変数定義
    '------------------------------------------------------------
    ''' <summary>GHS分類クラスリスト</summary>
    ''' <remarks></remarks>
    Private _ghsClassList As New List(Of CodeMst)
    ''' <summary>GHS区分リスト</summary>
    ''' <remarks></remarks>
    Private _ghsKbnList As New List(Of CodeMst)
    ''' <summary>GHS化学物質の据え状態</summary>
    ''' <remarks></remarks>
    Private _ghsZoukiList As New List(Of CodeMst)
    ''' <summary>GHS化学物質の経路リスト</summary>
    ''' <remarks></remarks>
    Private _ghsKeiroList As New List(Of CodeMst)
#End Region

#Region "プロパティ"
    '------------------------------------------------------------
    'プロパティ定義
    '------------------------------------------------------------

#End Region

#Region "イベント定義"
    '------------------------------------------------------------
    'イベント定義
    '------------------------------------------------------------
#End Region

#Region "デリゲード宣言"
    '------------------------------------------------------------
    'デリゲード宣言
    '------------------------------------------------------------
#End Region

#Region "コンストラクタ定義"
    '------------------------------------------------------------
    'コンストラクタ定義
    '------------------------------------------------------------
    ''' <summary>コンストラクタ</summary>
    ''' <remarks></remarks>
    Public Sub New()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' GmnCode is the screen key passed to every language lookup in this form (GetKbnData,
        ' GetKoumokuData), so the titles, menu captions and dialog texts fetched are the ones
        ' stored under this key.
        GmnCode = "CCA006"

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region "フォームイベント"

    '------------------------------------------------------------
    'フォームイベント
    '------------------------------------------------------------
    ''' <summary>画面の終了処理を行う</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CCA006_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While HoaldEvent or IsApplicationExit is set, the close goes ahead without calling
        ' ApplicationExit.
        If HoaldEvent = True Or IsApplicationExit = True Then
            ' The close is cancelled in one case only: HoaldEvent is True, AutoFormClose is False
            ' and IsApplicationExit is False. For example, with HoaldEvent True and AutoFormClose
            ' True the form still closes.
            If HoaldEvent = True And AutoFormClose = False And IsApplicationExit = False Then
                e.Cancel = True
            End If
            Exit Sub
        End If

        'イベント開始
        SetEventStart()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        ' A normal close of this form ends the application through ApplicationExit instead of
        ' returning to another screen.
        Try
            'アプリケーションの終了
            ApplicationExit()
        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

        'イベント終了
        SetEventEnd()
    End Sub

#End Region

#Region "ToolStripMenuItemClick"
    ''' <summary>ヘルプ</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        ' A help click during another running event is ignored.
        If HoaldEvent = True Then
            Exit Sub
        End If

        'イベント開始
        SetEventStart()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        Try
            'ヘルプ表示
            Dim helpPath As String
            ' LangCode "1" selects GidPathJp, and any other language code uses GidPathEng.
            If "1" = ScreenParameter.LangCode Then
                helpPath = IoPathManager.GidPathJp
            Else
                helpPath = IoPathManager.GidPathEng
            End If
            ' Process.Start opens the path with whatever the shell associates with it, and an
            ' exception such as a missing file propagates out of the handler, skipping the end log
            ' and SetEventEnd.
            Process.Start(helpPath)
        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

        'イベント終了
        SetEventEnd()
    End Sub

#End Region

#Region "コントロールClick"
    ''' <summary>CCA001へ遷移</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnChemicalList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChemicalList.Click
        If HoaldEvent = True Then
            Exit Sub
        End If

        'イベント開始
        SetEventStart()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        Try
            '物質一覧
            Hide()
            ' This form is hidden, not closed, so FormClosing and its ApplicationExit do not run.
            ' The list screen is reset with CloseGmn and reflectionControl before it is shown.
            CCA001.CloseGmn()
            CCA001.reflectionControl()
            CCA001.Show()
        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

        'イベント終了
        SetEventEnd()
    End Sub

    ''' <summary>ファイルの参照ボタン押下</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnChemicalFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChemicalFile.Click
        If HoaldEvent = True Then
            Exit Sub
        End If

        'イベント開始
        SetEventStart()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        ' A fresh DbAccess is created for this click and stored in ScreenParameter.DbAcc, and the
        ' language and message lookups below are built on it. The Finally block closes it and
        ' clears the reference.
        ScreenParameter.DbAcc = New DbAccess
        Dim LangDao As New LanguageData(ScreenParameter.DbAcc)
        Dim gmnName As GmnNameMst
        Dim dialog As New OpenFileDialog

        Try
            ''DBのオープン
            ScreenParameter.DbAcc.SqlConnect()

            '●　[照会]　ファイルオープンダイアログ
            dialog.FileName = ""
            dialog.InitialDirectory = ""
            ' Filter and title come from the language table keyed by this screen, the item names
            ' ReadFileDialogFilter and ReadFileDialogTitle, and "0". When no row is found, the
            ' dialog gets an empty filter or title instead of failing.
            gmnName = LangDao.GetKbnData(ScreenParameter.LangCode, GmnCode, "ReadFileDialogFilter", "0")
            If Not gmnName Is Nothing Then
                dialog.Filter = gmnName.KmkName
            Else
                dialog.Filter = ""
            End If
            dialog.FilterIndex = 1
            gmnName = LangDao.GetKbnData(ScreenParameter.LangCode, GmnCode, "ReadFileDialogTitle", "0")
            If Not gmnName Is Nothing Then
                dialog.Title = gmnName.KmkName
            Else
                dialog.Title = ""
            End If
            'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする（デフォルトはTrue）
            'なお、Vista以降のWindowsの場合は、この機能は正しく動作しないので無意味
            dialog.RestoreDirectory = True
            ' With CheckFileExists and CheckPathExists set, the dialog only returns OK for an
            ' existing path. btnImport_Click still checks again, because it reads the path from
            ' the text box at import time.
            dialog.CheckFileExists = True
            dialog.CheckPathExists = True

            'ダイアログを表示する
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    ' The assignment is wrapped so that a PathTooLongException shows warning
                    ' W/0056 and leaves the text box as it was, while any other exception
                    ' propagates.
                    txtChemicalFile.Text = dialog.FileName
                Catch ex As System.IO.PathTooLongException
                    'ファイル選択NG時（開く指定時にファイル名入力してパス長が260バイトを超えた）
                    MessageDialogControl.ShowWarning( _
                          New MessageManager(ScreenParameter.DbAcc).GetMessage("W", "0056", ScreenParameter.LangCode))
                Catch ex As Exception
                    Throw
                End Try
            End If
            ' Focus returns to the path box whether or not the dialog was confirmed.
            SetActiveControl()
        Catch ex As Exception
            Throw
        Finally
            'DBのクローズ
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ' The close runs only when a connection object exists, and DbAcc is cleared only
                ' in that branch.
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
            ' The dialog is disposed in Finally, so it is released even when a lookup throws.
            dialog.Dispose()
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

        'イベント終了
        SetEventEnd()
    End Sub

    ''' <summary>インポート実行</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportList.Click
        ' An import click while another event is running is ignored, so two imports cannot overlap
        ' through this handler.
        If HoaldEvent = True Then
            Exit Sub
        End If

        'イベント開始
        SetEventStart()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        ' dlg stays Nothing until every file check has passed, which is how the inner Finally
        ' knows whether there is a progress dialog to close.
        Dim dlg As ProgressDialogControl = Nothing

        Dim chemicalTsvPrompt As MessageManager

        ' errId is handed to CheckFilePath, and after a False result it holds the number of the W
        ' message to show.
        Dim errId As String = String.Empty
        Dim msg As String
        Dim subMsg As String
        ' resultMsg is set by tsvFileImportProc only when the version line is rejected or no
        ' record was found. It is shown in the inner Finally after the progress dialog has been
        ' closed.
        Dim resultMsg As String = String.Empty

        ScreenParameter.DbAcc = New DbAccess
        Try
            ''DBのオープン
            ScreenParameter.DbAcc.SqlConnect()

            ''メッセージの取得
            chemicalTsvPrompt = New MessageManager(ScreenParameter.DbAcc)

            ' The inner Try owns the transaction and the progress dialog. Exit Try on a failed
            ' check jumps to its Finally, where dlg is still Nothing and resultMsg is still empty,
            ' so nothing more is shown.
            Try
                ''「参照」で指定されたファイルかどうかを判断するチェック処理
                If Not CheckFilePath(txtChemicalFile.Text, errId) Then
                    '指定されたファイルパスに対するエラーチェックに該当する場合はメッセージを表示して終了
                    msg = chemicalTsvPrompt.GetMessage("W", errId, ScreenParameter.LangCode)
                    MessageDialogControl.ShowWarning(msg)
                    Exit Try
                End If

                'ファイルの存在チェック
                If System.IO.File.Exists(txtChemicalFile.Text) = False Then
                    '指定されたファイルが存在しない場合は終了
                    msg = chemicalTsvPrompt.GetMessage("W", "0054", ScreenParameter.LangCode)
                    MessageDialogControl.ShowWarning(msg)
                    Exit Try
                End If

                '選択されたファイル名のフルパスを取得
                Dim fullChemicalFilePath As String = System.IO.Path.GetFullPath(txtChemicalFile.Text)
                ' The text box is rewritten with the absolute path, so GetIterator and
                ' importErrLog (which records the file name) work from the same resolved path.
                txtChemicalFile.Text = fullChemicalFilePath

                'ファイル容量チェック
                Dim chemicalFile As New System.IO.FileInfo(txtChemicalFile.Text)
                ' The size limit is the system setting BST_IMPORT_FILESIZE_MAX, compared with the
                ' file length in bytes. A missing or non-numeric setting makes Integer.Parse
                ' throw, which propagates to the Catch blocks and ends with warning W/0058.
                If chemicalFile.Length > Integer.Parse(CommonVar.GetSystemConfigValue("BST_IMPORT_FILESIZE_MAX")) Then
                    msg = chemicalTsvPrompt.GetMessage("W", "0055", ScreenParameter.LangCode)
                    MessageDialogControl.ShowWarning(msg)
                    Exit Try
                End If

                ''投入前確認メッセージ
                subMsg = chemicalTsvPrompt.GetMessage("I", "0007", ScreenParameter.LangCode)
                msg = chemicalTsvPrompt.GetMessage("I", "0008", ScreenParameter.LangCode)

                '投入中ダイアログの表示
                dlg = New ProgressDialogControl
                ' The progress dialog is shown and the form is disabled and repainted before the
                ' long import starts, so the user cannot press buttons while it runs.
                dlg.Show(subMsg, msg)
                '画面の無効化
                Me.Enabled = False
                Me.Refresh()

                '投入処理のトランザクション開始
                ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                'chemical.tsv投入処理
                If Not tsvFileImportProc(resultMsg) Then
                    ''メッセージの表示（１件目ある時は表示。なければスルー
                    Me.Enabled = True
                    ' On a False result nothing is committed here: the form is re-enabled and
                    ' stays on screen, and the Finally shows resultMsg if one was set.
                    Me.Activate()
                    Exit Try
                Else
                    ' Commit follows the save pass inside tsvFileImportProc, so records that
                    ' passed validation are committed even when other records in the same file
                    ' failed.
                    ScreenParameter.DbAcc.Commit()
                    '検索結果画面にデータを詰めて一覧画面に遷移する
                    CCA007.reflectionGmn()
                    ' CCA007.reflectionGmn runs after tsvFileImportProc has filled CCA007's import
                    ' properties. This form is re-enabled before Hide so that it is usable when
                    ' shown again.
                    Me.Enabled = True
                    Me.Hide()
                    CCA007.Show()
                    CCA007.Activate()
                End If
            Catch ex As Exception
                ' Any exception inside the inner Try rolls back the transaction, restores the form
                ' and is rethrown to the outer Catch, which writes the exception and stack trace
                ' to the log and shows W/0058.
                ScreenParameter.DbAcc.Rollback()
                Me.Enabled = True
                Me.Activate()
                Throw
            Finally
                '投入中ダイアログのクローズ
                If dlg Is Nothing = False Then
                    ' The progress dialog is closed on every path once it has been created,
                    ' including after an exception.
                    dlg.Close()
                End If

                '最後にメッセージを表示
                If resultMsg <> String.Empty Then
                    MessageDialogControl.ShowWarning(resultMsg)
                End If
            End Try

        Catch ex As Exception
            'ログ作成
            Common.LogOutPut.WrtLog(ex.Message & ControlChars.NewLine & ex.StackTrace, 1, "", "")

            'エラーメッセージ
            chemicalTsvPrompt = New MessageManager(ScreenParameter.DbAcc)
            ' A new MessageManager is created here because chemicalTsvPrompt has not been assigned
            ' if SqlConnect itself threw.
            msg = chemicalTsvPrompt.GetMessage("W", "0058", ScreenParameter.LangCode)
            MessageDialogControl.ShowWarning(msg)
        Finally
            'DBのクローズ
            If ScreenParameter.DbAcc.IsNullSqlCon = False Then
                ' DbAcc is cleared after the close, so the next handler starts with its own new
                ' instance.
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

        'イベント終了
        SetEventEnd()
    End Sub

#End Region

#Region "Publicメソッド"
    '------------------------------------------------------------
    'Publicメソッド
    '------------------------------------------------------------

    ''' <summary>
    ''' データ設定処理（画面側）
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        ' Language texts are applied only once per form instance (guarded by IsLangSet), then data
        ' and mode are applied and focus is set. The lookups use whatever connection
        ' ScreenParameter.DbAcc holds when this is called.
        Try
            reflectionGmnLanguage()     '言語反映処理
            reflectionGmnData()         '表示データ反映処理
            reflectionGmnMode()         '制御データ反映処理

            SetActiveControl()

        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' データ設定処理（画面側）
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        Try
            ' reflectionControl only resets focus, without reloading any texts.
            SetActiveControl()
        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region "Privateメソッド"
    '------------------------------------------------------------
    'Privateメソッド
    '------------------------------------------------------------

    ''' <summary>
    ''' 一覧画面の言語情報を画面に反映する(フォーム) 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        '言語情報設定
        If IsLangSet = False Then

            'Formタイトル反映
            SetFormName()
            ' The form title is looked up by the form's Name and the help caption by the menu
            ' item's Name, both under GmnCode and the current LangCode.
            SetToolStripMenu()

            '項目情報を取得
            Dim LanguageDao As New LanguageData(ScreenParameter.DbAcc)
            ' The item table for GmnCode and the current LangCode is stored on the form before
            ' doLoad is called.
            Me.KoumokuTable = LanguageDao.GetKoumokuData(ScreenParameter.LangCode, GmnCode)

            'Load処理（文言の読込み）
            doLoad()

            ' IsLangSet is set only after all steps above succeeded, so an exception part way
            ' through leaves it False and the next reflectionGmn loads everything again.
            IsLangSet = True

        End If

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' データ表示処理（画面側）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' データ表示処理（画面側）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>アクティブコントロール設定処理</summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        '開始ログ
        LogOutPut.ProcStartWrtLog()

        '初期フォーカス設定
        ActiveControl = txtChemicalFile
        ' Focus goes to the path box with the caret at position 0 and nothing selected, so the
        ' beginning of a long path is in view.
        txtChemicalFile.SelectionStart = 0
        txtChemicalFile.SelectionLength = 0

        '終了ログ
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>帳票タイトル設定処理</summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        ' The form's own Name is the item key for the title lookup, so renaming the form changes
        ' which language row is used.
        Try
            '帳票名称情報クラス作成
            Dim LanguageDao As New LanguageData(ScreenParameter.DbAcc)
            '共通処理クラス作成
            Dim ctrlMng As New GmnControlManager
            '帳票名称情報取得
            Dim gmnName As GmnNameMst = LanguageDao.GetKbnData(ScreenParameter.LangCode, _
                                                              GmnCode, Name, "0")
            '取得した帳票名称情報を設定
            ctrlMng.SetFormText(gmnName, Me)
        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>ツールメニュー設定処理</summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()

        '開始ログ
        LogOutPut.ProcStartWrtLog()

        ' The help caption is looked up by tsmiHelp.Name in the same way the title uses the form's
        ' Name.
        Try
            '帳票名称情報クラス作成
            Dim LanguageDao As New LanguageData(ScreenParameter.DbAcc)
            '共通処理クラス作成
            Dim ctrlMng As New GmnControlManager
            '帳票名称情報取得
            Dim gmnName As GmnNameMst = LanguageDao.GetKbnData(ScreenParameter.LangCode, _
                                                              GmnCode, tsmiHelp.Name, "0")
            '取得した帳票名称情報を設定
            ctrlMng.SetToolStripMenuItemText(gmnName, tsmiHelp)
        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' TSV内容からチェックを行い、その結果からBST他への投入処理を行う
    ''' </summary>
    ''' <param name="resultMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function tsvFileImportProc(ByRef resultMsg As String) As Boolean
        ' tsvFileImportProc works in four passes: it parses rows into records, validates and
        ' converts each record, saves the records that passed, and builds the CCA007 list. It
        ' returns False with resultMsg set when the version line is rejected or no record exists.
        ' Otherwise it returns True, even when some records failed. GetIterator is lazy, so the
        ' file is opened when the For Each starts and closed when that loop ends or Return False
        ' leaves it.
        Dim tsvList As IEnumerable(Of List(Of String)) = GetIterator(txtChemicalFile.Text)

        Dim okDet As ChemicalTsvInfo

        ' cca007Disp, chkErrList and the two counters are handed to CCA007 at the end. chkErrList
        ' gets its header lines with the first error through importErrLog.
        Dim cca007Disp As New List(Of Cca007BindData)
        Dim chkErrList As New List(Of String)
        Dim setList As New List(Of ChemicalTsvInfo)
        ' bstCnt counts P-1-1 rows, which is the number of records, and later decides whether the
        ' file as a whole is within BST_IMPORT_MAX.
        Dim bstCnt As Integer = 0
        Dim ccaNormalNum As Integer = 0
        Dim ccaErrorNum As Integer = 0
        Dim msg As String = String.Empty

        Dim chemicalTsvPrompt As MessageManager
        Dim LanguageDao As New LanguageData(ScreenParameter.DbAcc)
        Dim tabKey As String = ""
        Dim Lno As String = ""

        Dim thzList As BstThzInfo
        Dim ghsList As BstGhsInfo
        Dim knkyoList As BstKnkyoInfo

        ' releEndLineNo holds bstCnt as it was at the last flush of a finished record into
        ' setList. After the loop it shows whether the final record still has to be added.
        Dim releEndLineNo As Integer = 0

        'BSTエラー変数群
        Dim errFlg As String = "OK"

        'BSTDic
        Dim _errFlgDic As New Dictionary(Of String, String)

        ' _SameBstString counts records per bstNo followed by syutenCd as parsed, so an empty
        ' bstNo before auto numbering also forms a key. For example, two records with code
        ' 00000000012 and source code 5 both count under "000000000125", giving 2.
        Dim _SameBstString As New Dictionary(Of String, Decimal)
        ' i is a Decimal reused three ways: as the index for trimming trailing fields, as the For
        ' counter when joining text fields, and as the record counter in log prefixes.
        Dim i As Decimal = 0

        '各種コード検索等を行うクラス
        Dim ObjChemicalSelect As New ChemicalSelect()
        Dim chemicalCheck As New DataCheck()
        Dim syutenInfo As SyutenData

        Dim noOwnerStr As String

        '前回生成枝版数
        Dim bstLastNum As Decimal = 0

        '枝版数用変数
        Dim wark As Decimal = 0

        chemicalTsvPrompt = New MessageManager(ScreenParameter.DbAcc)

        ' The four class-level lists are reloaded for the current language on every import, from
        ' code types "3", "4", "7" and "8". cnvKbnCdGtoC, cnvZoukiCdGtoC, cnvKeiroCdGtoC and the
        ' class fill-in step below read them.
        _ghsClassList = LanguageDao.GetKbnDataList(ScreenParameter.LangCode, "3")
        _ghsKbnList = LanguageDao.GetKbnDataList(ScreenParameter.LangCode, "4")
        'GHS化学物質の据え状態リスト
        _ghsZoukiList = LanguageDao.GetKbnDataList(ScreenParameter.LangCode, "7")
        'GHS化学物質の経路リスト
        _ghsKeiroList = LanguageDao.GetKbnDataList(ScreenParameter.LangCode, "8")

        '読込ファイルの一行分だけチェックする
        Dim inoutKeyList As List(Of String)

        '読込ファイルの全行数分チェックする
        For Each inoutKeyList In tsvList

            ' Field 0 is the line number GetIterator put in front, so "1" marks the first line of
            ' the file, which is always checked as the version line. If it passes, the row is
            ' skipped; if it fails, the whole import stops before any record is parsed.
            If inoutKeyList(0).Equals("1") Then
                'バージョン情報を取得
                msg = CcaVerTsvChk(inoutKeyList)
                If msg = String.Empty Then
                    Continue For
                Else
                    resultMsg = msg
                    Return False
                End If
            End If

            '末尾の空白項目を削除する（取込ミスによる余分な項目を避ける）
            i = inoutKeyList.Count - 1
            ' Empty trailing fields are dropped, so the Count > n checks below treat a blank
            ' trailing cell as absent. For example, line number, P, 1, 1, A, "", "" has Count 7
            ' and is trimmed to 5.
            While i >= 0
                If inoutKeyList(i) = String.Empty Then
                    inoutKeyList.RemoveAt(i)
                    i -= 1
                Else
                    Exit While
                End If
            End While

            ' tabKey joins the first three file fields (index 0 is the line number), so the fields
            ' D, 3, 1 give "D-3-1". A row with fewer than three fields makes the index access
            ' throw.
            tabKey = inoutKeyList(1).ToString + "-" + inoutKeyList(2).ToString + "-" + inoutKeyList(3).ToString

            ' A P-1-1 row starts a new record: the previous record, if any, is counted in
            ' _SameBstString and moved to setList before okDet is replaced. Every other row type
            ' writes into the current okDet, so a P-1-1 row has to come first.
            If tabKey = "P-1-1" Then
                If bstCnt > 0 Then
                    If _SameBstString.ContainsKey((okDet.tsvBstInfo.bstNo & okDet.tsvBstInfo.syutenCd)) Then
                        _SameBstString((okDet.tsvBstInfo.bstNo & okDet.tsvBstInfo.syutenCd)) += 1
                    Else
                        _SameBstString((okDet.tsvBstInfo.bstNo & okDet.tsvBstInfo.syutenCd)) = 1
                    End If
                    setList.Add(okDet)
                    ' Example with three P-1-1 rows. The first only raises bstCnt to 1. The second
                    ' flushes record 1, setting releEndLineNo to 1 and bstCnt to 2. The third
                    ' flushes record 2, setting releEndLineNo to 2 and bstCnt to 3. Record 3 is
                    ' flushed after the loop because 3 > 2.
                    releEndLineNo = bstCnt
                End If
                bstCnt += 1

                ' Each child collection is created with the record, so later rows can add to it
                ' and the validation and save passes always get lists, possibly empty.
                okDet = New ChemicalTsvInfo
                okDet.tsvBstInfo = New BstInfo
                okDet.tsvBstDksiInfo = New BstDksiInfo
                okDet.tsvBstGhsInfo = New List(Of BstGhsInfo)
                okDet.tsvBstKnkyoInfo = New List(Of BstKnkyoInfo)
                okDet.tsvBstThzInfo = New List(Of BstThzInfo)

                If inoutKeyList.Count > 4 Then
                    ' Code and CAS number go through delFastSingleQuotes, which strips a lone
                    ' leading apostrophe. The name is taken as it is.
                    okDet.tsvBstInfo.bstNo = delFastSingleQuotes(inoutKeyList(4).ToString)
                End If
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstInfo.casNo = delFastSingleQuotes(inoutKeyList(5).ToString)
                End If
                If inoutKeyList.Count > 6 Then
                    okDet.tsvBstInfo.bstName = inoutKeyList(6).ToString
                End If
            End If
            ' P-2-1 to P-4-1 fill further BstInfo fields as raw text. Numeric checks and code
            ' conversions happen in the validation pass, not here.
            If tabKey = "P-2-1" Then
                If inoutKeyList.Count > 4 Then
                    okDet.tsvBstInfo.toukaKeisu = inoutKeyList(4).ToString
                End If
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstInfo.sansoToryoKeisu = inoutKeyList(5).ToString
                End If
                If inoutKeyList.Count > 6 Then
                    okDet.tsvBstInfo.pH = inoutKeyList(6).ToString
                End If
                If inoutKeyList.Count > 7 Then
                    okDet.tsvBstInfo.knenInkaGasHigh = inoutKeyList(7).ToString
                End If
                If inoutKeyList.Count > 8 Then
                    okDet.tsvBstInfo.knenInkaGasLow = inoutKeyList(8).ToString
                End If
            End If
            If tabKey = "P-3-1" Then
                If inoutKeyList.Count > 4 Then
                    okDet.tsvBstInfo.san = inoutKeyList(4).ToString
                End If
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstInfo.enki = inoutKeyList(5).ToString
                End If
                If inoutKeyList.Count > 6 Then
                    okDet.tsvBstInfo.muki = inoutKeyList(6).ToString
                End If
                If inoutKeyList.Count > 7 Then
                    okDet.tsvBstInfo.arudehido = inoutKeyList(7).ToString
                End If
                If inoutKeyList.Count > 8 Then
                    okDet.tsvBstInfo.fuenol = inoutKeyList(8).ToString
                End If
                If inoutKeyList.Count > 9 Then
                    okDet.tsvBstInfo.kaimenSonota = inoutKeyList(9).ToString
                End If
            End If
            If tabKey = "P-4-1" Then
                If inoutKeyList.Count > 4 Then
                    okDet.tsvBstInfo.syutenName = inoutKeyList(4).ToString
                    ' The source code is resolved at parse time because the record is counted in
                    ' _SameBstString by bstNo and syutenCd when it is flushed. syutenName keeps
                    ' the file text for display and for the later source lookup.
                    okDet.tsvBstInfo.syutenCd = cnvSyuttennGtoC(inoutKeyList(4).ToString)
                End If
            End If
            If tabKey = "P-5-1" Then
                If inoutKeyList.Count > 4 Then
                    Lno = ""
                    ' All fields from index 4 on are joined with CrLf into one remark, so text
                    ' spread over several cells becomes several lines. For example, "a" and "b"
                    ' give "a", CrLf, "b".
                    For i = 4 To inoutKeyList.Count - 1
                        If Lno <> "" Then
                            Lno += ControlChars.CrLf
                        End If
                        Lno += inoutKeyList(i).ToString
                    Next
                    okDet.tsvBstInfo.bikou = Lno
                End If
            End If
            ' Rows whose key starts with D, H or E are GHS data. A last key part of 1 adds a
            ' classification entry and a basis entry with the same raw key, and a larger last part
            ' adds a numbered per-route entry. CDbl throws if the last part is not numeric.
            If tabKey.Substring(0, 1) = "D" Or tabKey.Substring(0, 1) = "H" Or tabKey.Substring(0, 1) = "E" Then
                If CDbl(tabKey.Substring(tabKey.LastIndexOf("-") + 1)) = 1 Then
                    ghsList = New BstGhsInfo
                    knkyoList = New BstKnkyoInfo
                    ghsList.classCd = tabKey
                    knkyoList.classCd = tabKey
                    ' Field 4 is not read for classification rows. Field 5 is the category name,
                    ' and fields 6 onward are joined with CrLf into the basis text.
                    If inoutKeyList.Count > 5 Then
                        ghsList.kbnCd = inoutKeyList(5).ToString
                    End If
                    If inoutKeyList.Count > 6 Then
                        Lno = ""
                        For i = 6 To inoutKeyList.Count - 1
                            If Lno <> "" Then
                                Lno += ControlChars.CrLf
                            End If
                            Lno += inoutKeyList(i).ToString
                        Next
                        knkyoList.konkyoNaiyo = Lno
                    End If
                    okDet.tsvBstGhsInfo.Add(ghsList)
                    okDet.tsvBstKnkyoInfo.Add(knkyoList)
                ElseIf CDbl(tabKey.Substring(tabKey.LastIndexOf("-") + 1)) > 1 Then
                    thzList = New BstThzInfo
                    ' renban numbers per-route entries within the record from 1 in file order, so
                    ' the third such row of a record gets 3.
                    thzList.renban = okDet.tsvBstThzInfo.Count + 1
                    ' thKbn keeps the full raw key, such as "H-14-2". The validation pass maps it
                    ' to "1" or "2" through cnvTsvGhsTtoC and cnvBakuroTypeCtoV.
                    thzList.thKbn = tabKey
                    If inoutKeyList.Count > 5 Then
                        thzList.kbnCd = inoutKeyList(5).ToString
                    End If
                    If inoutKeyList.Count > 6 Then
                        thzList.zoukiCd = inoutKeyList(6).ToString
                    End If
                    If inoutKeyList.Count > 7 Then
                        thzList.keiroCd = inoutKeyList(7).ToString
                    End If
                    okDet.tsvBstThzInfo.Add(thzList)
                End If
            End If
            ' T-1-1 to T-15-1 each fill one toxicity field from field 5, and field 4 is not read.
            ' A key that matches none of the branches, such as an unknown P key, is ignored.
            If tabKey = "T-1-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.kyuseiDokuseKeiko = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-2-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.kyuseiDokuseKeihi = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-3-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.kyuseiDokuseGas = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-4-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.kyuseiDokuseJyouki1 = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-5-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.kyuseiDokuseJyouki2 = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-6-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.kyuseiFunjinMisuto = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-7-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.lc50Gyorui = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-8-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.lc50Kokakurui = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-9-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.lc50Sourui = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-10-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.dokuseiJyoritsuKyuusei = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-11-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.noecGyorui = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-12-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.noecKokakurui = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-13-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.noecSorui = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-14-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.kyusokuBunkai = inoutKeyList(5).ToString
                End If
            End If
            If tabKey = "T-15-1" Then
                If inoutKeyList.Count > 5 Then
                    okDet.tsvBstDksiInfo.dokuseiJyoritsuChoukikan = inoutKeyList(5).ToString
                End If
            End If

        Next

        ' After the loop the last record has not been flushed yet. bstCnt > releEndLineNo holds
        ' whenever at least one P-1-1 row was read; with none, both are 0 and setList stays empty.
        If bstCnt > releEndLineNo Then
            If _SameBstString.ContainsKey((okDet.tsvBstInfo.bstNo & okDet.tsvBstInfo.syutenCd)) Then
                _SameBstString((okDet.tsvBstInfo.bstNo & okDet.tsvBstInfo.syutenCd)) += 1
            Else
                _SameBstString((okDet.tsvBstInfo.bstNo & okDet.tsvBstInfo.syutenCd)) = 1
            End If
            setList.Add(okDet)
        End If

        okDet = Nothing
        ghsList = Nothing
        knkyoList = Nothing
        thzList = Nothing

        'チェック時は全件データ繰り返し
        i = 0
        ' Validation pass: each record starts as OK. Every failed check sets errFlg to ERR and
        ' adds one line to chkErrList, so all problems of a record are listed, not only the first.
        For Each chemicalDet In setList
            i += 1
            errFlg = "OK"
            ' Lno prefixes every error line of this record: "[n]" with n counting records from 1,
            ' then ".[code]" for a code from the file or ".[*code]" for an auto-numbered one, e.g.
            ' "[2].[*00000000120]".
            Lno = "[" & i & "]"

            ' Both sets are rebuilt for each record. PassCheckList detects a GHS class key given
            ' twice, and PassCheckListIdx detects two identical per-route rows.
            Dim PassCheckListIdx As New HashSet(Of String)
            Dim PassCheckList As New HashSet(Of String)

            'BST_INFOのチェック
            With chemicalDet.tsvBstInfo
                ' An empty code gets a new number. GetAutoIndexBstNo is queried for the first
                ' empty code, and wark adds 0, 1, 2 and so on for later ones.
                If .bstNo = String.Empty Then
                    'オートナンバーを返却
                    If bstLastNum = 0 Then
                        bstLastNum = ObjChemicalSelect.GetAutoIndexBstNo
                    End If

                    ' The number is padded to 11 digits. If the query returns 120, the first two
                    ' empty codes become 00000000120 and 00000000121.
                    .bstNo = String.Format("{0:00000000000}", bstLastNum + wark)
                    Lno += ".[*" + .bstNo + "]"

                    wark += 1
                Else
                    'BSTコードをログ出力文言に記録
                    Lno += ".[" + .bstNo + "]"

                    ' A code given in the file must already exist: when GetBstCntChk returns no
                    ' rows, the record gets W/0208.
                    If ObjChemicalSelect.GetBstCntChk(.bstNo).Count < 1 Then
                        '存在しない物質コード 
                        importErrLog(Lno, "W", "0208", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                ' An empty CAS number is allowed. Otherwise, failing ChkCharLen with limit 15
                ' gives W/0062, and failing IsCheckDigit after that gives W/0063.
                If .casNo <> String.Empty Then
                    If Not chemicalCheck.ChkCharLen(.casNo, 15) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0062", chkErrList)
                        errFlg = "ERR"
                    Else
                        'ログ出力
                        If chemicalCheck.IsCheckDigit(.casNo) = False Then
                            importErrLog(Lno, "W", "0063", chkErrList)
                            errFlg = "ERR"
                        End If
                    End If
                End If
                '物質名は必須項目2021/5/12依頼により
                If .bstName = String.Empty Then
                    ' The name is required: empty gives W/0065, and failing ChkCharLen with limit
                    ' 4000 gives W/0066.
                    importErrLog(Lno, "W", "0065", chkErrList)
                    errFlg = "ERR"
                ElseIf Not chemicalCheck.ChkCharLen(.bstName, 4000) Then
                    importErrLog(Lno, "W", "0066", chkErrList)
                    errFlg = "ERR"
                End If
                ' Each numeric field follows the same chain. Empty is allowed, failing IsDoubleChr
                ' gives the first message, and failing ChkDecimalLen(9, 2) or the range 0 to
                ' 999999999.99 gives the second. Because of ElseIf, only the first failing step is
                ' reported.
                If .toukaKeisu <> String.Empty Then
                    '数値に変換できない
                    If chemicalCheck.IsDoubleChr(.toukaKeisu) = False Then
                        importErrLog(Lno, "W", "0067", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.toukaKeisu, 9, 2) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0068", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.toukaKeisu, _
                                                     0, 999999999.99) = False Then
                        importErrLog(Lno, "W", "0068", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If .sansoToryoKeisu <> String.Empty Then
                    If chemicalCheck.IsDoubleChr(.sansoToryoKeisu) = False Then
                        '数値に変換できない
                        importErrLog(Lno, "W", "0069", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.sansoToryoKeisu, 9, 2) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0070", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.sansoToryoKeisu, _
                                                     0, 999999999.99) = False Then
                        importErrLog(Lno, "W", "0070", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If .pH <> String.Empty Then
                    If chemicalCheck.IsDoubleChr(.pH) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0071", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.pH, 9, 2) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0072", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.pH, _
                                                     0, 999999999.99) = False Then
                        importErrLog(Lno, "W", "0072", chkErrList)
                        errFlg = "ERR"
                    End If
                End If

                ' knenInkaGasHigh and knenInkaGasLow use ChkDecimalLen(3, 2) and the range 0 to
                ' 100, each with its own pair of messages.
                If .knenInkaGasHigh <> String.Empty Then
                    '数値に変換できない
                    If chemicalCheck.IsDoubleChr(.knenInkaGasHigh) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0073", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.knenInkaGasHigh, 3, 2) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0074", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.knenInkaGasHigh, _
                                                     0, 100) = False Then
                        importErrLog(Lno, "W", "0074", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If .knenInkaGasLow <> String.Empty Then
                    If chemicalCheck.IsDoubleChr(.knenInkaGasLow) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0205", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.knenInkaGasLow, 3, 2) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0206", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.knenInkaGasLow, _
                                                     0, 100) = False Then
                        importErrLog(Lno, "W", "0206", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                ' The pair check runs only when both values are numeric and differ. Equal values
                ' such as 5 and 5 skip it, and failing RangeCheck(low, high) gives W/0194.
                If .knenInkaGasHigh <> String.Empty And .knenInkaGasLow <> String.Empty Then
                    If chemicalCheck.IsDoubleChr(.knenInkaGasHigh) And chemicalCheck.IsDoubleChr(.knenInkaGasLow) Then
                        If CDbl(.knenInkaGasHigh) <> CDbl(.knenInkaGasLow) Then
                            If chemicalCheck.RangeCheck(.knenInkaGasLow, .knenInkaGasHigh) = False Then
                                'ログ出力
                                importErrLog(Lno, "W", "0194", chkErrList)
                                errFlg = "ERR"
                            End If
                        End If
                    End If

                End If

                '状態変換：範囲外の場合はログ出力
                If .san <> String.Empty Then
                    ' Choice values are replaced by their codes in place. cnvSanEnkiGtoC looks up
                    ' code type "24" by display value, and an empty result means no match and an
                    ' error. Each lookup runs twice, once to test and once to assign.
                    If cnvSanEnkiGtoC(.san) = String.Empty Then
                        importErrLog(Lno, "W", "0076", chkErrList)
                        errFlg = "ERR"
                    Else
                        .san = cnvSanEnkiGtoC(.san)
                    End If
                End If
                If .enki <> String.Empty Then
                    If cnvSanEnkiGtoC(.enki) = String.Empty Then
                        importErrLog(Lno, "W", "0077", chkErrList)
                        errFlg = "ERR"
                    Else
                        .enki = cnvSanEnkiGtoC(.enki)
                    End If
                End If
                ' muki, arudehido, fuenol and kaimenSonota convert through cnvDdlGtoC (code type
                ' "21") in the same way, each with its own message.
                If .muki <> String.Empty Then
                    If cnvDdlGtoC(.muki) = String.Empty Then
                        importErrLog(Lno, "W", "0078", chkErrList)
                        errFlg = "ERR"
                    Else
                        .muki = cnvDdlGtoC(.muki)
                    End If
                End If
                If .arudehido <> String.Empty Then
                    If cnvDdlGtoC(.arudehido) = String.Empty Then
                        importErrLog(Lno, "W", "0079", chkErrList)
                        errFlg = "ERR"
                    Else
                        .arudehido = cnvDdlGtoC(.arudehido)
                    End If
                End If
                If .fuenol <> String.Empty Then
                    If cnvDdlGtoC(.fuenol) = String.Empty Then
                        importErrLog(Lno, "W", "0080", chkErrList)
                        errFlg = "ERR"
                    Else
                        .fuenol = cnvDdlGtoC(.fuenol)
                    End If
                End If
                If .kaimenSonota <> String.Empty Then
                    If cnvDdlGtoC(.kaimenSonota) = String.Empty Then
                        importErrLog(Lno, "W", "0081", chkErrList)
                        errFlg = "ERR"
                    Else
                        .kaimenSonota = cnvDdlGtoC(.kaimenSonota)
                    End If
                End If

                ' An empty remark is allowed. Otherwise, failing ChkCharLen with limit 4000 gives
                ' W/0082.
                If .bikou <> String.Empty Then
                    'ログ出力
                    If Not chemicalCheck.ChkCharLen(.bikou, 4000) Then
                        importErrLog(Lno, "W", "0082", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                '出典情報
                If .syutenName = String.Empty Then
                    importErrLog(Lno, "W", "0083", chkErrList)
                    errFlg = "ERR"
                ' With a name present, an empty syutenCd means cnvSyuttennGtoC found no source of
                ' that name for the current language, which gives W/0084.
                ElseIf .syutenCd = String.Empty Then
                    importErrLog(Lno, "W", "0084", chkErrList)
                    errFlg = "ERR"
                Else
                    'SYSTEM_CD取得
                    syutenInfo = LanguageDao.GetSyutenInfo(ScreenParameter.LangCode, .syutenName)
                    ' systemCdFlag comes from the same source lookup by name. CcaRelatDbProc uses
                    ' it later to decide whether the base and name rows are rewritten.
                    .systemCdFlag = syutenInfo.SystemFlag
                End If
                ' This check uses the final bstNo, after auto numbering. Every record whose key
                ' was counted more than once gets W/0209, so two records with the same code and
                ' source are both rejected.
                If .bstNo <> String.Empty And .syutenCd <> String.Empty Then
                    If _SameBstString.ContainsKey(.bstNo & .syutenCd) Then
                        If _SameBstString(.bstNo & .syutenCd) > 1 Then
                            importErrLog(Lno, "W", "0209", chkErrList)
                            errFlg = "ERR"

                        End If
                    End If
                End If
            End With

            'GHS分類のチェック
            For Each ghs In chemicalDet.tsvBstGhsInfo
                ' Entries take the record's final bstNo and syutenCd when their own are empty, so
                ' auto-numbered codes reach the child rows too.
                If ghs.bstNo = String.Empty Then
                    ghs.bstNo = chemicalDet.tsvBstInfo.bstNo
                End If
                If ghs.syutenCd = String.Empty Then
                    ghs.syutenCd = chemicalDet.tsvBstInfo.syutenCd
                End If
                'CLASS
                If cnvTsvGhsTtoC(ghs.classCd) = String.Empty Then
                    '存在しない分類CD
                    importErrLog(Lno + ".[" + ghs.classCd + "]", "W", "9001", chkErrList)
                    errFlg = "ERR"
                Else
                    ' PassCheckList holds raw keys, so a key such as "D-3-1" appearing twice in
                    ' one record gives W/9002 for the second occurrence.
                    If PassCheckList.Add(ghs.classCd) = False Then
                        '同一分類が重複している場合
                        importErrLog(Lno + ".[" + ghs.classCd + "]", "W", "9002", chkErrList)
                        errFlg = "ERR"
                    End If
                    ' Only known keys are replaced by their code ("D-3-1" becomes "103"). An
                    ' unknown key stays as raw text after W/9001.
                    ghs.classCd = cnvTsvGhsTtoC(ghs.classCd)
                End If
                ' The category name is looked up by Name in _ghsKbnList, and no match gives
                ' W/0112.
                If ghs.kbnCd <> String.Empty Then
                    If cnvKbnCdGtoC(ghs.kbnCd) = String.Empty Then
                        importErrLog(Lno + ".[" + ghs.classCd + "]", "W", "0112", chkErrList)
                        errFlg = "ERR"
                    Else
                        ghs.kbnCd = cnvKbnCdGtoC(ghs.kbnCd)
                    End If
                Else
                    ' An empty category becomes "99", the same value the fill-in step below gives
                    ' to classes absent from the file.
                    ghs.kbnCd = "99"
                End If
            Next

            '上記にて排除されていないGHS分類コードは区分なしとしてGHS分類系を作成
            For Each ghsItm In _ghsClassList
                ' Fill-in step: each class code in _ghsClassList that no entry of this record
                ' carries after conversion is added with category "99", so the saved
                ' classification covers the whole class list. Entries left with an unknown raw key
                ' never match any code.
                Dim notFlg As Boolean = True
                For Each ghsDtl In chemicalDet.tsvBstGhsInfo
                    If ghsItm.Code = ghsDtl.classCd Then
                        notFlg = False
                        Exit For
                    End If
                Next

                If notFlg Then
                    ghsList = New BstGhsInfo
                    ghsList.bstNo = chemicalDet.tsvBstInfo.bstNo
                    ghsList.syutenCd = chemicalDet.tsvBstInfo.syutenCd
                    ghsList.classCd = ghsItm.Code
                    ghsList.kbnCd = "99"
                    chemicalDet.tsvBstGhsInfo.Add(ghsList)
                End If
            Next

            '分類根拠のチェック
            For Each knkyo In chemicalDet.tsvBstKnkyoInfo
                ' Basis entries were created together with the classification entries and share
                ' their raw keys, so an unknown key was already reported above. Here it is only
                ' converted, becoming an empty string when unknown.
                If knkyo.bstNo = String.Empty Then
                    knkyo.bstNo = chemicalDet.tsvBstInfo.bstNo
                End If
                If knkyo.syutenCd = String.Empty Then
                    knkyo.syutenCd = chemicalDet.tsvBstInfo.syutenCd
                End If
                If knkyo.langCd = String.Empty Then
                    ' Basis rows are tagged with the screen language, the same language
                    ' CcaRelatDbProc deletes and inserts by.
                    knkyo.langCd = ScreenParameter.LangCode
                End If

                ' A row with nothing after field 5 leaves konkyoNaiyo unset. It becomes an empty
                ' string before the 4000-character check, and a failure gives W/0232.
                If knkyo.konkyoNaiyo = Nothing Then
                    knkyo.konkyoNaiyo = String.Empty
                End If
                If Not chemicalCheck.ChkCharLen(knkyo.konkyoNaiyo, 4000) Then
                    importErrLog(Lno + ".[" + knkyo.classCd + "]", "W", "0232", chkErrList)
                    errFlg = "ERR"
                End If
                knkyo.classCd = cnvTsvGhsTtoC(knkyo.classCd)
            Next

            'thz(分類群）のチェック
            For Each thz In chemicalDet.tsvBstThzInfo
                If thz.bstNo = String.Empty Then
                    thz.bstNo = chemicalDet.tsvBstInfo.bstNo
                End If
                If thz.syutenCd = String.Empty Then
                    thz.syutenCd = chemicalDet.tsvBstInfo.syutenCd
                End If

                ' noOwnerStr is "1" for keys starting with H-14-, "2" for keys starting with
                ' H-15-, and empty otherwise. For example, "H-14-2" maps to "214" and then to "1".
                noOwnerStr = cnvBakuroTypeCtoV(cnvTsvGhsTtoC(thz.thKbn))
                ' The duplicate key is the raw concatenation of key, category, type and route
                ' before any conversion. The message depends on "1" or "2"; any other key only
                ' gets the ERR flag here and W/9001 below.
                If PassCheckListIdx.Add(thz.thKbn & thz.kbnCd & thz.zoukiCd & thz.keiroCd) = False Then

                    '同一内容の重複エラー
                    If Val(noOwnerStr) = 1 Then
                        importErrLog(Lno & "[" + thz.zoukiCd + "]", "W", "0203", chkErrList)
                    End If
                    If Val(noOwnerStr) = 2 Then
                        importErrLog(Lno & "[" + thz.zoukiCd + "]", "W", "0204", chkErrList)
                    End If
                    errFlg = "ERR"
                End If
                ' Only entries mapped to "1" or "2" are checked further, and from here on thKbn
                ' carries that value instead of the raw key.
                If Val(noOwnerStr) = 1 Or Val(noOwnerStr) = 2 Then
                    thz.thKbn = noOwnerStr
                    '区分
                    If thz.kbnCd = String.Empty Then
                        ' Category, type and route form an all-or-nothing group. A blank one is an
                        ' error only when another of the three is filled, so an entry with all
                        ' three blank passes and is kept. Messages come in two parallel sets, one
                        ' for "1" and one for "2".
                        If thz.zoukiCd <> String.Empty Or thz.keiroCd <> String.Empty Then
                            If CDbl(thz.thKbn) = 1 Then
                                importErrLog(Lno, "W", "0114", chkErrList)
                            End If
                            If CDbl(thz.thKbn) = 2 Then
                                importErrLog(Lno, "W", "0120", chkErrList)
                            End If
                            errFlg = "ERR"
                        End If
                    Else
                        ' A filled category must be found in _ghsKbnList. Otherwise the raw text
                        ' is kept and the record is flagged.
                        If cnvKbnCdGtoC(thz.kbnCd) = String.Empty Then
                            If CDbl(thz.thKbn) = 1 Then
                                importErrLog(Lno, "W", "0115", chkErrList)
                            End If
                            If CDbl(thz.thKbn) = 2 Then
                                importErrLog(Lno, "W", "0121", chkErrList)
                            End If
                            errFlg = "ERR"
                        Else
                            '変換した値を採用
                            thz.kbnCd = cnvKbnCdGtoC(thz.kbnCd)
                        End If
                    End If
                    '据置型式
                    If thz.zoukiCd = String.Empty Then

                        ' The same rule applies to the type: blank while category or route is
                        ' given is an error, and a given type converts through _ghsZoukiList.
                        If thz.kbnCd <> String.Empty Or thz.keiroCd <> String.Empty Then
                            'エラー発生
                            If CDbl(thz.thKbn) = 1 Then
                                importErrLog(Lno, "W", "0116", chkErrList)
                            End If
                            If CDbl(thz.thKbn) = 2 Then
                                importErrLog(Lno, "W", "0122", chkErrList)
                            End If
                            errFlg = "ERR"
                        End If
                    Else
                        If cnvZoukiCdGtoC(thz.zoukiCd) = String.Empty Then
                            If CDbl(thz.thKbn) = 1 Then
                                importErrLog(Lno, "W", "0117", chkErrList)
                            End If
                            If CDbl(thz.thKbn) = 2 Then
                                importErrLog(Lno, "W", "0123", chkErrList)
                            End If
                            errFlg = "ERR"
                        Else
                            thz.zoukiCd = cnvZoukiCdGtoC(thz.zoukiCd)
                        End If
                    End If
                    '経路
                    If thz.keiroCd = String.Empty Then
                        ' The same rule applies to the route, which converts through
                        ' _ghsKeiroList.
                        If thz.kbnCd <> String.Empty Or thz.zoukiCd <> String.Empty Then
                            'エラー発生
                            If CDbl(thz.thKbn) = 1 Then
                                importErrLog(Lno, "W", "0118", chkErrList)
                            End If
                            If CDbl(thz.thKbn) = 2 Then
                                importErrLog(Lno, "W", "0124", chkErrList)
                            End If
                            errFlg = "ERR"
                        End If
                    Else
                        If cnvKeiroCdGtoC(thz.keiroCd) = String.Empty Then
                            If CDbl(thz.thKbn) = 1 Then
                                importErrLog(Lno, "W", "0119", chkErrList)
                            End If
                            If CDbl(thz.thKbn) = 2 Then
                                importErrLog(Lno, "W", "0125", chkErrList)
                            End If
                            errFlg = "ERR"
                        Else
                            thz.keiroCd = cnvKeiroCdGtoC(thz.keiroCd)
                        End If
                    End If
                    '225エラー不整合チェック
                    If CDbl(thz.thKbn) = 1 Then
                        ' An extra rule for "1" only: when category and route are filled and the
                        ' converted category is "15", the type must be "1" or "2" and the route
                        ' "0", or W/0231 is logged. The comparison works on converted codes.
                        If (thz.kbnCd <> String.Empty And thz.keiroCd <> String.Empty And thz.keiroCd <> String.Empty) Then
                            If thz.kbnCd = "15" Then
                                If Not (thz.zoukiCd = "2" Or thz.zoukiCd = "1") Or thz.keiroCd <> "0" Then
                                    importErrLog(Lno, "W", "0231", chkErrList)
                                    errFlg = "ERR"
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Entries whose key is not H-14- or H-15- are reported with their raw key and
                    ' W/9001.
                    importErrLog(Lno + ".[" + thz.thKbn + "]", "W", "9001", chkErrList)
                    errFlg = "ERR"
                End If
            Next

            'BST_DKSI(毒性)のチェック
            With chemicalDet.tsvBstDksiInfo
                ' The toxicity row takes the record's final code and source when its own are
                ' empty, like the child lists above.
                If .bstNo = String.Empty Then
                    .bstNo = chemicalDet.tsvBstInfo.bstNo
                End If
                If .syutenCd = String.Empty Then
                    .syutenCd = chemicalDet.tsvBstInfo.syutenCd
                End If
                ' The first six toxicity values use ChkDecimalLen(8, 7) with range 0 to
                ' 99999999.9999999. The three LC50 and three NOEC values use ChkDecimalLen(8, 8)
                ' with bounds passed as strings. dokuseiJyoritsuChoukikan and
                ' dokuseiJyoritsuKyuusei use ChkDecimalLen(15, 0) with range 0 to 999999999999999.
                If Not .kyuseiDokuseKeiko = String.Empty Then
                    'ログ出力
                    If chemicalCheck.IsDoubleChr(.kyuseiDokuseKeiko) = False Then
                        importErrLog(Lno, "W", "0085", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.kyuseiDokuseKeiko, 8, 7) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0086", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.kyuseiDokuseKeiko, _
                                                     0, 99999999.9999999) = False Then
                        importErrLog(Lno, "W", "0086", chkErrList)
                        errFlg = "ERR"
                    End If
                End If

                If Not .kyuseiDokuseKeihi = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.kyuseiDokuseKeihi) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0087", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.kyuseiDokuseKeihi, 8, 7) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0088", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.kyuseiDokuseKeihi, _
                                                     0, 99999999.9999999) = False Then
                        importErrLog(Lno, "W", "0088", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .kyuseiDokuseGas = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.kyuseiDokuseGas) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0089", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.kyuseiDokuseGas, 8, 7) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0090", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.kyuseiDokuseGas, _
                                                     0, 99999999.9999999) = False Then
                        importErrLog(Lno, "W", "0090", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .kyuseiDokuseJyouki1 = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.kyuseiDokuseJyouki1) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0091", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.kyuseiDokuseJyouki1, 8, 7) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0092", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.kyuseiDokuseJyouki1, _
                                                     0, 99999999.9999999) = False Then
                        importErrLog(Lno, "W", "0092", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .kyuseiDokuseJyouki2 = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.kyuseiDokuseJyouki2) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0093", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.kyuseiDokuseJyouki2, 8, 7) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0094", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.kyuseiDokuseJyouki2, _
                                                     0, 99999999.9999999) = False Then
                        importErrLog(Lno, "W", "0094", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .kyuseiFunjinMisuto = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.kyuseiFunjinMisuto) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0095", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.kyuseiFunjinMisuto, 8, 7) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0096", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.kyuseiFunjinMisuto, _
                                                     0, 99999999.9999999) = False Then
                        importErrLog(Lno, "W", "0096", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .lc50Gyorui = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.lc50Gyorui) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0097", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.lc50Gyorui, 8, 8) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0098", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.lc50Gyorui, _
                                                     "0", "99999999.99999999") = False Then
                        importErrLog(Lno, "W", "0098", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .lc50Kokakurui = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.lc50Kokakurui) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0099", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.lc50Kokakurui, 8, 8) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0100", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.lc50Kokakurui, _
                                                     "0", "99999999.99999999") = False Then
                        importErrLog(Lno, "W", "0100", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .lc50Sourui = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.lc50Sourui) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0101", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.lc50Sourui, 8, 8) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0102", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.lc50Sourui, _
                                                     "0", "99999999.99999999") = False Then
                        importErrLog(Lno, "W", "0102", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .noecGyorui = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.noecGyorui) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0103", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.noecGyorui, 8, 8) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0104", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.noecGyorui, _
                                                     "0", "99999999.99999999") = False Then
                        importErrLog(Lno, "W", "0104", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .noecKokakurui = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.noecKokakurui) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0105", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.noecKokakurui, 8, 8) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0106", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.noecKokakurui, _
                                                     "0", "99999999.99999999") = False Then
                        importErrLog(Lno, "W", "0106", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .noecSorui = String.Empty Then
                    If chemicalCheck.IsDoubleChr(.noecSorui) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0107", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.noecSorui, 8, 8) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0108", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.noecSorui, _
                                                     "0", "99999999.99999999") = False Then
                        importErrLog(Lno, "W", "0108", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                ' kyusokuBunkai is a choice value converted through code type "22", and no match
                ' gives W/0109.
                If Not .kyusokuBunkai = String.Empty Then
                    If cnvBunkaiTypeGtoC(.kyusokuBunkai) = String.Empty Then
                        importErrLog(Lno, "W", "0109", chkErrList)
                        errFlg = "ERR"
                    Else
                        .kyusokuBunkai = cnvBunkaiTypeGtoC(.kyusokuBunkai)
                    End If
                End If

                If Not .dokuseiJyoritsuChoukikan = String.Empty Then
                    '数値に変換できない
                    If chemicalCheck.IsDoubleChr(.dokuseiJyoritsuChoukikan) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0110", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.dokuseiJyoritsuChoukikan, 15, 0) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0111", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.dokuseiJyoritsuChoukikan, _
                                                     0, 999999999999999) = False Then
                        importErrLog(Lno, "W", "0111", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
                If Not .dokuseiJyoritsuKyuusei = String.Empty Then
                    '数値に変換できない
                    If chemicalCheck.IsDoubleChr(.dokuseiJyoritsuKyuusei) = False Then
                        'ログ出力
                        importErrLog(Lno, "W", "0215", chkErrList)
                        errFlg = "ERR"
                    ElseIf Not chemicalCheck.ChkDecimalLen(.dokuseiJyoritsuKyuusei, 15, 0) Then
                        'ログ出力
                        importErrLog(Lno, "W", "0216", chkErrList)
                        errFlg = "ERR"
                    ElseIf chemicalCheck.BtweenCheck(.dokuseiJyoritsuKyuusei, _
                                                     0, 999999999999999) = False Then
                        importErrLog(Lno, "W", "0216", chkErrList)
                        errFlg = "ERR"
                    End If
                End If
            End With

            ' The flag is stored under the final bstNo and the source, the key the save and list
            ' loops read back.
            _errFlgDic(chemicalDet.tsvBstInfo.bstNo & chemicalDet.tsvBstInfo.syutenCd) = errFlg

        Next

        ' Save pass: records are written in file order, one CcaRelatDbProc call per passing
        ' record, inside the transaction btnImport_Click started.
        For Each chemicalData In setList
            ' Records sharing a flag key share the flag stored last, and those sharing a counted
            ' key have all been marked ERR by W/0209.
            If _errFlgDic(chemicalData.tsvBstInfo.bstNo & chemicalData.tsvBstInfo.syutenCd) = "OK" Then
                ' bstCnt is the file's total record count, so a file over BST_IMPORT_MAX saves
                ' nothing. For example, a limit of 100 and 101 records means no CcaRelatDbProc
                ' call at all.
                If bstCnt <= Integer.Parse(CommonVar.GetSystemConfigValue("BST_IMPORT_MAX")) Then
                    'チェックOKならDB登録処理実行
                    CcaRelatDbProc(chemicalData)
                End If
            End If
        Next

        '一覧表示データ作成
        i = 0
        ' Display pass: every record, passing or not, gets exactly one row in file order.
        For Each chemicalDet In setList
            i += 1
            ' bstCnt is passed as ccaProcNum, so when the file has too many records every row
            ' shows W/0057 instead of OK or NG, and neither counter moves.
            cca007CrtDetail(chemicalDet.tsvBstInfo, _errFlgDic(chemicalDet.tsvBstInfo.bstNo & chemicalDet.tsvBstInfo.syutenCd), bstCnt, cca007Disp, ccaNormalNum, ccaErrorNum)
        Next

        ' An empty display list means no P-1-1 row was found, and W/0201 is returned through
        ' resultMsg.
        If cca007Disp.Count < 1 Then
            resultMsg = chemicalTsvPrompt.GetMessage("W", "0201", ScreenParameter.LangCode)
            Return False
        End If

        ' Results are handed to CCA007 through its properties before btnImport_Click calls
        ' CCA007.reflectionGmn.
        CCA007.ImportBstDetail = cca007Disp
        'エラー
        If chkErrList Is Nothing Then
            chkErrList = New List(Of String)
        End If
        ' The counts are formatted to four digits, so 7 becomes "0007".
        CCA007.ImportChkErrList = chkErrList
        '正常
        CCA007.ImportOkCount = String.Format("{0:0000}", ccaNormalNum)
        '異常
        CCA007.ImportNgCount = String.Format("{0:0000}", ccaErrorNum)

        Return True
    End Function

    ''' <summary>
    ''' バージョン情報をチェックする
    ''' </summary>
    ''' <param name="lineData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CcaVerTsvChk(ByVal lineData As List(Of String)) As String
        ' Returns an empty string when the version line is accepted, otherwise the warning text.
        ' lineData(1) is the first file field because index 0 is the line number.
        Dim resultMsg As String = ""

        Dim chemicalTsvPrompt As New MessageManager(ScreenParameter.DbAcc)

        ' An empty version field gives W/0059. A value VersionMst.ChkVersion rejects, after a lone
        ' leading apostrophe is stripped, gives W/0060.
        If lineData(1) = String.Empty Then
            resultMsg = chemicalTsvPrompt.GetMessage("W", _
                                                         "0059", _
                                                         ScreenParameter.LangCode)
        Else
            If New VersionMst(ScreenParameter.DbAcc).ChkVersion(delFastSingleQuotes(lineData(1).ToString)) = False Then
                resultMsg = chemicalTsvPrompt.GetMessage("W", _
                                                         "0060", _
                                                         ScreenParameter.LangCode)
            End If
        End If

        Return resultMsg
    End Function

    ''' <summary>
    ''' Returns the first entry whose Name equals meisyo exactly. The cnv helpers test the result
    ''' for Nothing and then return an empty string, so with a list not yet loaded by
    ''' tsvFileImportProc nothing matches.
    ''' </summary>
    Private Function GetKbnInfo(ByVal ghsKbnList As List(Of CodeMst), ByVal meisyo As String) As CodeMst
        Dim kbnList As IEnumerable(Of CodeMst)

        kbnList = ghsKbnList.Where(Function(kbn As CodeMst) _
                                       kbn.Name = meisyo)

        '要素が複数個あっても１件のみで処理
        Return ListManager.GetFirstListData(kbnList.Select(Function(kbn As CodeMst) _
                                                               kbn))

    End Function

    ''' <summary>投入可否チェック処理</summary>
    ''' <param name="lineNo"></param>
    ''' <param name="msgSyubetu"></param>
    ''' <param name="msgNo"></param>
    ''' <param name="ChkErrList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function importErrLog(ByVal lineNo As String, _
                                  ByVal msgSyubetu As String, _
                                  ByVal msgNo As String, _
                                  ByRef ChkErrList As List(Of String)) As Boolean
        '戻り値初期化
        Dim ret As Boolean = False
        ' importErrLog appends one line to ChkErrList. On the first call, with an empty list, it
        ' first adds four header lines: message I/0024, the current date and time, the imported
        ' file's name and a dashed rule.
        Dim msg As String

        Dim chemicalTsvPrompt As New MessageManager(ScreenParameter.DbAcc)

        'ヘッダー追加
        If ChkErrList.Count <= 0 Then
            'ヘッダー文言
            msg = chemicalTsvPrompt.GetMessage("I", _
                                          "0024", _
                                          ScreenParameter.LangCode)
            ChkErrList.Add(msg)

            '開催日時
            msg = DateTime.Now.ToString()
            ' DateTime.Now.ToString formats with the current culture.
            ChkErrList.Add(msg)

            'インポート元名
            msg = GetFileName(txtChemicalFile.Text)
            ChkErrList.Add(msg)

            '罫線
            msg = "---------------"
            ChkErrList.Add(msg)
        End If

        '行番号
        msg = chemicalTsvPrompt.GetMessage(msgSyubetu, _
                                           msgNo, _
                                           ScreenParameter.LangCode)
        ' Each entry is the prefix, a tab and the message text. For example, "[2].[00000000120]"
        ' and message M give "[2].[00000000120]", tab, M.
        msg = lineNo & ControlChars.Tab & msg
        ChkErrList.Add(msg)

        Return ret
    End Function

    ''' <summary>投入単位DB操作処理</summary>
    ''' <param name="CcaInfo">投入行の物質情報(全枝番)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CcaRelatDbProc(ByVal CcaInfo As InfoInterface.ChemicalTsvInfo) As Boolean
        '戻り値初期化
        Dim ret As Boolean = True

        '各種コード検索等を行うクラス
        Dim ObjChemicalSelect As New ChemicalSelect()
        'DB操作クラス
        Dim ObjChemicalDelete As New ChemicalDelete()
        Dim ObjChemicalInsert As New ChemicalInsert()

        Try
            Dim systemInsert As Boolean = False

            ' CcaRelatDbProc writes one validated record by delete-then-insert, and exceptions
            ' propagate so the caller's Catch can roll back. systemInsert is True when the code
            ' has no system data yet.
            If ObjChemicalSelect.GetBstSystemDataCount(CcaInfo.tsvBstInfo.bstNo) < 1 Then
                'システム側にデータが存在しなければ登録する
                systemInsert = True
            End If

            'BST_KHN、BST_NAMEへ登録
            ObjChemicalInsert.NowSystemDate = DateTime.Now
            ' Base and name rows are replaced only for a source with systemCdFlag "1" or a code
            ' without system data. A record with any other flag, for a code that already has
            ' system data, keeps its base and name rows and replaces only the rows below.
            If CcaInfo.tsvBstInfo.systemCdFlag = "1" Or systemInsert Then

                ObjChemicalInsert.UpdateTransaction(CcaInfo.tsvBstInfo.bstNo)

                ObjChemicalDelete.DeleteBstKhn(CcaInfo.tsvBstInfo.bstNo)
                ObjChemicalInsert.InsertBstKhn(CcaInfo.tsvBstInfo)
                ObjChemicalDelete.DeleteBstName(CcaInfo.tsvBstInfo.bstNo, ScreenParameter.LangCode)
                ObjChemicalInsert.InsertBstName(CcaInfo.tsvBstInfo, ScreenParameter.LangCode)
            End If

            'BST_DKSI
            ObjChemicalDelete.DeleteBstDksi(CcaInfo.tsvBstInfo.bstNo, CcaInfo.tsvBstInfo.syutenCd)
            ' Deletes for the toxicity, GHS, basis and per-route rows are limited to bstNo and
            ' syutenCd, so rows of other sources for the same code survive. NowSystemDate is set
            ' once before all these calls.
            ObjChemicalInsert.InsertBstDksi(CcaInfo.tsvBstDksiInfo)

            'BST_GHS
            ObjChemicalDelete.DeleteBstGhs(CcaInfo.tsvBstInfo.bstNo, CcaInfo.tsvBstInfo.syutenCd)
            ObjChemicalInsert.InsertBstGhs(CcaInfo.tsvBstGhsInfo)

            'BST_KNKYO
            ObjChemicalDelete.DeleteBstKnkyo(CcaInfo.tsvBstInfo.bstNo, CcaInfo.tsvBstInfo.syutenCd, ScreenParameter.LangCode)
            ' Basis rows are deleted and inserted for the screen language only.
            ObjChemicalInsert.InsertBstKnkyo(CcaInfo.tsvBstKnkyoInfo, ScreenParameter.LangCode)

            'BST_TH_Z
            ObjChemicalDelete.DeleteBstThz(CcaInfo.tsvBstInfo.bstNo, CcaInfo.tsvBstInfo.syutenCd)
            ObjChemicalInsert.InsertBstThz(CcaInfo.tsvBstThzInfo)

        Catch ex As Exception
            Throw
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' TSV読み込み内容から一覧詰め処理実行
    ''' </summary>
    ''' <param name="tsvBstInfo"></param>
    ''' <param name="cca007Disp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function cca007CrtDetail(ByVal tsvBstInfo As BstInfo, _
                                     ByVal errFlg As String, _
                                     ByVal ccaProcNum As Integer, _
                                     ByRef cca007Disp As List(Of Cca007BindData), _
                                     ByRef ccaNormalNum As Integer, _
                                     ByRef ccaErrorNum As Integer) As Boolean
        ' cca007CrtDetail builds one display row and updates the OK or NG counter by reference. An
        ' empty CAS number, name or source name is shown as "none".
        Dim retSuccess As Boolean = False

        Dim ccaBndData As New Cca007BindData

        Dim chemicalTsvPrompt As New MessageManager(ScreenParameter.DbAcc)

        'CCA007バインドクラス設定
        If tsvBstInfo.casNo = String.Empty Then
            ccaBndData.CAS_NO = "none"
        Else
            ccaBndData.CAS_NO = tsvBstInfo.casNo
        End If
        If tsvBstInfo.bstName = String.Empty Then
            ccaBndData.BST_NAME = "none"
        Else
            ccaBndData.BST_NAME = tsvBstInfo.bstName
        End If
        If tsvBstInfo.syutenName = String.Empty Then
            ccaBndData.SYUTEN_NAME = "none"
        Else
            ccaBndData.SYUTEN_NAME = tsvBstInfo.syutenName
        End If

        ' The over-limit test compares the file's total record count with BST_IMPORT_MAX, the same
        ' test the save pass uses, and passes the setting value as the message parameter.
        If ccaProcNum > Integer.Parse(CommonVar.GetSystemConfigValue("BST_IMPORT_MAX")) Then
            '最大取込上限を超える場合は警告
            Dim paramList As New List(Of String)
            paramList.Add(CommonVar.GetSystemConfigValue("BST_IMPORT_MAX"))
            ccaBndData.CHK_RESULT = chemicalTsvPrompt.GetMessage("W", _
                                        "0057", _
                                        paramList, _
                                        ScreenParameter.LangCode)
        Else
            ' Otherwise, ERR counts as NG with W/0200 and ABN as NG with W/0061. Any other flag,
            ' including OK, counts as OK with I/0022.
            Select Case errFlg
                Case "ERR"
                    ccaBndData.CHK_RESULT = chemicalTsvPrompt.GetMessage( _
                                  "W", _
                                  "0200", _
                                  ScreenParameter.LangCode)
                    ccaErrorNum += 1
                Case "ABN"
                    ccaBndData.CHK_RESULT = chemicalTsvPrompt.GetMessage( _
                                  "W", _
                                  "0061", _
                                  ScreenParameter.LangCode)
                    ccaErrorNum += 1
                Case Else
                    ccaBndData.CHK_RESULT = chemicalTsvPrompt.GetMessage("I", _
                                                                         "0022",
                                                                         ScreenParameter.LangCode)
                    ccaNormalNum += 1
            End Select
        End If

        cca007Disp.Add(ccaBndData)

        Return retSuccess
    End Function

    ''' <summary>値の先頭にあるシングルクォートを、値中に1つだけの場合に除去する</summary>
    ''' <param name="argStr">対象の文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function delFastSingleQuotes(ByVal argStr As String) As String
        ' The apostrophe is removed only when it is the first character and the only one in the
        ' string. "'0123" becomes "0123", while "'O'Neil" and "12'3" stay unchanged, and an empty
        ' string is returned as it is.
        Dim strRet As String

        strRet = argStr

        If argStr <> "" Then
            If argStr.IndexOf("'") = 0 Then
                If strCount(argStr, "'") = 1 Then
                    strRet = Replace(argStr, "'", "")
                End If
            End If
        End If

        Return strRet
    End Function

    ''' <summary>与えられた値から指定された文字を検索し数値を返す</summary>
    ''' <param name="argStr">対象の文字列</param>
    ''' <param name="argKey">文字列に含まれる文字を数える対象の文字</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function strCount(ByVal argStr As String, ByVal argKey As String) As Decimal
        Dim strRet As Decimal = 0

        If argStr <> "" AndAlso argKey <> "" Then
            ' The count is the length lost when every argKey is removed: "a'b'c" with "'" gives 5
            ' - 3 = 2. For a longer key the result counts removed characters, so "abab" with "ab"
            ' gives 4.
            strRet = Len(argStr) - Len(Replace(argStr, argKey, ""))
        End If

        Return strRet
    End Function

    ''' <summary>(masterdata)出典名称をコードにする。</summary>
    ''' <param name="argStr">出典名称</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvSyuttennGtoC(ByVal argStr As String) As String
        Dim strRet As String
        Dim cdUsrInfo As SyutenData

        strRet = ""
        ' An empty name is replaced by a fixed default source name before the lookup, so such a
        ' record can still get a syutenCd. The validation pass still rejects the empty syutenName
        ' with W/0083.
        If argStr = String.Empty Then
            argStr = "NITE"
        End If

        If argStr <> String.Empty Then
            ' Returns an empty string when GetSyutenInfo finds nothing for this language and name.
            cdUsrInfo = New LanguageData(ScreenParameter.DbAcc).GetSyutenInfo(ScreenParameter.LangCode, argStr)
            If cdUsrInfo Is Nothing = False Then
                strRet = cdUsrInfo.SyutenCd
            End If
        End If

        Return strRet
    End Function

    ''' <summary>KEY=GHS分類　VALUE=GHS分類コード</summary>
    ''' <param name="argStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvClassCdGtoC(ByVal argStr As String) As String
        ' Looks the display name up in _ghsClassList and returns its code, or an empty string when
        ' there is no match.
        Dim strRet As String
        Dim cdUsrInfo As CodeMst

        strRet = ""

        cdUsrInfo = GetKbnInfo(_ghsClassList, argStr)

        If cdUsrInfo Is Nothing = False Then
            strRet = cdUsrInfo.Code
        End If
        Return strRet
    End Function

    ''' <summary>(masterdata)GHS分類区分コードにする。</summary>
    ''' <param name="argStr">GHS分類区分</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvKbnCdGtoC(ByVal argStr As String) As String
        Dim strRet As String
        Dim cdUsrInfo As CodeMst

        strRet = ""

        ' Returns an empty string when the category name is not in _ghsKbnList, which callers
        ' treat as an unknown value.
        cdUsrInfo = GetKbnInfo(_ghsKbnList, argStr)
        If cdUsrInfo Is Nothing = False Then
            strRet = cdUsrInfo.Code
        End If

        Return strRet
    End Function

    ''' <summary>(masterdata)据置型式をコードにする。</summary>
    ''' <param name="argStr">据置型式</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvZoukiCdGtoC(ByVal argStr As String) As String
        Dim strRet As String
        Dim cdUsrInfo As CodeMst

        strRet = ""

        ' Same lookup against _ghsZoukiList, which is empty until tsvFileImportProc has loaded it.
        cdUsrInfo = GetKbnInfo(_ghsZoukiList, argStr)
        If cdUsrInfo Is Nothing = False Then
            strRet = cdUsrInfo.Code
        End If

        Return strRet
    End Function

    ''' <summary>(masterdata)経路をコードにする。</summary>
    ''' <param name="argStr">経路</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvKeiroCdGtoC(ByVal argStr As String) As String
        Dim strRet As String
        Dim cdUsrInfo As CodeMst

        strRet = ""

        ' Same lookup against _ghsKeiroList, which is empty until tsvFileImportProc has loaded it.
        cdUsrInfo = GetKbnInfo(_ghsKeiroList, argStr)
        If cdUsrInfo Is Nothing = False Then
            strRet = cdUsrInfo.Code
        End If

        Return strRet
    End Function

    ''' <summary>分類コード214を1、215を2に変換する</summary>
    ''' <param name="argStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvBakuroTypeCtoV(ByVal argStr As String) As String
        Dim strRet As String

        strRet = ""

        If argStr <> String.Empty Then
            ' Maps class codes "214" and "215" to "1" and "2", and any other input to an empty
            ' string. The integers become strings on assignment.
            If argStr = "214" Then
                strRet = 1
            End If
            If argStr = "215" Then
                strRet = 2
            End If
        End If

        Return strRet
    End Function

    ''' <summary>(masterdata)急速分解性をコードにする。</summary>
    ''' <param name="argStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvBunkaiTypeGtoC(ByVal argStr As String) As String
        Dim strRet As String

        strRet = ""

        If argStr <> String.Empty Then
            Dim langDao As New LanguageData(ScreenParameter.DbAcc)
            Dim cdUsrInfo As New CodeMst
            ' The display value is looked up under code type "22" for the current language, and an
            ' empty string means no match.
            cdUsrInfo = langDao.GetKbnValue(ScreenParameter.LangCode, "22", argStr)
            If cdUsrInfo Is Nothing = False Then
                strRet = cdUsrInfo.Code
            End If
        End If

        Return strRet
    End Function

    ''' <summary>(masterdata)酸・塩基をコードにする。</summary>
    ''' <param name="argStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvSanEnkiGtoC(ByVal argStr As String) As String
        Dim strRet As String

        strRet = ""

        If argStr <> String.Empty Then
            Dim langDao As New LanguageData(ScreenParameter.DbAcc)
            Dim cdUsrInfo As New CodeMst

            ' Same pattern under code type "24".
            cdUsrInfo = langDao.GetKbnValue(ScreenParameter.LangCode, "24", argStr)

            If cdUsrInfo Is Nothing = False Then
                strRet = cdUsrInfo.Code
            End If
        End If

        Return strRet
    End Function

    ''' <summary>(masterdata)選択肢の値をコードにする。</summary>
    ''' <param name="argStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvDdlGtoC(ByVal argStr As String) As String
        Dim strRet As String

        strRet = ""

        If argStr <> String.Empty Then
            Dim langDao As New LanguageData(ScreenParameter.DbAcc)
            Dim cdUsrInfo As New CodeMst

            ' Same pattern under code type "21", shared by four different choice fields.
            cdUsrInfo = langDao.GetKbnValue(ScreenParameter.LangCode, "21", argStr)

            If cdUsrInfo Is Nothing = False Then
                strRet = cdUsrInfo.Code
            End If
        End If

        Return strRet
    End Function

    ''' <summary>TSVファイルのGHS分類キーを分類コードに変換する</summary>
    ''' <param name="argStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function cnvTsvGhsTtoC(ByVal argStr As String) As String
        ' Maps a file key to a class code: D-n-1 gives 100 + n for n 1 to 17, H-n-1 gives 200 + n
        ' for n 1 to 16, and E-n-1 gives 300 + n for n 1 to 3. Any other key gives an empty
        ' string, and every test runs with no early exit.
        Dim strRet As String

        strRet = ""

        If argStr <> String.Empty Then
            If argStr = "D-1-1" Then
                strRet = "101"
            End If
            If argStr = "D-2-1" Then
                strRet = "102"
            End If
            If argStr = "D-3-1" Then
                strRet = "103"
            End If
            If argStr = "D-4-1" Then
                strRet = "104"
            End If
            If argStr = "D-5-1" Then
                strRet = "105"
            End If
            If argStr = "D-6-1" Then
                strRet = "106"
            End If
            If argStr = "D-7-1" Then
                strRet = "107"
            End If
            If argStr = "D-8-1" Then
                strRet = "108"
            End If
            If argStr = "D-9-1" Then
                strRet = "109"
            End If
            If argStr = "D-10-1" Then
                strRet = "110"
            End If
            If argStr = "D-11-1" Then
                strRet = "111"
            End If
            If argStr = "D-12-1" Then
                strRet = "112"
            End If
            If argStr = "D-13-1" Then
                strRet = "113"
            End If
            If argStr = "D-14-1" Then
                strRet = "114"
            End If
            If argStr = "D-15-1" Then
                strRet = "115"
            End If
            If argStr = "D-16-1" Then
                strRet = "116"
            End If
            If argStr = "D-17-1" Then
                strRet = "117"
            End If
            If argStr = "H-1-1" Then
                strRet = "201"
            End If
            If argStr = "H-2-1" Then
                strRet = "202"
            End If
            If argStr = "H-3-1" Then
                strRet = "203"
            End If
            If argStr = "H-4-1" Then
                strRet = "204"
            End If
            If argStr = "H-5-1" Then
                strRet = "205"
            End If
            If argStr = "H-6-1" Then
                strRet = "206"
            End If
            If argStr = "H-7-1" Then
                strRet = "207"
            End If
            If argStr = "H-8-1" Then
                strRet = "208"
            End If
            If argStr = "H-9-1" Then
                strRet = "209"
            End If
            If argStr = "H-10-1" Then
                strRet = "210"
            End If
            If argStr = "H-11-1" Then
                strRet = "211"
            End If
            If argStr = "H-12-1" Then
                strRet = "212"
            End If
            If argStr = "H-13-1" Then
                strRet = "213"
            End If
            ' H-14 and H-15 match by prefix, so any last part maps: "H-14-1" and "H-14-3" both
            ' give "214", which is how per-route rows reach cnvBakuroTypeCtoV. A key shorter than
            ' five characters makes Substring throw.
            If argStr.Substring(0, 5) = "H-14-" Then
                strRet = "214"
            End If
            If argStr.Substring(0, 5) = "H-15-" Then
                strRet = "215"
            End If
            If argStr = "H-16-1" Then
                strRet = "216"
            End If
            If argStr = "E-1-1" Then
                strRet = "301"
            End If
            If argStr = "E-2-1" Then
                strRet = "302"
            End If
            If argStr = "E-3-1" Then
                strRet = "303"
            End If
        End If

        Return strRet
    End Function


    '''<summary>タブ区切りファイルを1行ずつ読み込み、先頭に行番号を付けて返す</summary>
    '''<param name="filePath">読み込むファイル</param>
    '''<returns>Enumerable List(Of String)</returns>
    Private Iterator Function GetIterator(ByVal filePath As String) As IEnumerable(Of List(Of String))
        ' The file is opened read-only with FileShare.Read, so other programs can read it during
        ' the import but cannot write to it.
        Using st As System.IO.Stream = New System.IO.FileStream(filePath, _
         FileMode.Open, FileAccess.Read, FileShare.Read)

            ' Fields are decoded with code page 932 unless a byte order mark says otherwise,
            ' because detectEncoding is True. Fields are split on tabs only, quotes are ordinary
            ' characters, and surrounding spaces are trimmed.
            Using reader As TextFieldParser = New TextFieldParser(st, System.Text.Encoding.GetEncoding(932), True, False)
                reader.TextFieldType = FieldType.Delimited
                reader.Delimiters = New String() {ControlChars.Tab}
                reader.HasFieldsEnclosedInQuotes = False
                reader.TrimWhiteSpace = True

                While Not reader.EndOfData
                    ' LineNumber is read before ReadFields, so it is the number of the line about
                    ' to be parsed, which makes the first line "1".
                    Dim lno As Integer = CInt(reader.LineNumber)
                    Dim lst As List(Of String) = reader.ReadFields.ToList()
                    ' The line number is inserted as field 0, converted from Integer to String,
                    ' which shifts every file field one place right. That is why callers read the
                    ' first file field at index 1.
                    lst.Insert(0, lno)

                    ' Yield makes the reading lazy: one row is parsed per step of the caller's
                    ' loop, and the Using blocks close the file when that loop ends or leaves
                    ' early.
                    Yield lst
                End While
            End Using
        End Using
    End Function
#End Region
End Class
