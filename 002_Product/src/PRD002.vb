' Shows one product's fields from the shared GmnInfo.gmnSihnInfo for viewing or editing, and sends
' the user from this screen to PRD003, PRD004, PRD005 or PRD001. reflectionGmn fills the controls
' and sets their state from GmnMode, and PutGmnData copies the edits back before any move to
' another screen. Each event handler returns early while HoaldEvent is set and otherwise runs
' between SetEventStart and SetEventEnd. It opens a new DbAcc, which the language and message
' helpers reuse, and closes it in Finally. Leaving for PRD001 or closing the form in an editing
' mode asks Yes/No/Cancel, and Yes saves through InsertTemporary inside a transaction. Option
' Compare Text makes string comparisons here, such as LangCode = "1", ignore case.
Option Compare Text
Imports Controller
Public Class PRD002

#Region "定数宣言"
    ''' <summary>
    ''' 画面初期化（I/Fに置き換える）
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FORM As String = "0"

    ''' <summary>
    ''' Help表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Const HELP As String = "0"

    ''' <summary>
    ''' データ表示単一ボタン押下時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Const DEF_MODE_BTN_PROD_LIST As String = "0"

    ''' <summary>
    ''' データ表示複数ボタン押下時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Const PRE_MODE_BTN_PROD_LIST As String = "1"

#End Region

#Region "変数宣言"
    ''' <summary>
    ''' Read and cleared by SetActiveControl. When another screen sets it to True, the next focus
    ''' reset is skipped once.
    ''' </summary>
    Private _gmnReturn As Boolean = False

#End Region

#Region "プロパティ"
    Friend Property GmnReturn As Boolean
        Get
            Return _gmnReturn
        End Get
        Set(value As Boolean)
            _gmnReturn = value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' GmnCode "PRD002" is the key that the language lookups use (GetGmnName, GetKbnData) for this
    ''' screen's captions.
    ''' </summary>
    Public Sub New()
        Common.LogOutPut.ProcStartWrtLog()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        'グローバル変数へのフォームコード文字の格納
        GmnCode = "PRD002"
        Common.LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "イベント"
    Private Sub btnProductSosei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductSosei.Click

        ' While HoaldEvent is True the click is ignored entirely, with no logging, SetEventStart
        ' or SetEventEnd.
        If HoaldEvent = True Then
            Exit Sub
        End If

        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()
        Try
            'DBアクセスクラスの生成
            DbAcc = New Common.DbAccess()
            ' The connection is opened before IsTrans because ChkData builds its MessageManager on
            ' DbAcc.
            DbAcc.SqlConnect()

            '画面遷移
            If IsTrans(sender, e) Then

                ' The edits are written to GmnInfo before PRD004.reflectionGmn runs, so the next
                ' screen reads the current values.
                PutGmnData()

                PRD004.reflectionGmn()
                Me.Hide()
                PRD004.Show()
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' The connection is closed only when one exists. DbAcc is cleared only in that case.
            If DbAcc.IsNullSqlCon = False Then
                DbAcc.SqlClose()
                DbAcc = Nothing
            End If
        End Try

        ' Runs only when no exception escapes. On an exception, the end log and SetEventEnd are
        ' not reached.
        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' Same flow as the composition button, but it goes to PRD005. ChkData adds a composition-rate
    ''' check when the sender is this button.
    ''' </summary>
    Private Sub btnGhsBunruiKekka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGhsBunruiKekka.Click

        If HoaldEvent = True Then
            Exit Sub
        End If

        SetEventStart()

        Common.LogOutPut.ProcStartWrtLog()

        Try
            'DBアクセスクラスの生成
            DbAcc = New Common.DbAccess()
            DbAcc.SqlConnect()

            '画面遷移
            If IsTrans(sender, e) Then

                PutGmnData()

                PRD005.reflectionGmn()
                Me.Hide()
                PRD005.Show()
            End If

        Catch ex As Exception
            Throw ex
        Finally
            If DbAcc.IsNullSqlCon = False Then
                DbAcc.SqlClose()
                DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    Private Sub btnProductList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductList.Click

        If HoaldEvent = True Then
            Exit Sub
        End If

        SetEventStart()

        Common.LogOutPut.ProcStartWrtLog()
        Try
            'DBアクセスクラスの生成
            DbAcc = New Common.DbAccess()
            DbAcc.SqlConnect()

            ' In multiplePreviewMode the application exits with no prompt. SetEventEnd is called
            ' here because Exit Sub skips the one at the end, while Finally still closes the
            ' connection.
            If GmnMode = GMN_MODE.multiplePreviewMode Then
                Me.Hide()
                ApplicationExit()
                SetEventEnd()
                Exit Sub
            End If

            ' Only insert and update modes ask before leaving. Copy and preview modes go straight
            ' back to PRD001 without saving.
            If GmnMode = GMN_MODE.insertMode Or GmnMode = GMN_MODE.updateMode Then
                Dim dr As DialogResult
                dr = MessageDialogControl.ShowYesNoCancelInformation(New Common.MessageManager(DbAcc).GetMessage("I", "0002", LangCode))
                If dr = Windows.Forms.DialogResult.Cancel Then
                    ' Exit Try goes through Finally to the end log and skips the hide/show below,
                    ' so Cancel keeps this form open. No also falls through, and leaves without
                    ' saving.
                    Exit Try
                ElseIf dr = Windows.Forms.DialogResult.Yes Then
                    ' The save runs in a transaction. If InsertTemporary or Commit throws, the
                    ' Catch below rolls it back.
                    DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                    PutGmnData()
                    InsertTemporary(GmnInfo, LangCode)
                    DbAcc.Commit()
                End If
            End If

            Me.Hide()
            ' PRD001 is refreshed and shown first, and then CloseGmn is called on it.
            PRD001.reflectionControl()
            PRD001.Show()
            PRD001.CloseGmn()

        Catch ex As Exception
            DbAcc.Rollback()
            Throw
        Finally
            If DbAcc.IsNullSqlCon = False Then
                DbAcc.SqlClose()
                DbAcc = Nothing
            End If
        End Try
        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()

    End Sub

    ''' <summary>
    ''' Unlike the other navigation buttons, this one skips IsTrans, so PRD003 opens with the
    ''' current entries even if they fail validation.
    ''' </summary>
    Private Sub btnKokurenNumSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKokurenNumSearch.Click

        If HoaldEvent = True Then
            Exit Sub
        End If

        SetEventStart()

        Common.LogOutPut.ProcStartWrtLog()

        Try
            'DBアクセスクラスの生成
            DbAcc = New Common.DbAccess()
            DbAcc.SqlConnect()

            PutGmnData()

            PRD003.reflectionGmn()
            Me.Hide()
            PRD003.Show()

        Catch ex As Exception
            Throw
        Finally
            If DbAcc.IsNullSqlCon = False Then
                DbAcc.SqlClose()
                DbAcc = Nothing
            End If
        End Try
        Common.LogOutPut.ProcEndWrtLog()

        SetEventEnd()
    End Sub

    Private Sub tsmiHelp_Click(sender As System.Object, e As System.EventArgs) Handles tsmiHelp.Click

        If HoaldEvent = True Then
            Exit Sub
        End If

        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()
        Try
            Dim Gid As String
            ' LangCode "1" picks GidPathJp, and any other value picks GidPathEng. Process.Start
            ' opens the path with its associated program. No database connection is used.
            If "1" = LangCode Then
                Gid = Common.IoPathManager.GidPathJp
            Else
                Gid = Common.IoPathManager.GidPathEng
            End If

            Process.Start(Gid)

        Catch ex As Exception
            Throw
        End Try
        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    Private Sub PRD002_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' During another event or an application exit, the handler returns at once. Closing is
        ' cancelled only when HoaldEvent is True, AutoFormClose is False and no exit is in
        ' progress. For example, HoaldEvent True with AutoFormClose True lets the form close.
        If HoaldEvent = True Or IsApplicationExit = True Then
            If HoaldEvent = True And AutoFormClose = False And IsApplicationExit = False Then
                e.Cancel = True
            End If
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try

            'DBアクセスクラスの生成
            DbAcc = New Common.DbAccess()
            DbAcc.SqlConnect()

            ' Copy and preview modes exit without asking. Only insert and update modes reach the
            ' Yes/No/Cancel prompt.
            If GmnMode = GMN_MODE.copyMode Or GmnMode = GMN_MODE.previewMode Or GmnMode = GMN_MODE.multiplePreviewMode Then
                ApplicationExit()
                Exit Try
            End If

            Dim dr As DialogResult
            dr = MessageDialogControl.ShowYesNoCancelInformation(New Common.MessageManager(DbAcc).GetMessage("I", "0002", LangCode))
            If dr = Windows.Forms.DialogResult.Cancel Then
                ' Setting e.Cancel keeps the form open, and Exit Try skips ApplicationExit.
                e.Cancel = True
                Exit Try
            ElseIf dr = Windows.Forms.DialogResult.Yes Then
                DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                PutGmnData()
                InsertTemporary(GmnInfo, LangCode)
                DbAcc.Commit()
            End If

            ' Reached after Yes (once the commit is done) and after No (without saving).
            ApplicationExit()

        Catch ex As Exception
            DbAcc.Rollback()
            Throw
        Finally
            If DbAcc.IsNullSqlCon = False Then
                DbAcc.SqlClose()
                DbAcc = Nothing
            End If
        End Try
        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub
#End Region

#Region "Include"
    ''' <summary>
    ''' 単列表示時に、画面の部品にデータをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()
        ' Order matters here. MakeCmb fills the combo inside reflectionGmnLanguage before
        ' reflectionGmnData selects its value. Mode handling then fixes read-only states before
        ' focus is chosen. The language step only does work on the first call.
        Common.LogOutPut.ProcStartWrtLog()
        reflectionGmnLanguage()
        reflectionGmnData()
        reflectionGmnMode()
        SetActiveControl()
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 並び順のカスタマイズが戻ってきた場合の画面を再作成する
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        ' Only the focus is reset. The field values and mode states are not reloaded from GmnInfo.
        Common.LogOutPut.ProcStartWrtLog()
        Try
            SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    Friend Function GetInstance() As PRD002
        Common.LogOutPut.ProcStartWrtLog()
        ' Returns this same form instance. Only the start log is written.
        Return Me
    End Function

    ''' <summary>
    ''' ChkData returns True when errors exist, so the result is inverted here. All messages are
    ''' shown together in one warning, and False blocks the screen change.
    ''' </summary>
    Protected Overrides Function IsTrans(sender As Object, e As System.EventArgs) As Boolean
        Common.LogOutPut.ProcStartWrtLog()
        Dim msg As String = ""
        Dim rtn As Boolean = True
        If ChkData(sender, e, msg) Then
            'エラー有
            Controller.MessageDialogControl.ShowWarning(msg)
            rtn = False
        End If
        Common.LogOutPut.ProcEndWrtLog()

        Return rtn

    End Function
#End Region

#Region "画面を作る"
    ''' <summary>
    ''' 言語に従い画面の変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()
        Common.LogOutPut.ProcStartWrtLog()

        'フォーム名称、部品を多言語化する
        If IsLangSet = False Then
            'フォームのテキストを取得する
            SetFormName()
            'ツールメニューの項目を取得する
            SetToolStripMenu()
            'コンボボックスの初期値を作成
            MakeCmb()
            '画面項目名（コントロール以外）の設定
            Dim language As New Common.LanguageData(DbAcc)
            KoumokuTable = language.GetGmnName(LangCode, GmnCode)
            'メニュー作成のロジックはすべてModuleのこのメソッドに任せる
            '自動コントロールサイズ変更等を行う場合はここの行を文字列設定前にもってくること
            doLoad()

            IsLangSet = True
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面の部品にデータをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()
        Common.LogOutPut.ProcStartWrtLog()

        Dim i As New ProductSelect()
        Dim g As New Controller.GmnControlManager()

        ' Fills nine controls from GmnInfo.gmnSihnInfo. PutGmnData writes back all of them except
        ' txtKokurenNum, so field changes must be made in both places.
        txtProductNum.Text = GmnInfo.gmnSihnInfo.prodNo
        txtUsetNo.Text = GmnInfo.gmnSihnInfo.usetNo
        txtProductName.Text = GmnInfo.gmnSihnInfo.prodName
        txtKokurenNum.Text = GmnInfo.gmnSihnInfo.kokurenNo
        g.SetComboSelectedValue(cmbButuritekiZyoutai, GmnInfo.gmnSihnInfo.buturiJyotai)
        txtBikou.Text = GmnInfo.gmnSihnInfo.bikou

        txtInkaten.Text = GmnInfo.gmnSihnInfo.inkaTen
        txtSyoryuuten.Text = GmnInfo.gmnSihnInfo.syoryuTen
        tctDounenseiritu.Text = GmnInfo.gmnSihnInfo.donenSeiritu

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 表示モードに応じて画面コントロール項目を操作する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()

        Common.LogOutPut.ProcStartWrtLog()

        Dim language As New Common.LanguageData(DbAcc)
        Dim GmnNameMst As InfoInterface.GmnNameMst
        '表示言語毎の設定
        If LangCode = "1" Then
            '表示言語が日本語の場合
            txtProductName.ImeMode = System.Windows.Forms.ImeMode.On
            txtBikou.ImeMode = System.Windows.Forms.ImeMode.On
        Else
            '表示言語が日本語以外の場合
            txtProductName.ImeMode = System.Windows.Forms.ImeMode.Off
            txtBikou.ImeMode = System.Windows.Forms.ImeMode.On
        End If

        ' Edit modes unlock the fields and preview modes lock them. txtProductNum and
        ' txtKokurenNum are left as they are, and a GmnMode outside these cases changes nothing.
        Select Case GmnMode
            Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.copyMode
                txtUsetNo.ReadOnly = False
                txtProductName.ReadOnly = False
                cmbButuritekiZyoutai.Enabled = True
                txtBikou.ReadOnly = False
                txtInkaten.ReadOnly = False
                txtSyoryuuten.ReadOnly = False
                tctDounenseiritu.ReadOnly = False
            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                txtUsetNo.ReadOnly = True
                txtProductName.ReadOnly = True
                cmbButuritekiZyoutai.Enabled = False
                txtBikou.ReadOnly = True
                txtInkaten.ReadOnly = True
                txtSyoryuuten.ReadOnly = True
                tctDounenseiritu.ReadOnly = True
        End Select

        ' The caption key is "0" for single-record modes and "1" for multiplePreviewMode. When the
        ' lookup returns Nothing, the button keeps its current text.
        Select Case GmnMode
            Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.copyMode, GMN_MODE.previewMode
                GmnNameMst = language.GetKbnData(LangCode, GmnCode, btnProductList.Name, DEF_MODE_BTN_PROD_LIST)
                If Not IsNothing(GmnNameMst) Then
                    btnProductList.Text = GmnNameMst.KmkName
                End If
            Case GMN_MODE.multiplePreviewMode
                GmnNameMst = language.GetKbnData(LangCode, GmnCode, btnProductList.Name, PRE_MODE_BTN_PROD_LIST)
                If Not IsNothing(GmnNameMst) Then
                    btnProductList.Text = GmnNameMst.KmkName
                End If
        End Select

        '組成1件以上で、GHS分類結果を変更できるようにする
        If GmnInfo.gmnSihnSsiInfo.soseiJoho.Count > 0 Then
            btnGhsBunruiKekka.Enabled = True
        Else
            btnGhsBunruiKekka.Enabled = False
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' アクティブコントロールの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        Common.LogOutPut.ProcStartWrtLog()

        'データ選択画面から遷移の場合
        If _gmnReturn = True Then
            _gmnReturn = False
        Else
            '本画面から遷移の場合
            Select Case GmnMode
                Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.copyMode
                    'UsetNoにフォーカスをセット
                    Me.ActiveControl = txtUsetNo
                    ' Start 0 with length 0 puts the caret at the beginning with nothing selected.
                    txtUsetNo.SelectionStart = 0
                    txtUsetNo.SelectionLength = 0

                Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                    Me.ActiveControl = btnProductList
            End Select
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "項目の調節"
    ''' <summary>
    ''' フォームのテキストを取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim language As New Common.LanguageData(DbAcc)
            Dim gmnc As New Controller.GmnControlManager()
            Dim GmnNameMst As InfoInterface.GmnNameMst
            ' The form's caption is looked up by its own control name and key FORM.
            GmnNameMst = language.GetKbnData(LangCode, GmnCode, Me.Name, FORM)
            gmnc.SetFormText(GmnNameMst, Me)

        Catch ex As Exception
            Throw
        End Try
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' ツールメニューの項目を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim language As New Common.LanguageData(DbAcc)
            Dim gmnc As New Controller.GmnControlManager()
            Dim GmnNameMst As InfoInterface.GmnNameMst
            GmnNameMst = language.GetKbnData(LangCode, GmnCode, tsmiHelp.Name, HELP)
            gmnc.SetToolStripMenuItemText(GmnNameMst, tsmiHelp)

        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コンボボックスを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim language As New Common.LanguageData(DbAcc)
            Dim ctc As New Controller.GmnControlManager()
            Dim data As List(Of InfoInterface.GmnNameMst)
            ' The two-argument overload returns a list, and SetCmbAll loads every entry of that
            ' list into the combo.
            data = language.GetKbnData(LangCode, "1")
            ctc.SetCmbAll(data, cmbButuritekiZyoutai)

        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "チェック"
    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Private Function ChkData(sender As Object, e As System.EventArgs, ByRef msg As String) As Boolean
        Common.LogOutPut.ProcStartWrtLog()

        Dim c As New Common.DataCheck()
        Dim mm As New Common.MessageManager(DbAcc)
        Dim lstErrMsg As New List(Of String)
        Dim errFlg As Boolean = False
        Try

            ' Preview modes report no errors, so IsTrans always lets navigation go ahead there.
            If GmnMode = GMN_MODE.previewMode Or GmnMode = GMN_MODE.multiplePreviewMode Then
                Return False
            End If

            'GHS分類結果設定ボタン押下時の場合
            If sender Is btnGhsBunruiKekka Then
                '含有率の合計が100％ならば
                If GetTotalGanyuRitu(GmnInfo.gmnSihnSsiInfo.soseiJoho.ToList) = 100 Then
                    'チェックOK
                ElseIf GetTotalKanzanRitu(GmnInfo.gmnSihnSsiInfo.soseiJoho.ToList) > 0 Then
                    'チェックOK
                Else
                    msg = mm.GetMessage("W", "0235", LangCode)
                    lstErrMsg.Add(msg)
                    errFlg = True
                End If
            End If

            'UsetNoが入力されている場合
            If txtUsetNo.Text <> String.Empty Then
                'UsetNoが英数字でないならば
                If Not c.IsAlphanumericChr(txtUsetNo.Text) Then
                    '警告を表示し、処理を終了
                    msg = mm.GetMessage("W", "0130", LangCode)
                    lstErrMsg.Add(msg)
                    errFlg = True
                End If
            End If

            '製品名が入力されていないならば
            If txtProductName.Text = String.Empty Then
                '警告を表示し、処理を終了
                msg = mm.GetMessage("W", "0172", LangCode)
                lstErrMsg.Add(msg)
                errFlg = True
            End If

            '引火点が入力されている場合
            If txtInkaten.Text <> "" Then
                '引火点が半角の数値でないならば
                If Not c.IsIntegerMinus(txtInkaten.Text) Then
                    '警告を表示し、処理を終了
                    msg = mm.GetMessage("W", "0173", LangCode)
                    lstErrMsg.Add(msg)
                    errFlg = True
                End If
            End If
            '引火点が半角なら、整数3桁・小数点第1位以下1桁までを超えているならば
            If Not c.IsDoubleByteLen(txtInkaten.Text.Trim("-"c), 3, 1) Then
                'エラーならば
                '警告を表示し、処理を終了
                msg = mm.GetMessage("W", "0174", LangCode)
                lstErrMsg.Add(msg)
                errFlg = True
            End If

            '初留点が入力されている場合
            If txtSyoryuuten.Text <> "" Then
                '初留点が半角の数値でないならば
                If Not c.IsIntegerMinus(txtSyoryuuten.Text) Then
                    '警告を表示し、処理を終了
                    msg = mm.GetMessage("W", "0175", LangCode)
                    lstErrMsg.Add(msg)
                    errFlg = True
                End If
            End If
            '初留点が半角なら、整数3桁・小数点第1位以下1桁までを超えているならば
            If Not c.IsDoubleByteLen(txtSyoryuuten.Text.Trim("-"c), 3, 1) Then
                'エラーならば
                '警告を表示し、処理を終了
                msg = mm.GetMessage("W", "0176", LangCode)
                lstErrMsg.Add(msg)
                errFlg = True
            End If

            '動粘性率が半角の数値でないならば
            If Not c.IsUnsignedInteger(tctDounenseiritu.Text) Then
                '警告を表示し、処理を終了
                msg = mm.GetMessage("W", "0177", LangCode)
                lstErrMsg.Add(msg)
                errFlg = True
            End If
            '動粘性率が半角なら、整数3桁・小数点第1位以下1桁までを超えているならば
            If Not c.IsDoubleByteLen(tctDounenseiritu.Text, 3, 1) Then
                'エラーならば
                '警告を表示し、処理を終了
                msg = mm.GetMessage("W", "0178", LangCode)
                lstErrMsg.Add(msg)
                errFlg = True
            End If

            ' Every check runs and its message is collected, rather than stopping at the first
            ' error. msg is then replaced by the combined text, which IsTrans shows once.
            msg = mm.GetAppendMsg(lstErrMsg)

            Common.LogOutPut.ProcEndWrtLog()
            Return errFlg
        Catch ex As Exception
            Throw
        End Try


    End Function
#End Region

#Region "グローバル変数に値を設定する"
    ''' <summary>
    ''' 表示項目をグローバル変数にのっける
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            GmnInfo.gmnSihnInfo.prodNo = txtProductNum.Text                     '製品№
            GmnInfo.gmnSihnInfo.usetNo = txtUsetNo.Text                         'USetNo.
            GmnInfo.gmnSihnInfo.prodName = txtProductName.Text                  '製品名
            ' The combo's SelectedValue is stored, matching the value that reflectionGmnData
            ' selects through SetComboSelectedValue.
            GmnInfo.gmnSihnInfo.buturiJyotai = cmbButuritekiZyoutai.SelectedValue   '物理的状態
            GmnInfo.gmnSihnInfo.bikou = txtBikou.Text                           '備考

            GmnInfo.gmnSihnInfo.inkaTen = txtInkaten.Text
            GmnInfo.gmnSihnInfo.syoryuTen = txtSyoryuuten.Text
            GmnInfo.gmnSihnInfo.donenSeiritu = tctDounenseiritu.Text

            Common.LogOutPut.ProcEndWrtLog()
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
