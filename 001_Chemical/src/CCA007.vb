' Shows the result of a chemical import: a grid bound to ImportBstDetail, the counts of normal and
' failed records, and an error button that saves ImportChkErrList to a text file the user picks. A
' caller fills the four Friend properties and then calls reflectionGmn. That call sets the
' language texts and runs doLoad once per instance, binds the grid, enables the error button when
' the error list has entries, and moves focus. Each handler runs only while HoaldEvent is False
' and is bracketed by SetEventStart/SetEventEnd and start/end log calls. The close button hides
' this form and shows CCA001 again, while closing the window itself ends the application.
Imports System.IO
Imports InfoInterface
Imports Controller
Imports Common

Public Class CCA007

#Region "定数定義"

    ''' <summary>
    ''' 分類コード(画面ID)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FORM As String = "0"

    ''' <summary>
    ''' 分類コード(ヘルプファイルパス)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const HELP As String = "0"

    ''' <summary>
    ''' 名称マスタ・サブコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const CONST_GMN_NAME_MST_SUBCD As String = "0"

    ''' <summary>
    ''' デフォルトファイル名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const CONST_DEFAULT_FILE_NAME As String = "ImportErrorFile.tsv"

    ''' <summary>
    ''' 保存ダイアログ タイトル
    ''' </summary>
    ''' <remarks></remarks>
    Private Const CONST_SAVEFILE_DIALOG_TITLE As String = "SaveFileDialogTitle"

    ''' <summary>
    ''' 保存ダイアログ フィルター
    ''' </summary>
    ''' <remarks></remarks>
    Private Const CONST_SAVEFILE_DIALOG_FILTER As String = "SaveFileDialogFilter"

#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' 表示中の使用データリスト
    ''' </summary>
    ''' <value>画面で表示中のデータリスト</value>
    ''' <returns>画面で表示中のデータリスト</returns>
    ''' <remarks></remarks>
    Friend Property ImportBstDetail() As List(Of Cca007BindData)

    ''' <summary>
    ''' 表示中のエラーメッセージテキスト
    ''' </summary>
    ''' <value>画面でエラーメッセージリスト</value>
    ''' <returns>画面でエラーメッセージリスト</returns>
    ''' <remarks></remarks>
    Friend Property ImportChkErrList() As List(Of String)

    ''' <summary>
    ''' 取込正常件数
    ''' </summary>
    ''' <value>取込正常件数</value>
    ''' <returns>取込正常件数</returns>
    ''' <remarks></remarks>
    Friend Property ImportOkCount() As String

    ''' <summary>
    ''' 取込異常件数
    ''' </summary>
    ''' <value>取込異常件数</value>
    ''' <returns>取込異常件数</returns>
    ''' <remarks></remarks>
    Friend Property ImportNgCount() As String

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' GmnCode is set to "CCA007" here, before any lookup, because every GetKbnData and
        ' GetKoumokuData call in this form passes Me.GmnCode as the screen key.
        Call LogOutPut.ProcStartWrtLog()

        '初期化メソッド
        Me.InitializeComponent()

        '自画面ID設定
        Me.GmnCode = "CCA007"

        Call LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region "フォームの操作イベント"
    ''' <summary>
    ''' フォームクロースイベント処理
    ''' </summary>
    ''' <param name="sender">発生したイベントを送信したオブジェクト</param>
    ''' <param name="e">フォームを閉じる処理の実行の取り消し可否設定値</param>
    ''' <remarks></remarks>
    Private Sub CCA007_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'フォームが閉じようとしている時に追加処理が存在する場合に記載してください
        If (Me.HoaldEvent = True Or Me.IsApplicationExit = True) Then
            ' The close is cancelled only if an event is in progress and the close is neither
            ' automatic nor an application exit. For example, HoaldEvent True, AutoFormClose False
            ' and IsApplicationExit False gives Cancel = True. If IsApplicationExit is True, the
            ' close goes ahead with no further work.
            If (Me.HoaldEvent = True And Me.AutoFormClose = False And Me.IsApplicationExit = False) Then
                e.Cancel = True
            End If
        Else
            ' Reached when the user closes the window while no event is in progress, so the whole
            ' application is shut down instead of returning to another screen.
            Call Me.SetEventStart()
            Call LogOutPut.ProcStartWrtLog()
            Try
                Call Me.ApplicationExit()

            Catch ex As Exception
                Throw
            End Try
            Call LogOutPut.ProcEndWrtLog()
            Call Me.SetEventEnd()
        End If

    End Sub
#End Region

#Region "ツールストリップメニュー"
    ''' <summary>
    ''' ヘルプボタンクリック処理
    ''' </summary>
    ''' <param name="sender">発生したイベントを送信したオブジェクト</param>
    ''' <param name="e">イベントデータを格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        '自画面のHoaldイベントがFalseの場合
        If Me.HoaldEvent = False Then
            ' Language code "1" selects the Japanese help path, and any other code selects the
            ' English one.
            Call Me.SetEventStart()
            Call LogOutPut.ProcStartWrtLog()
            Try
                Dim helpFilePath As String

                '開かれたフォームの言語区分を確認し、言語区分1(日)の時
                If "1" = ScreenParameter.LangCode Then
                    'ヘルプファイル(日本語)のパスを取得する
                    helpFilePath = IoPathManager.GidPathJp
                Else
                    'ヘルプファイル(英語)のパスを取得する
                    helpFilePath = IoPathManager.GidPathEng
                End If
                ' The help path is handed to Process.Start, which opens it as a document rather
                ' than reading it in this form.
                Process.Start(helpFilePath)

            Catch ex As Exception
                Throw
            End Try
            Call LogOutPut.ProcEndWrtLog()
            Call Me.SetEventEnd()
        End If

    End Sub

#End Region

#Region "ボタンの操作イベント"
    ''' <summary>
    ''' エラーボタン押下処理
    ''' </summary>
    ''' <param name="sender">発生したイベントを送信したオブジェクト</param>
    ''' <param name="e">イベントデータを格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnError.Click
        ' A fresh DbAccess is placed in ScreenParameter for this click, because the dialog filter,
        ' the dialog title and any write warning are all read through it.
        If (Me.HoaldEvent = False) Then
            Call Me.SetEventStart()

            'DB接続
            ScreenParameter.DbAcc = New DbAccess
            Dim lngManager As New LanguageData(ScreenParameter.DbAcc)

            Dim ControlManager As New GmnControlManager
            Call LogOutPut.ProcStartWrtLog()
            Try

                ' The connection is opened inside the Try, so the Finally below can close it
                ' whether the dialog or the file write succeeds or fails.
                ScreenParameter.DbAcc.SqlConnect()

                'ファイルを保存するダイアログボックスのインスタンスを作成
                Dim sfdSaveFileDlg As New SaveFileDialog()

                'デフォルトのファイル名を指定する
                sfdSaveFileDlg.FileName = CONST_DEFAULT_FILE_NAME

                'デフォルトのフォルダを指定する
                sfdSaveFileDlg.InitialDirectory = ""

                'フィルタを設定する
                Dim filterInfo As GmnNameMst = lngManager.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, CONST_SAVEFILE_DIALOG_FILTER, CONST_GMN_NAME_MST_SUBCD)
                ' If there is no name master row for the filter, the filter is left empty instead
                ' of raising an error.
                If filterInfo IsNot Nothing Then
                    sfdSaveFileDlg.Filter = filterInfo.KmkName
                Else
                    sfdSaveFileDlg.Filter = ""
                End If

                'デフォルトでは１番目のフィルタを選択する
                sfdSaveFileDlg.FilterIndex = 1

                'タイトルを設定する
                Dim titleInfo As GmnNameMst = lngManager.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, CONST_SAVEFILE_DIALOG_TITLE, CONST_GMN_NAME_MST_SUBCD)
                ' As with the filter, a missing title row gives an empty title, and the dialog
                ' then shows its default caption.
                If titleInfo IsNot Nothing Then
                    sfdSaveFileDlg.Title = titleInfo.KmkName
                Else
                    sfdSaveFileDlg.Title = ""
                End If

                'ダイアログを閉じる前に現在のディレクトリを復元するかどうかを設定する
                sfdSaveFileDlg.RestoreDirectory = True

                '既に存在するファイル名が指定された場合に
                '上書き確認メッセージを表示するかどうかを指定する
                sfdSaveFileDlg.OverwritePrompt = True

                '存在しないパスが指定された場合に警告を表示するかどうかを指定する
                sfdSaveFileDlg.CheckPathExists = True

                'ダイアログを表示して、[保存]ボタンをクリックしたときは、選択したファイルに出力する
                If sfdSaveFileDlg.ShowDialog() = DialogResult.OK Then
                    ' The file is written only when the user confirms with Save; Cancel writes
                    ' nothing. The list written is the field behind ImportChkErrList.
                    Call outptListDataToTxt(_importChkErrList, sfdSaveFileDlg.FileName)
                End If

            Catch ex As Exception
                Throw
            Finally
                'DB切断
                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ' The shared DbAccess is closed and cleared only when it holds a connection,
                    ' so the next screen does not inherit this one.
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing
                End If
            End Try

            Call LogOutPut.ProcEndWrtLog()
            Call Me.SetEventEnd()

        End If
    End Sub

    ''' <summary>
    ''' 閉じるボタンクリック処理
    ''' </summary>
    ''' <param name="sender">発生したイベントを送信したオブジェクト</param>
    ''' <param name="e">イベントデータを格納しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing through this button returns to CCA001 instead of exiting the application.
        If (Me.HoaldEvent = False) Then
            Call Me.SetEventStart()

            Call LogOutPut.ProcStartWrtLog()

            Try
                ' Hide does not raise FormClosing, so the application-exit path in
                ' CCA007_FormClosing is not taken. CCA001 is then refreshed, its focus is reset,
                ' and it is shown.
                Me.Hide()
                My.Forms.CCA001.CloseGmn()
                My.Forms.CCA001.reflectionControl()
                My.Forms.CCA001.Show()
            Catch ex As Exception
                Throw
            End Try
            Call LogOutPut.ProcEndWrtLog()
            Call Me.SetEventEnd()
        End If

    End Sub

#End Region

#Region "フォームの参照先設定メソッド"
    ''' <summary>
    ''' 画面描写メソッド(状態遷移で使用)
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()
        ' The order matters. The language step fills KoumokuTable, runs doLoad and sets the
        ' counts; the data step then binds the grid; the mode step reads the error list; focus is
        ' set last.
        Call LogOutPut.ProcStartWrtLog()
        Try
            '言語事に変化する場所を設定する場合
            Call Me.reflectionGmnLanguage()

            '表示するデータが画面項目定義で定義されていない場合
            Call Me.reflectionGmnData()

            '画面モード
            Call Me.reflectionGmnMode()

            '初期処理
            Call Me.SetActiveControl()

        Catch ex As Exception
            Throw
        End Try

        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 画面描写メソッド(状態遷移で使用)
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        ' Only resets the focus. Labels, grid binding and the error button state stay as they are.
        Call LogOutPut.ProcStartWrtLog()
        Try
            'ActiveControl初期設定
            Call Me.SetActiveControl()

        Catch ex As Exception
            Throw
        End Try

        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 画面描写メソッド(言語は事)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()

        Call LogOutPut.ProcStartWrtLog()

        ' IsLangSet makes the headers and the doLoad call run once per instance. Later
        ' calls to reflectionGmn skip this block.
        If Me.IsLangSet = False Then
            '画面名称設定処理
            Call Me.SetFormName()

            'ToolStripMenu設定処理
            Call Me.SetToolStripMenu()

            ' Column設定処理
            Call Me.SetColumn()

            ' KoumokuTable is filled from the language data for this screen and the current
            ' language before doLoad runs.
            Dim languageData As New LanguageData(ScreenParameter.DbAcc)

            '表示毎に変わる項目の設定
            KoumokuTable = languageData.GetKoumokuData(ScreenParameter.LangCode, Me.GmnCode)

            '検索処理
            Call doLoad()

            ' Set after doLoad, so if any step above throws, the next reflectionGmn call runs the
            ' whole block again.
            Me.IsLangSet = True
        End If

        '取込件数の設定
        Me.lblNorNum.Text = CStr(CDec(_importOkCount))
        ' Both counts are updated outside the once-only block, so new values show on every
        ' reflectionGmn call. They are stored as strings and pass through CDec and then CStr, so
        ' "0012" is shown as "12". Non-numeric text makes CDec throw InvalidCastException.
        Me.lblErrNum.Text = CStr(CDec(_importNgCount))

        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 画面描写メソッド(データは事)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()

        Call LogOutPut.ProcStartWrtLog()
        'データグリッドビューの各カラムにバインドする項目の設定
        Me.casNo.DataPropertyName = "CAS_NO"
        ' These DataPropertyName values must match the property names of the bound Cca007BindData
        ' items exactly; a mismatch leaves that column blank.
        Me.chemicalName.DataPropertyName = "BST_NAME"
        Me.syuten.DataPropertyName = "SYUTEN_NAME"
        Me.result.DataPropertyName = "CHK_RESULT"

        ' The list is read-only for the user: rows cannot be added or deleted and columns cannot
        ' be reordered.
        Me.dgvChemicalImportList.AllowUserToAddRows = False
        Me.dgvChemicalImportList.AllowUserToDeleteRows = False
        Me.dgvChemicalImportList.AllowUserToOrderColumns = False
        ' With AutoGenerateColumns False, only the four designed columns appear, instead of one
        ' column per property of the bound items.
        Me.dgvChemicalImportList.AutoGenerateColumns = False

        '使用データ情報をデータグリッドビュー（リスト）にバインディングする
        Dim bsImportBstDetail As New BindingSource(Me._importBstDetail, String.Empty)

        '検索結果をデータグリッドビューに反映させる
        Me.dgvChemicalImportList.DataSource = bsImportBstDetail
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 画面描写メソッド(モードは事)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()
        Call LogOutPut.ProcStartWrtLog()
        ' ImportChkErrList must not be Nothing here. An empty list disables the error button, and
        ' a non-empty list enables it.
        If _importChkErrList.Count < 1 Then
            btnError.Enabled = False
        Else
            btnError.Enabled = True
        End If
        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' ActiveControlを設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        Call LogOutPut.ProcStartWrtLog()
        ' Focus goes to the detail group box rather than to a button, both on first display and
        ' when returning to this screen.
        Me.ActiveControl = Me.gbxChemicalImportDetail
        Call LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面名称設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()

        ' The form caption comes from the name master row keyed by language code, GmnCode, the
        ' form's Name and the subcode constant.
        Call LogOutPut.ProcStartWrtLog()

        Try
            Dim languageData As New LanguageData(ScreenParameter.DbAcc)
            Dim ControlManager As New GmnControlManager
            Dim data As GmnNameMst = languageData.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.Name, CONST_GMN_NAME_MST_SUBCD)
            ControlManager.SetFormText(data, Me)
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' ToolStripMenu設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        ' Only the help menu item gets a language text; it is looked up by the item's Name as the
        ' key.
        Call LogOutPut.ProcStartWrtLog()
        Try
            Dim languageData As New LanguageData(ScreenParameter.DbAcc)
            Dim ControlManager As New GmnControlManager
            Dim data As GmnNameMst = languageData.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.tsmiHelp.Name, CONST_GMN_NAME_MST_SUBCD)
            ControlManager.SetToolStripMenuItemText(data, Me.tsmiHelp)
        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' Column設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()
        ' Each of the four column headers is looked up by its column's Name, so renaming a column
        ' in the designer needs a matching name master row.
        Call LogOutPut.ProcStartWrtLog()
        Try
            Dim languageData As New LanguageData(ScreenParameter.DbAcc)
            Dim ControlManager As New GmnControlManager
            Dim data As GmnNameMst

            'CAS番号
            data = languageData.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, casNo.Name, CONST_GMN_NAME_MST_SUBCD)
            ControlManager.SetColumnHeaderText(data, casNo)

            ' 化学物質名
            data = languageData.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, chemicalName.Name, CONST_GMN_NAME_MST_SUBCD)
            ControlManager.SetColumnHeaderText(data, chemicalName)

            '出典
            data = languageData.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, syuten.Name, CONST_GMN_NAME_MST_SUBCD)
            ControlManager.SetColumnHeaderText(data, syuten)

            '処理結果
            data = languageData.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, result.Name, CONST_GMN_NAME_MST_SUBCD)
            ControlManager.SetColumnHeaderText(data, result)

        Catch ex As Exception
            Throw
        End Try
        Call LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 取込失敗レコードリストデータをtxtファイルで出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub outptListDataToTxt(ByVal errList As List(Of String), ByVal tsvPath As String)
        ' Writes each error line followed by CR LF, encoded with code page 932. The file is
        ' overwritten if it exists and created if it does not.
        Dim enc As System.Text.Encoding
        Dim sw As StreamWriter = Nothing
        ' Created before the Try so that every catch branch can look up its warning text through
        ' the DbAccess that btnError_Click opened.
        Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)

        ' IOException, UnauthorizedAccessException and any other exception each show a different
        ' warning (0051, 0052, 0053). None is rethrown, so btnError_Click finishes normally after
        ' a failed write.
        Try
            '書き込むファイルが既に存在している場合は、上書きする
            '書き込むファイルが存在しない場合は、新規作成する
            enc = System.Text.Encoding.GetEncoding(932)
            sw = New StreamWriter(tsvPath, False, enc)

            ' An empty list produces an empty file. Each entry is written as it is, so line breaks
            ' inside an entry are not changed.
            For Each Str As String In errList
                'ファイルに書き込む
                sw.Write(Str)
                '改行する
                sw.Write(Chr(13) & Chr(10))
            Next

        Catch ioe As IOException
            '書き込み禁止エラー
            Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0051", ScreenParameter.LangCode))
        Catch uae As UnauthorizedAccessException
            '権限無しエラー
            Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0052", ScreenParameter.LangCode))
        Catch ex As Exception
            'その他エラー
            Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0053", ScreenParameter.LangCode))
        Finally
            ' If the StreamWriter constructor failed, sw is still Nothing. Otherwise Close flushes
            ' and releases the file even after a failed write.
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try

    End Sub
#End Region

#Region "ボタン押下処理"

#End Region

End Class
