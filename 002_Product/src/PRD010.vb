' Shows the result of a product import. The caller fills ImportProcDetail, ImportOkCount,
' ImportNgCount and ImportChkErrList, then calls reflectionGmn. reflectionGmn loads the captions
' and headers for the current language, binds the per-product rows to dgvUptakeDetails, shows the
' two counts and enables btnError only when error lines exist. btnError asks for a file name and
' writes the error lines to a TSV file; Cancel hides this form and shows PRD001 again; the help
' item opens a guide file chosen by language; closing the form while no handler runs goes through
' ApplicationExit. Every caption lookup goes through Common.LanguageData on the shared
' ScreenParameter.DbAcc, keyed by LangCode, screen code, a control or key name and a sub-code, and
' Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Public Class PRD010
#Region "定数"

    ''' <summary>「0」：Help</summary>
    Private Const HELP As String = "0"
    ''' <summary>「0」：Setting</summary>
    Private Const FORM As String = "0"

    '2015/12/30 出力ファイル名ダイアログタイトル制御 Start
    ''' <summary>「0」：名前を付けて保存</summary>
    Private Const CONST_GMN_NAME_MST_SUBCD As String = "0"

    ''' <summary>「ImportErrorFile.tsv」：デフォルトファイル名</summary>
    Private Const CONST_DEFAULT_FILE_NAME As String = "ImportErrorFile.tsv"
    ''' <summary>
    ''' These two key names are looked up in the name master with sub-code CONST_GMN_NAME_MST_SUBCD
    ''' to get the save dialog's title and filter text for the current LangCode.
    ''' </summary>
    Private Const CONST_SAVEFILE_DIALOG_TITLE As String = "SaveFileDialogTitle"
    Private Const CONST_SAVEFILE_DIALOG_FILTER As String = "SaveFileDialogFilter"
    '2015/12/30 出力ファイル名ダイアログタイトル制御 End
#End Region


#Region "属性"
    ''' <summary>一覧内容取込</summary>
    Private _importProcDetail As List(Of Prd010BindData)
    ''' <summary>一覧内容取込</summary>
    Friend Property ImportProcDetail() As List(Of Prd010BindData)
        Get
            Return Me._importProcDetail
        End Get
        Set(value As List(Of Prd010BindData))
            ' The list is read only when reflectionGmnData binds it, so a later assignment does
            ' not reach the grid until reflectionGmn runs again.
            Me._importProcDetail = value
        End Set
    End Property

    ''' <summary>検証NG内容</summary>
    Private _importChkErrList As List(Of String)

    ''' <summary>検証NG内容</summary>
    Friend Property ImportChkErrList() As List(Of String)
        Get
            Return Me._importChkErrList
        End Get
        Set(value As List(Of String))
            ' Each string becomes one CRLF-terminated line of the exported file, and the count of
            ' entries decides whether btnError is enabled.
            Me._importChkErrList = value
        End Set
    End Property

    ''' <summary>取込し成功の件数</summary>
    Private _importOkCount As String
    ''' <summary>取込し成功の件数</summary>
    Friend Property ImportOkCount() As String
        Get
            Return Me._importOkCount
        End Get
        Set(value As String)
            ' The count is held as text but passed through CDec when displayed, so it must parse
            ' as a number; for example "007" is shown as "7".
            Me._importOkCount = value
        End Set
    End Property


    ''' <summary>取込し失敗の件数</summary>
    Private _importNgCount As String

    ''' <summary>取込し失敗の件数</summary>
    Friend Property ImportNgCount() As String
        Get
            Return Me._importNgCount
        End Get
        Set(value As String)
            ' The same Decimal conversion as for ImportOkCount applies when this value is shown in
            ' lblErrNum.
            Me._importNgCount = value
        End Set
    End Property

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' 処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        ' この呼び出しは変更しないでください。
        InitializeComponent()

        ' GMNコード設定
        Me.GmnCode = "PRD010"

        ' 処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

#End Region

#Region "内部処理"

    '▼▼▼ 2015/04/06 語学対応 ▼▼▼
    ''' <summary>
    ''' 言語別設定反映処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()
        '処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        'フォームへの反映
        'フォーム名設定
        SetFormName()

        'toolstrip設定
        SetToolStripMenu()

        'Grid column
        SetColumn()

        ' Uses the connection object in ScreenParameter.DbAcc, which must be set by the caller;
        ' btnError_Click replaces that shared value and may set it to Nothing afterwards.
        Dim languageDate As Common.LanguageData
        languageDate = New Common.LanguageData(ScreenParameter.DbAcc)

        ' KoumokuTable is filled for the current LangCode and screen code before doLoad runs.
        KoumokuTable = languageDate.GetGmnName(ScreenParameter.LangCode, Me.GmnCode)
        'データ反映
        doLoad()
        '処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' アクティブコントロール設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        ' 処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        ''アクティブコントロールの設定
        Me.ActiveControl = Me.dgvUptakeDetails

        ' 処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' フォーム名設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        ' 処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim mstDate As Common.LanguageData
            Dim GmnData As InfoInterface.GmnNameMst

            ' Looks up the entry for the form's own Name with sub-code FORM and lets
            ' GmnControlManager apply it to the form's caption.
            mstDate = New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnctrl As New Controller.GmnControlManager()
            GmnData = mstDate.GetKbnData(ScreenParameter.LangCode, _
                                         Me.GmnCode, _
                                         Me.Name, _
                                         FORM)
            gmnctrl.SetFormText(GmnData, Me)

        Catch ex As Exception

            ' The exception is rethrown unchanged, so on failure the start log written above has
            ' no matching end log.
            Throw

        End Try

        ' 処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' メニューバー設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        ' 処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim mstDate As Common.LanguageData
            Dim GmnData As InfoInterface.GmnNameMst

            mstDate = New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnctrl As New Controller.GmnControlManager()
            ' The same lookup as SetFormName, but keyed by the help item's Name with sub-code
            ' HELP; HELP and FORM currently hold the same value.
            GmnData = mstDate.GetKbnData(ScreenParameter.LangCode, _
                                         Me.GmnCode, _
                                         Me.tsmiHelp.Name, _
                                         HELP)
            gmnctrl.SetToolStripMenuItemText(GmnData, Me.tsmiHelp)

        Catch ex As Exception

            Throw

        End Try

        ' 処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' Grid項目名設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()
        ' 処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim mstDate As Common.LanguageData
            Dim GmnData As InfoInterface.GmnNameMst
            mstDate = New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnctrl As New Controller.GmnControlManager()

            ' Each of the four grid columns is looked up by its own Name, so renaming a column in
            ' the designer changes the key passed to GetKbnData.
            GmnData = mstDate.GetKbnData(ScreenParameter.LangCode, _
                                         Me.GmnCode, _
                                         Me.productNum.Name, _
                                         FORM)
            gmnctrl.SetColumnHeaderText(GmnData, Me.productNum)

            GmnData = mstDate.GetKbnData(ScreenParameter.LangCode, _
                                         Me.GmnCode, _
                                         Me.productNm.Name, _
                                         FORM)
            gmnctrl.SetColumnHeaderText(GmnData, Me.productNm)

            GmnData = mstDate.GetKbnData(ScreenParameter.LangCode, _
                                         Me.GmnCode, _
                                         Me.bnriCountryNm.Name, _
                                         FORM)
            gmnctrl.SetColumnHeaderText(GmnData, Me.bnriCountryNm)

            GmnData = mstDate.GetKbnData(ScreenParameter.LangCode, _
                                         Me.GmnCode, _
                                         Me.processingResult.Name, _
                                         FORM)
            gmnctrl.SetColumnHeaderText(GmnData, Me.processingResult)

        Catch ex As Exception

            Throw

        End Try

        ' 処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub
    ''' <summary>データ設定</summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()

        'GidColumn設定
        Me.productNum.DataPropertyName = "PROD_NO"
        ' DataPropertyName values must match property names on the bound Prd010BindData items.
        ' Because AutoGenerateColumns is turned off below, a name that does not match leaves that
        ' column empty rather than adding a new one.
        Me.productNm.DataPropertyName = "PROD_NAME"
        Me.bnriCountryNm.DataPropertyName = "BNRI_COUNTRY_NAME"
        Me.processingResult.DataPropertyName = "CHK_RESULT"

        '行の追加禁止
        Me.dgvUptakeDetails.AllowUserToAddRows = False

        '行の削除禁止
        Me.dgvUptakeDetails.AllowUserToDeleteRows = False

        '列の移動禁止
        Me.dgvUptakeDetails.AllowUserToOrderColumns = False

        '自動列生成しない
        Me.dgvUptakeDetails.AutoGenerateColumns = False

        'データソースプロパティにtableセルをバインド
        Dim bnd As New BindingSource(Me._importProcDetail, String.Empty)
        ' BindingSource wraps the list object held at this moment with an empty DataMember, so the
        ' list itself is the data source. The two count labels are then filled from their string
        ' fields.
        Me.dgvUptakeDetails.DataSource = bnd
        '成功件数
        Me.lblNorNum.Text = CStr(CDec(Me._importOkCount))
        '失敗件数
        Me.lblErrNum.Text = CStr(CDec(Me._importNgCount))
    End Sub

    '2015/12/30 出力ファイル名ダイアログタイトル制御 Start
    ''' <summary>
    ''' TSVファイル出力処理
    ''' </summary>
    ''' <param name="errList">データ行</param>
    ''' <param name="csvPath">出力するパス</param>
    Private Sub outptListDataToTxt(ByVal errList As List(Of String), ByVal csvPath As String)

        'ファイルに書き込むための準備
        Dim enc As System.Text.Encoding
        ' sw starts as Nothing so the Finally block can tell whether the writer was ever created
        ' before it calls Close.
        Dim sw As System.IO.StreamWriter = Nothing
        ' The warning texts below are fetched through this MessageManager for the current
        ' LangCode.
        Dim errcls As New Common.MessageManager(ScreenParameter.DbAcc)

        ' The file is written in code page 932 with append set to False, so an existing file is
        ' replaced. Two entries "a" and "b" produce "a", CRLF, "b", CRLF.
        Try
            '書き込むファイルが既に存在している場合は、上書きする
            'Byte文字列取得
            enc = System.Text.Encoding.GetEncoding(932)

            ''ファイルを書き込むためのオブジェクトを生成
            sw = New System.IO.StreamWriter(csvPath, False, enc)

            'レコードを書き込む
            For Each col As String In errList
                'フィールドを書き込む
                sw.Write(col)
                '改行する
                sw.Write(ControlChars.CrLf)
            Next

        Catch ioEx As System.IO.IOException
            ' IO errors, access denial and any other failure each show a different warning code.
            ' None of them is rethrown, so btnError_Click continues normally after the warning.
            Controller.MessageDialogControl.ShowWarning(
                errcls.GetMessage("W", "0051", ScreenParameter.LangCode))
        Catch ex As UnauthorizedAccessException
            Controller.MessageDialogControl.ShowWarning(
                errcls.GetMessage("W", "0052", ScreenParameter.LangCode))
        Catch otherEx As Exception
            Controller.MessageDialogControl.ShowWarning(
                errcls.GetMessage("W", "0053", ScreenParameter.LangCode))
        Finally
            '閉じる
            If Not sw Is Nothing Then
                ' Close flushes the buffered text; it runs on every path once the writer exists,
                ' including after a warning.
                sw.Close()
            End If

        End Try

    End Sub
    '2015/12/30 出力ファイル名ダイアログタイトル制御 End

#End Region

#Region "画面制御"

    ''' <summary>
    ''' 「Cancel」ボタン（btnCancel）押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(sender As System.Object, _
                                e As System.EventArgs) Handles btnCancel.Click

        ' A click while HoaldEvent is True is ignored, matching how FormClosing treats that flag.
        If HoaldEvent = False Then

            '押下による他イベント制御
            SetEventStart()

            ' 処理開始ログ出力
            Common.LogOutPut.ProcStartWrtLog()

            ' This form is hidden first; PRD001.CloseGmn and PRD001.reflectionControl run before
            ' PRD001 is shown again.
            Try
                '画面を閉じる
                Hide()

                PRD001.CloseGmn()
                '画面の値を渡す
                PRD001.reflectionControl()
                PRD001.Show()

            Catch ex As Exception

                Throw

            End Try

            ' 処理終了ログ出力
            Common.LogOutPut.ProcEndWrtLog()
            '押下による他イベント制御
            SetEventEnd()
        End If

    End Sub

    ''' <summary>
    ''' ヘルプボタン（tsmiHelp）押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(sender As System.Object, _
                               e As System.EventArgs) Handles tsmiHelp.Click

        If HoaldEvent = False Then

            '押下による他イベント制御
            SetEventStart()

            ' 処理開始ログ出力
            Common.LogOutPut.ProcStartWrtLog()

            Try
                Dim gidPath As String
                ' Under Option Compare Text this is a case-insensitive match. LangCode "1" selects
                ' the Japanese guide path; any other code, including an empty one, selects the
                ' English path.
                If "1" = ScreenParameter.LangCode Then
                    gidPath = Common.IoPathManager.GidPathJp
                Else
                    gidPath = Common.IoPathManager.GidPathEng
                End If

                ' Process.Start hands the path to the shell, so the file opens with whatever
                ' program is associated with it.
                Process.Start(gidPath)

            Catch ex As Exception

                ' SetEventEnd runs before the rethrow so the bracket opened by SetEventStart is
                ' closed even when the guide cannot be opened.
                SetEventEnd()
                Throw

            End Try

            ' 処理終了ログ出力
            Common.LogOutPut.ProcEndWrtLog()
            '押下による他イベント制御
            SetEventEnd()

        End If

    End Sub

    ''' <summary>
    ''' Form Closingイベント処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PRD010_FormClosing(sender As Object, _
                                   e As System.Windows.Forms.FormClosingEventArgs) _
                                   Handles Me.FormClosing

        ' HoaldEvent True with AutoFormClose and IsApplicationExit both False cancels the close.
        ' HoaldEvent True with AutoFormClose True, or IsApplicationExit True, lets the form close
        ' with no further work. With HoaldEvent and IsApplicationExit both False, the close
        ' proceeds through ApplicationExit.
        If HoaldEvent = True _
            Or IsApplicationExit = True Then

            If HoaldEvent = True _
                And AutoFormClose = False _
                And IsApplicationExit = False Then

                e.Cancel = True
            End If

        Else

            '押下による他イベント制御
            SetEventStart()

            ' 処理開始ログ出力
            Common.LogOutPut.ProcStartWrtLog()

            Try
                ' The call runs inside the same SetEventStart and SetEventEnd bracket the button
                ' handlers use.
                ApplicationExit()
            Catch ex As Exception
                Throw
            End Try

            ' 処理終了ログ出力
            Common.LogOutPut.ProcEndWrtLog()
            '押下による他イベント制御
            SetEventEnd()

        End If

    End Sub

    ''' <summary>
    ''' 「Error／Detail」ボタン（btnError）押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnError_Click(sender As System.Object, _
                               e As System.EventArgs) Handles btnError.Click

        If HoaldEvent = False Then

            '押下による他イベント制御
            SetEventStart()

            'DB
            ScreenParameter.DbAcc = New Common.DbAccess
            ' A fresh DbAccess has just replaced whatever ScreenParameter.DbAcc held. LanguageData
            ' is built on it here, and SqlConnect is called only inside the Try.
            Dim langu As Common.LanguageData
            langu = New Common.LanguageData(ScreenParameter.DbAcc)
            Dim ctrl As New Controller.GmnControlManager()
            '  処理開始ログ出力
            Common.LogOutPut.ProcStartWrtLog()

            Try
                'SQL接続
                ScreenParameter.DbAcc.SqlConnect()

                ' Using disposes the dialog even when an exception leaves the block.
                Using SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

                'デフォルトのファイル名
                SaveFileDialog1.FileName = CONST_DEFAULT_FILE_NAME

                'はじめに表示されるフォルダを指定する
                SaveFileDialog1.InitialDirectory = ""

                'ダイアログに表示される文字列を設定する
                Dim GmnData As InfoInterface.GmnNameMst

                ' If the name master has no row for the filter key, the filter is set to empty
                ' instead of failing. A non-empty value must follow the SaveFileDialog filter
                ' syntax of description and pattern pairs separated by "|".
                GmnData = langu.GetKbnData(ScreenParameter.LangCode, _
                                           Me.GmnCode, _
                                           CONST_SAVEFILE_DIALOG_FILTER, _
                                           CONST_GMN_NAME_MST_SUBCD)
                If GmnData IsNot Nothing Then
                    SaveFileDialog1.Filter = GmnData.KmkName
                Else
                    SaveFileDialog1.Filter = ""
                End If

                ' FilterIndex is 1-based, so this selects the first filter pair.
                SaveFileDialog1.FilterIndex = 1

                '2015/12/30 出力ファイル名ダイアログタイトル制御 Start
                'タイトルを設定する
                GmnData = langu.GetKbnData(ScreenParameter.LangCode, _
                                           Me.GmnCode, _
                                           CONST_SAVEFILE_DIALOG_TITLE, _
                                           CONST_GMN_NAME_MST_SUBCD)
                ' When no title row exists, the empty title leaves the dialog with its default
                ' caption.
                If GmnData IsNot Nothing Then
                    SaveFileDialog1.Title = GmnData.KmkName
                Else
                    SaveFileDialog1.Title = ""
                End If
                '2015/12/30 出力ファイル名ダイアログタイトル制御 End

                'ダイアログを閉じる前に現在のディレクトリを復元するようにする
                SaveFileDialog1.RestoreDirectory = True

                '既に存在するファイルを指定したとき警告する
                'デフォルトでTrueなので指定する必要はない
                SaveFileDialog1.OverwritePrompt = True

                'パスが存在しない場合メッセージを表示する
                SaveFileDialog1.CheckPathExists = True

                'ダイアログを表示する
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    'TSVファイル出力処理
                    outptListDataToTxt(Me._importChkErrList, SaveFileDialog1.FileName)
                End If
                End Using

            Catch ex As Exception

                ' SetEventEnd runs before the rethrow, and the Finally below still closes the
                ' connection on this path.
                SetEventEnd()
                Throw

            Finally
                'コネクション切断
                If (ScreenParameter.DbAcc.IsNullSqlCon = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing
                End If

            End Try

            ' 処理終了ログ出力
            Common.LogOutPut.ProcEndWrtLog()
            '押下による他イベント制御
            SetEventEnd()

        End If

    End Sub
#End Region

#Region "外部参照用処理"

    ''' <summary>
    ''' 画面定義マスタの設定を画面に反映する
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()

        ' 処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        ' The steps run in this order: captions and KoumokuTable first, then grid binding and
        ' counts, then focus, and btnError last. All four import properties must be set before
        ' this call.
        Try
            'Gmn設定
            reflectionGmnLanguage()

            'GridView設定
            reflectionGmnData()

            'アクティブコントロール設定
            SetActiveControl()

            '失敗のリストの数によって、Errorボタンが無効する
            If (_importChkErrList.Count < 1) Then
                ' ImportChkErrList must not be Nothing here.
                btnError.Enabled = False
            Else
                ' With one or more error lines, for example three, the button is enabled so they
                ' can be exported; an empty list leaves it disabled.
                btnError.Enabled = True
            End If

        Catch ex As Exception

            Throw

        End Try

        ' 処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 画面上のコントロールの状態、値を設定
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()

        '処理開始ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' Unlike reflectionGmn, this neither reloads captions nor rebinds the grid; it only
            ' moves focus back to dgvUptakeDetails.
            SetActiveControl()
        Catch ex As Exception

            Throw

        End Try
        '処理終了ログ出力
        Common.LogOutPut.ProcEndWrtLog()

    End Sub
#End Region
End Class
