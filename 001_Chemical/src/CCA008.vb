' Lets the user pick a destination file and export chemical data to it as TSV, then return to the
' CCA001 screen. The browse button fills txtExport from a save dialog, and the export button
' checks that path before calling ChemicalModule.outptChemiDataToTsv. Each event handler opens its
' own connection in the shared ScreenParameter.DbAcc and closes it in a Finally block. Each
' handler pairs SetEventStart with SetEventEnd on every exit path. reflectionGmn loads the screen
' texts from the database once per form, so ScreenParameter.DbAcc must already be connected when
' it is called.
Imports System.IO
Imports System.Windows.Forms
Imports Common
Imports Controller
Imports InfoInterface

''' <summary>
''' GHS分類ツール出力画面
''' </summary>
Public Class CCA008

    Inherits Controller.Task               '継承元フォーム
#Region "定数定義"
    'フォームID
    Private Const FORM As String = "0"
    'ヘルプID
    Private Const HELP As String = "0"
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        Call LogOutPut.ProcStartWrtLog()
        InitializeComponent()
        '画面コードの設定
        MyBase.GmnCode = "CCA008"
        Call LogOutPut.ProcEndWrtLog()
    End Sub
#Region "イベントの定義"
    ''' <summary>
    ''' ヘルプメニュー押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        ' When MyBase.HoaldEvent is set, the handler returns before SetEventStart, so no start/end
        ' pair is opened.
        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Call LogOutPut.ProcStartWrtLog()
        Dim strPRJT As String
        Try
            '言語コード1は日本語,それ以外は英語
            If ScreenParameter.LangCode = "1" Then
                strPRJT = IoPathManager.GidPathJp
            Else
                strPRJT = IoPathManager.GidPathEng
            End If
            ' Process.Start opens the path with whatever program the system associates with it.
            System.Diagnostics.Process.Start(strPRJT)
        Catch ex As Exception
            ' SetEventEnd runs before rethrowing so the event state is released even on failure;
            ' ProcEndWrtLog is skipped on that path.
            Call SetEventEnd()
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' 参照ボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub btnSansyou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSansyou.Click
        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Call LogOutPut.ProcStartWrtLog()
        'DBアクセス
        ScreenParameter.DbAcc = New DbAccess
        '言語取得クラスのインスタンス生成
        Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)
        'コントロール操作クラス生成
        Dim GmnCont As New Controller.GmnControlManager
        Dim knmData As GmnNameMst
        '例外処理
        Try
            ''DB接続
            ScreenParameter.DbAcc.SqlConnect()

            '保存するファイル選択
            Dim sfd As New SaveFileDialog

            '初期ファイル名前
            sfd.FileName = CommonVar.GetSystemConfigValue("BST_EXPORT_FILE") + "_" + DateTime.Now.ToString("yyyyMMddHHmm")

            '出力ファイルデフォルトフォルダ
            sfd.InitialDirectory = CommonVar.GetSystemConfigValue("FILE_EXP_PATH")
            '[ファイルの種類]に表示される選択肢を指定
            knmData = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, "SaveFileDialogFilter", FORM)
            ' If no filter text is found for the current language, an empty filter is used instead
            ' of failing.
            If Not knmData Is Nothing Then
                sfd.Filter = knmData.KmkName
            Else
                sfd.Filter = ""
            End If

            '初期選択インデックスを指定する
            sfd.FilterIndex = 1
            knmData = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, "SaveFileDialogTitle", FORM)
            If Not knmData Is Nothing Then
                sfd.Title = knmData.KmkName
            Else
                sfd.Title = ""
            End If
            '復元するディレクトリ指定する
            sfd.RestoreDirectory = True
            '既存のファイル名を指定したとき警告を表示しない
            sfd.OverwritePrompt = False
            '存在しないパスが指定されたとき警告を表示する
            sfd.CheckPathExists = True
            'ダイアログを表示する
            If sfd.ShowDialog() = DialogResult.OK Then

                Try

                    ' Only the chosen path is stored; nothing is written until the export button
                    ' is pressed.
                    Me.txtExport.Text = sfd.FileName

                Catch Pe As PathTooLongException

                    '処理が失敗
                    MessageDialogControl.ShowWarning(New MessageManager(ScreenParameter.DbAcc).GetMessage("W", "0056", ScreenParameter.LangCode))

                Catch ex As Exception

                    Throw

                End Try

            End If
            Call SetActiveControl()

        Catch ex As Exception
            Throw
        Finally
            ' The connection is closed and DbAcc cleared only when a connection object exists;
            ' otherwise DbAcc keeps its reference.
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' エクスポトボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click

        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Dim dirDialog As FolderBrowserDialog = New FolderBrowserDialog
        Dim prgdlg As ProgressDialogControl = Nothing
        Dim MayClsFilCd As String = String.Empty
        Dim strErrMsg As String = String.Empty
        Dim strMsg As String
        Call LogOutPut.ProcStartWrtLog()
        'DBアクセス
        ScreenParameter.DbAcc = New DbAccess
        Dim messageMng As MessageManager = New MessageManager(ScreenParameter.DbAcc)

        '例外処理
        Try
            ''DB接続
            ScreenParameter.DbAcc.SqlConnect()

            Try
                ' CheckFilePath returns False on an invalid path and puts the warning code to show
                ' in MayClsFilCd through its ByRef argument.
                If Not ChemicalModule.CheckFilePath(txtExport.Text, MayClsFilCd) Then

                    strErrMsg = messageMng.GetMessage("W", MayClsFilCd, ScreenParameter.LangCode)

                    Call MessageDialogControl.ShowWarning(strErrMsg)

                    ' Each early exit calls ProcEndWrtLog and SetEventEnd itself, because the
                    ' closing calls at the end of the method are skipped. The inner and outer
                    ' Finally blocks still run, so the form is re-enabled and the connection is
                    ' closed.
                    Call LogOutPut.ProcEndWrtLog()
                    Call SetEventEnd()

                    Exit Sub
                End If

                ' An existing folder is rejected with W0217 so the export never targets a
                ' directory.
                If Directory.Exists(txtExport.Text) Then

                    'フォルダではなくファイルを指定してもださい
                    strErrMsg = messageMng.GetMessage("W", "0217", ScreenParameter.LangCode)
                    Call MessageDialogControl.ShowWarning(strErrMsg)

                    Call LogOutPut.ProcEndWrtLog()
                    Call SetEventEnd()

                    Exit Sub

                End If

                ' A relative entry is resolved against the current directory and written back, so
                ' the overwrite check, the in-use check and the export all use the same absolute
                ' path.
                Dim CongYuu As String = System.IO.Path.GetFullPath(txtExport.Text)
                txtExport.Text = CongYuu
                If File.Exists(txtExport.Text) Then

                    '上書き確認メッセージ
                    strErrMsg = messageMng.GetMessage("I", "0005", ScreenParameter.LangCode)
                    ' Answering No to the overwrite question cancels without touching the existing
                    ' file.
                    If MessageDialogControl.ShowYesNoInformation(strErrMsg) = Windows.Forms.DialogResult.No Then

                        Call LogOutPut.ProcEndWrtLog()
                        Call SetEventEnd()

                        Exit Sub

                    End If
                End If

                MayClsFilCd = ""
                ' CheckFileUsing returns an empty string when the file can be used, or a warning
                ' code otherwise.
                MayClsFilCd = ChemicalModule.CheckFileUsing(txtExport.Text)

                If MayClsFilCd <> String.Empty Then
                    strErrMsg = messageMng.GetMessage("W", MayClsFilCd, ScreenParameter.LangCode)
                    Call MessageDialogControl.ShowWarning(strErrMsg)

                    Call LogOutPut.ProcEndWrtLog()
                    Call SetEventEnd()

                    Exit Sub
                End If

                '出力確認
                strMsg = messageMng.GetMessage("I", "0006", ScreenParameter.LangCode)
                strErrMsg = messageMng.GetMessage("I", "0008", ScreenParameter.LangCode)
                ' The progress dialog is shown and the form disabled before the export, so the
                ' user cannot start a second export while this one runs. Refresh repaints the
                ' disabled form first.
                prgdlg = New ProgressDialogControl
                prgdlg.Show(strMsg, strErrMsg)
                Me.Enabled = False
                Me.Refresh()

                ChemicalModule.outptChemiDataToTsv(txtExport.Text)

            Catch ex As Exception

                ' Export errors are rethrown to the outer Catch, which logs them, rolls back and
                ' shows W0058. The error is not passed on to the caller.
                Throw

            Finally

                ' prgdlg is still Nothing on the early exits, so Close is called only after the
                ' dialog was actually shown.
                If prgdlg IsNot Nothing Then
                    prgdlg.Close()
                End If
                Me.Enabled = True
                Me.Activate()

            End Try

            '処理が成功しました
            strErrMsg = messageMng.GetMessage("I", "0025", ScreenParameter.LangCode)
            Call MessageDialogControl.ShowOkInformation(strErrMsg)
            ' On success this form is hidden rather than closed, and CCA001 is redrawn and shown
            ' again.
            Me.Hide()

            CCA001.CloseGmn()
            CCA001.reflectionControl()
            CCA001.Show()

        Catch ex As Exception
            Call LogOutPut.WrtLog(ex.Message + ControlChars.CrLf + ex.StackTrace, 1)
            ScreenParameter.DbAcc.Rollback()
            ' The MessageManager is created again on the rolled-back DbAcc before it reads the
            ' W0058 text.
            messageMng = New MessageManager(ScreenParameter.DbAcc)
            strErrMsg = messageMng.GetMessage("W", "0058", ScreenParameter.LangCode)
            Call MessageDialogControl.ShowWarning(strErrMsg)
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' 化学物質一覧情報画面に戻るボタン押下
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub btnChemicalList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChemicalList.Click
        If MyBase.HoaldEvent Then
            Exit Sub
        End If
        Call SetEventStart()
        Call LogOutPut.ProcStartWrtLog()
        Try
            '画面遷移時に自動クローズ
            MyBase.AutoFormClose = True
            MyBase.Close()

            CCA001.reflectionControl()
            CCA001.Show()
            '画面遷移時に自動クローズ
            MyBase.AutoFormClose = False
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
        Call SetEventEnd()
    End Sub
    ''' <summary>
    ''' Windowsﾌｫｰﾑクローズイベント
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントオブジェクト</param>
    Private Sub CCA008_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close while no event is in progress and the application is not already exiting ends
        ' the whole application. A close while an event is in progress, not started by an
        ' automatic close, is cancelled. Every other case closes normally.
        If MyBase.HoaldEvent = False And MyBase.IsApplicationExit = False Then

            Call SetEventStart()
            Call LogOutPut.ProcStartWrtLog()

            '例外処理
            Try

                '終了処理
                Call ApplicationExit()

            Catch ex As Exception
                Throw
            End Try

            Call LogOutPut.ProcEndWrtLog()
            Call SetEventEnd()

        ElseIf MyBase.HoaldEvent = True And MyBase.AutoFormClose = False And MyBase.IsApplicationExit = False Then
            'Windowsﾌｫｰﾑ自動クローズイベント発生時以外 
            '画面クローズ抑止
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "関数"

    ''' <summary>
    ''' 画面の内容をセット
    ''' </summary>
    ''' <remarks>
    ''' 言語、データ、モードをセットする
    ''' </remarks>
    Friend Sub reflectionGmn()

        Call LogOutPut.ProcStartWrtLog()
        '例外処理
        Try
            '言語をセット
            Call reflectionGmnLanguage()
            ' データ部プロパティの初期処理
            Call reflectionGmnData()
            ' モード情報をセットする
            Call reflectionGmnMode()

            Call SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面の更新
    ''' </summary>
    ''' <remarks>
    '''テキストボックスにカーソルの設定
    ''' </remarks>
    Friend Sub reflectionControl()
        Call LogOutPut.ProcStartWrtLog()
        '例外処理
        Try
            ' Only the focus is reset here; texts and data are not reloaded, unlike reflectionGmn.
            Call SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()
    End Sub


#Region "言語をセット"
    ''' <summary>
    ''' 言語をセット
    ''' </summary>
    Private Sub reflectionGmnLanguage()
        Call LogOutPut.ProcStartWrtLog()

        ' メッセージのセット
        If Not MyBase.IsLangSet Then

            'フォームの名称をセット
            Call SetFormName()

            'ToolStripMenuの表示
            Call SetToolStripMenu()

            Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)

            ' 画面項目情報を取得する
            MyBase.KoumokuTable = langDat.GetKoumokuData(ScreenParameter.LangCode, MyBase.GmnCode)

            'GmnControlManagerModuleクラス
            'GmnControlManagerModuleクラスのloadを実施する
            Call doLoad()

            MyBase.IsLangSet = True

        End If

        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面データのセット
    ''' </summary>
    Private Sub reflectionGmnData()

        ' Contains only the log calls, so this step currently leaves the screen unchanged.
        Call LogOutPut.ProcStartWrtLog()

        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' モード情報のセット
    ''' </summary>
    Private Sub reflectionGmnMode()

        ' Contains only the log calls, like reflectionGmnData.
        Call LogOutPut.ProcStartWrtLog()


        Call LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

    ''' <summary>
    ''' 画面にフォーカスを設定
    ''' </summary>
    Private Sub SetActiveControl()

        Call LogOutPut.ProcStartWrtLog()

        'エクポート先テキストボックスにフォーカスを設定
        MyBase.ActiveControl = Me.txtExport

        ' A start of 0 with length 0 puts the caret at the beginning of the path and selects no
        ' text.
        Me.txtExport.SelectionStart = 0

        Me.txtExport.SelectionLength = 0

        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' フォームの名称をセット
    ''' </summary>
    Private Sub SetFormName()

        Call LogOutPut.ProcStartWrtLog()
        Try

            Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            'コントロール操作クラス
            Dim GmnCont As New Controller.GmnControlManager

            'フォームの表示用の固定文字列の取得
            Dim knmData As GmnNameMst = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, MyBase.Name, FORM)

            'フォームの表示用の固定文字列を設定
            GmnCont.SetFormText(knmData, Me)

        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' ToolStripMenuの表示をセット
    ''' </summary>
    Private Sub SetToolStripMenu()

        Call LogOutPut.ProcStartWrtLog()
        Try

            Dim langDat As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            'コントロール操作クラス
            Dim GmnCont As New Controller.GmnControlManager

            'ToolStripMenuの表示用の取得
            Dim knmData As GmnNameMst
            ' The help menu text is looked up by the menu item's Name, the same way SetFormName
            ' uses the form name.
            knmData = langDat.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, tsmiHelp.Name, FORM)

            'ヘルプメニューの表示用の固定文字列を設定
            GmnCont.SetToolStripMenuItemText(knmData, tsmiHelp)

        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()

    End Sub
#End Region

End Class
