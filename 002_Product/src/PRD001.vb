' Drives the product search screen: it builds every caption, menu, combo list and grid column from
' language lookups keyed by GmnCode and ScreenParameter.LangCode, validates the search fields, and
' binds the matching products to dgvProductList. Rows ticked in the productSelect column feed the
' update, copy, delete and export actions, which put a mode and product data into
' ScreenParameter.GmnMode and ScreenParameter.GmnInfo, then hide this form and show PRD002 or
' PRD011; import opens PRD009. Most database handlers open a fresh ScreenParameter.DbAcc in a
' ReadCommitted transaction, commit only after the next screen is shown, roll back on failure, and
' close and clear DbAcc in Finally. Option Compare Text makes every string = in this file, such as
' the checks against "1", ignore case.
Option Compare Text

Public Partial Class PRD001
    Inherits Controller.Task

    ''' <summary>
    ''' GmnCode is assigned after InitializeComponent, and every caption, menu and column lookup
    ''' below uses it as the screen key, so it must be set before reflectionGmn runs.
    ''' </summary>
    Public Sub New()
        Common.LogOutPut.ProcStartWrtLog()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        GmnCode = "PRD001"
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ' * 定数定義
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    'フォーム項目コード
    Private Const FORM As String = "0"

    '言語項目コード
    Private Const LANG_ITEM As String = "0"

    'ヘルプ項目コード
    Private Const HELP As String = "0"

    '一覧ヘッダー項目コード
    Private Const LIST_HEADER As String = "0"

    '一覧データ項目コード
    Private Const LIST_DATA As String = "1"

    '検索条件クリア時の選択値
    Private Const SEARCHCONDITION_CLEAR As String = "1"

    '含有量比クリア時の選択値
    Private Const CONTAIN_CLEAR As String = "1"


    ''' <summary>
    ''' Rebuilds all language-dependent parts of the screen in a fixed order: form caption, menu
    ''' strip, combo lists, column captions, then the grid. Every helper is built on
    ''' ScreenParameter.DbAcc and reads ScreenParameter.LangCode, so both must be set before this is
    ''' called.
    ''' </summary>
    Private Sub reflectionGmnLanguage()
        'ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        '画面項目値(表示テキスト、コンボボックス内容)設定
        '   ※フォームの表示テキスト（コントロールのName + "frm"に関連付く機能に表示されるテキスト）
        SetFormName()
        SetToolStripMenu()
        MakeCmb()

        'データグリッドビューの表示テキスト作成（コントロールのName + "Col"に関連付く機能に表示されるテキスト）
        SetColumn()
        ' MakeDgvProductList binds a new empty table, so any earlier search result disappears
        ' whenever the language texts are rebuilt.
        MakeDgvProductList()

        '   ※言語によって名称などを変更する場合、以下に記述する
        Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
        ' Fills KoumokuTable with the name table for this screen and the current language before
        ' doLoad runs.
        KoumokuTable = langData.GetGmnName(ScreenParameter.LangCode, GmnCode)

        doLoad()

        '言語に合わせてIMEセット
        If ScreenParameter.LangCode = "1" Then
            ' LangCode "1" turns the IME on for txtProductName, and every other code turns it off;
            ' the other text boxes are not changed here.
            txtProductName.ImeMode = Windows.Forms.ImeMode.[On]
        Else
            txtProductName.ImeMode = Windows.Forms.ImeMode.Off
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' Puts focus on the product number box and, when results exist, makes the first grid cell
    ''' current; called after clear, delete, language switch and redisplay.
    ''' </summary>
    Private Sub SetActiveControl()

        Common.LogOutPut.ProcStartWrtLog()

        Me.ActiveControl = Me.txtProductNo

        ' Places the caret at the start with nothing selected, so typing does not overwrite
        ' existing text.
        Me.txtProductNo.SelectionStart = 0
        Me.txtProductNo.SelectionLength = 0
        If Me.dgvProductList.RowCount > 0 Then
            ' The grid indexer takes (column, row), so this selects the first cell of the first
            ' row; it is skipped on an empty grid, where (0, 0) would be out of range.
            Me.dgvProductList.CurrentCell = Me.dgvProductList(0, 0)
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    'フォームテキスト設定
    Private Sub SetFormName()

        'ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        ' Every Catch in this file uses a bare Throw, which rethrows the original exception with
        ' its stack trace; on failure the end log line after End Try is not written.
        Try
            'インスタンス生成
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            'テキスト設定
            Dim gmnControlManager As New Controller.GmnControlManager
            ' FORM ("0") is the item code for the form caption; the lookup key is language,
            ' GmnCode and the form's Name.
            Dim kbnMst As InfoInterface.GmnNameMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.Name, FORM)
            gmnControlManager.SetFormText(kbnMst, Me)

        Catch ex As Exception
            Throw
        End Try

        'ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' Adds one menu item per entry in codeList to the language menu, ticks the entry whose Code
    ''' equals langCd, and wires each item to LanguageMenuClick.
    ''' </summary>
    Private Sub AddLanguageStripMenuItem(ByVal langCd As String, ByVal codeList As List(Of InfoInterface.CodeMst))

        For Each codeData As InfoInterface.CodeMst In codeList
            Dim lgm As New Controller.LanguageMenuItem
            Dim setName As String = codeData.Name
            ' The displayed text swaps "(" for "_" and drops ")", so a name like "Name(A)" is
            ' shown as "Name_A"; the unchanged entry is kept in CodeData.
            setName = setName.Replace("(", "_")
            setName = setName.Replace(")", "")
            lgm.Text = setName

            ' Under Option Compare Text this match ignores case, so the ticked item reflects the
            ' current language code.
            If langCd = codeData.Code Then
                CType(lgm, ToolStripMenuItem).Checked = True
            End If
            lgm.CodeData = codeData
            ' This is the only place LanguageMenuClick is attached, which is why that handler can
            ' cast sender to LanguageMenuItem.
            AddHandler CType(lgm, ToolStripMenuItem).Click, AddressOf Me.LanguageMenuClick
            Me.tsmiLang.DropDownItems.Add(lgm)
        Next
    End Sub

    ''' <summary>
    ''' Sets the language and help menu captions and rebuilds the language drop-down from the code
    ''' list for the current language.
    ''' </summary>
    Private Sub SetToolStripMenu()

        'ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Try
            'インスタンス生成
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim optionManager As New Common.OptionManager(ScreenParameter.DbAcc)
            Dim gmnControlManager As New Controller.GmnControlManager
            Dim kbnMst As InfoInterface.GmnNameMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.tsmiLang.Name, LANG_ITEM)
            gmnControlManager.SetToolStripMenuItemText(kbnMst, Me.tsmiLang)

            '区分マスタから言語モジュールに表示する情報を取得
            Dim langList As List(Of InfoInterface.CodeMst) = langData.GetKbnDataList(ScreenParameter.LangCode, "2")

            'プルダウン項目クリア
            Me.tsmiLang.DropDownItems.Clear()
            ' The drop-down was just cleared, so each call leaves exactly one item per entry of
            ' langList, even when the menu is rebuilt after a language switch.
            AddLanguageStripMenuItem(ScreenParameter.LangCode, langList)

            'ヘルプ
            kbnMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.tsmiHelp.Name, HELP)
            ' The help caption uses the same lookup with the HELP item code, keyed by the tsmiHelp
            ' control name.
            gmnControlManager.SetToolStripMenuItemText(kbnMst, Me.tsmiHelp)

        Catch ex As Exception
            Throw
        End Try

        'ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    'コンボボックスアイテム作成
    Private Sub MakeCmb()

        'ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Try
            'インスタンス生成
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnControlManager = New Controller.GmnControlManager()
            ' Both combos are filled from lists for the current language; their selected values
            ' later pass through GetSearchConditionType, which knows "1" to "3", and
            ' GetContainType, which knows "1" and "2".
            gmnControlManager.SetCmbAll(langData.GetKbnData(ScreenParameter.LangCode, "16"), cmbSearchCondition)     '検索条件
            gmnControlManager.SetCmbAll(langData.GetKbnData(ScreenParameter.LangCode, "18"), cmbContain)            '含有量比以上/以下

        Catch ex As Exception
            Throw
        End Try

        'ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    Private Sub SetColumn()

        'ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Try

            'インスタンス生成
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim gmnControlManager As New Controller.GmnControlManager
            Dim kbnMst As InfoInterface.GmnNameMst

            '選択
            kbnMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.productSelect.Name, LIST_HEADER)
            ' Each column caption is looked up by the column's Name with LIST_HEADER ("0") as the
            ' item code.
            gmnControlManager.SetColumnHeaderText(kbnMst, productSelect)

            '詳細
            kbnMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.productDetail.Name, LIST_HEADER)
            gmnControlManager.SetColumnHeaderText(kbnMst, productDetail)
            ' productDetail is the only column that also gets cell text, via LIST_DATA ("1"); it
            ' is the column CellContentClick reacts to.
            kbnMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.productDetail.Name, LIST_DATA)
            gmnControlManager.SetColumnCellText(kbnMst, productDetail)

            '製品番号
            kbnMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.productNum.Name, LIST_HEADER)
            gmnControlManager.SetColumnHeaderText(kbnMst, productNum)

            'ユーザー番号
            kbnMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.userNo.Name, LIST_HEADER)
            gmnControlManager.SetColumnHeaderText(kbnMst, userNo)

            '製品名
            kbnMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.productNm.Name, LIST_HEADER)
            gmnControlManager.SetColumnHeaderText(kbnMst, productNm)

        Catch ex As Exception
            Throw
        End Try

        'ログ出力
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    Private Sub MakeDgvProductList()

        ' Prepares the result grid with a new empty DataTable, which also clears any rows that
        ' were shown.
        Dim dt As New DataTable

        ' With adding disabled the grid never shows the extra new-row line, so every row is bound
        ' to a DataRowView, which GetProductSelectRow and CellContentClick cast without checking.
        Me.dgvProductList.AllowUserToAddRows = False
        Me.dgvProductList.AllowUserToDeleteRows = False
        Me.dgvProductList.AllowUserToOrderColumns = False
        ' With AutoGenerateColumns off only the designer columns appear; any other column in a
        ' bound table is not displayed.
        Me.dgvProductList.AutoGenerateColumns = False

        ' These names must match the DataTable columns created here and in the table
        ' GetSihnDataTable returns; GetSihnInfo and CellContentClick read PROD_NO and PROD_NAME by
        ' the same names.
        Me.productNum.DataPropertyName = "PROD_NO"
        Me.userNo.DataPropertyName = "USER_NO"
        Me.productNm.DataPropertyName = "PROD_NAME"

        dt.Columns.Add("PROD_NO", Type.GetType("System.String"))
        dt.Columns.Add("USER_NO", Type.GetType("System.String"))
        dt.Columns.Add("PROD_NAME", Type.GetType("System.String"))

        ' Binding an empty table means DataSource is a DataTable even before the first search,
        ' which btnClear and btnDelete cast directly.
        Me.dgvProductList.DataSource = dt


    End Sub

#Region "変換処理"
    ''' <summary>
    ''' Maps a combo value to the containment type: "1" gives ika, "2" gives izyou; Nothing or any
    ''' other value returns the default value created by New.
    ''' </summary>
    Private Function GetContainType(ByVal value As Object) As ProductSelect.CONTAIN_TYPE

        Dim rtnType As New ProductSelect.CONTAIN_TYPE
        Dim containTypeStr As String = CType(value, String)

        ' CType of a Nothing SelectedValue gives Nothing, which compares equal to neither "1" nor
        ' "2", so the default value is returned.
        If containTypeStr = "1" Then
            rtnType = Global.Product.ProductSelect.CONTAIN_TYPE.ika
        ElseIf containTypeStr = "2" Then
            rtnType = Global.Product.ProductSelect.CONTAIN_TYPE.izyou
        End If

        Return rtnType
    End Function

    ''' <summary>
    ''' Maps a combo value to the search condition: "1" gives bubun, "2" zenpou, "3" kanzen; any
    ''' other value, including Nothing, returns the default value created by New.
    ''' </summary>
    Private Function GetSearchConditionType(ByVal value As Object) As ProductSelect.SEARCH_CONDITION
        Dim rtnType As New ProductSelect.SEARCH_CONDITION
        Dim searchTypeStr As String = CType(value, String)

        If searchTypeStr = "1" Then
            rtnType = Global.Product.ProductSelect.SEARCH_CONDITION.bubun
        ElseIf searchTypeStr = "2" Then
            rtnType = Global.Product.ProductSelect.SEARCH_CONDITION.zenpou
        ElseIf searchTypeStr = "3" Then
            rtnType = Global.Product.ProductSelect.SEARCH_CONDITION.kanzen
        End If

        Return rtnType
    End Function
#End Region

    ''' <summary>
    ''' Builds one GmnSihnInfo per ticked grid row in display order; when nothing is ticked the list
    ''' is empty, which callers check through Count.
    ''' </summary>
    Private Function GetSihnList() As List(Of InfoInterface.GmnSihnInfo)
        Dim rtnList As New List(Of InfoInterface.GmnSihnInfo)
        For Each dr As DataRow In GetProductSelectRow()
            rtnList.Add(GetSihnInfo(dr))
        Next
        Return rtnList
    End Function

    ''' <summary>
    ''' Copies only the product number and name from the bound row; both pass through ConvDBNull
    ''' instead of being assigned straight from the DataRow.
    ''' </summary>
    Private Function GetSihnInfo(ByVal dr As DataRow) As InfoInterface.GmnSihnInfo

        Dim dataCheck As New Common.DataCheck
        Dim sihnInfo As New InfoInterface.GmnSihnInfo
        sihnInfo.prodNo = dataCheck.ConvDBNull(dr("PROD_NO"))
        sihnInfo.prodName = dataCheck.ConvDBNull(dr("PROD_NAME"))

        Return sihnInfo
    End Function

#Region "検索キーインフォ取得"
    ''' <summary>
    ''' Returns True when a search field is invalid, with msg set to the localized warning, and
    ''' False when all fields pass. Fields are checked in screen order and the first failure wins;
    ''' empty fields are skipped. The early returns leave before the end log line.
    ''' </summary>
    Private Function SearchKeyCheck(ByRef msg As String) As Boolean

        'ログ出力
        Common.LogOutPut.ProcStartWrtLog()

        Dim retFlg As Boolean
        Dim chk As New Common.DataCheck
        Dim splString As String() = Nothing
        Dim casSplitChr() As Char = {","c}

        Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)

        ' A non-empty product number must be numeric and exactly 11 characters long; for example
        ' "1234567890" passes the numeric test but, at 10 characters, returns W0127.
        If Not Me.txtProductNo.Text = String.Empty Then

            '製品番号は数値を入力して下さい。
            If Not chk.IsNumericChr(Me.txtProductNo.Text) Then
                msg = msgMng.GetMessage("W", "0126", ScreenParameter.LangCode)
                retFlg = True
                Return retFlg
            End If

            '製品番号の11桁の数値を入力して下さい。
            If Me.txtProductNo.Text.Length <> 11 Then
                msg = msgMng.GetMessage("W", "0127", ScreenParameter.LangCode)
                retFlg = True
                Return retFlg
            End If
        End If

        'ユーザーのNo.は半角英数字を入力してください。
        If Not Me.txtUsetNo.Text = String.Empty Then
            ' A non-empty user number is only checked with IsAlphanumericChr; no length rule
            ' applies.
            If Not chk.IsAlphanumericChr(Me.txtUsetNo.Text) Then
                msg = msgMng.GetMessage("W", "0130", ScreenParameter.LangCode)
                retFlg = True
                Return retFlg
            End If
        End If

        If Not Me.txtCasSikibetuNum.Text = String.Empty Then

            ' RemoveEmptyEntries drops blanks between commas, so "a,,b," gives two entries and
            ' stray commas neither count toward the limit nor reach IsCheckDigit.
            splString = Me.txtCasSikibetuNum.Text.Split(casSplitChr, System.StringSplitOptions.RemoveEmptyEntries)

            ' More than 20 entries returns W0241; exactly 20 is still accepted.
            If splString.Count > 20 Then
                msg = msgMng.GetMessage("W", "0241", ScreenParameter.LangCode)
                retFlg = True
                Return retFlg
            End If

            For Each cas As String In splString
                ' Each entry must pass IsCheckDigit; the first one that fails returns W0011 and
                ' the rest are not checked.
                If Not chk.IsCheckDigit(cas) Then
                    msg = msgMng.GetMessage("W", "0011", ScreenParameter.LangCode)
                    retFlg = True
                    Return retFlg
                End If
            Next

        End If

        ' A non-empty containment value must pass IsUnsignedInteger and the IsDoubleByteLen check
        ' with 3 and 3 before its size is tested.
        If Not Me.txtContain.Text = String.Empty Then

            '0以上の整数を入力してください。
            If Not chk.IsUnsignedInteger(Me.txtContain.Text) Then
                msg = msgMng.GetMessage("W", "0163", ScreenParameter.LangCode)
                retFlg = True
                Return retFlg
            End If

            '3桁以下の数値を入力してください。
            If Not chk.IsDoubleByteLen(Me.txtContain.Text, 3, 3) Then
                msg = msgMng.GetMessage("W", "0164", ScreenParameter.LangCode)
                retFlg = True
                Return retFlg
            End If

            '入力可能範囲は0～100の間の整数です。
            If CDbl(Me.txtContain.Text) > 100 Then
                ' For "101", once the earlier checks pass, CDbl gives 101, which is above 100, so
                ' W0212 is returned; "100" itself is accepted.
                msg = msgMng.GetMessage("W", "0212", ScreenParameter.LangCode)
                retFlg = True
                Return retFlg
            End If

        End If


        'ログ出力
        Common.LogOutPut.ProcEndWrtLog()
        '入力値にエラーがない場合
        retFlg = False
        ' Reached only when every non-empty field passed, so msg keeps the value the caller passed
        ' in.
        Return retFlg
    End Function

    ''' <summary>
    ''' Copies the raw text of the search fields into a search key. GetSearchConditionType and
    ''' GetContainType convert the combo values. The product name is passed as typed, since
    ''' SearchKeyCheck does not check it.
    ''' </summary>
    Private Function GetSearchKey() As ProductSelect.SearchKeySihnInfo

        Dim searchKey As New ProductSelect.SearchKeySihnInfo
        Dim splitString As String() = Nothing
        Dim casSplitChr() As Char = {","c}

        searchKey.ProdNo = Me.txtProductNo.Text
        searchKey.UserNo = Me.txtUsetNo.Text
        searchKey.ProdName = Me.txtProductName.Text
        ' Split the same way as in SearchKeyCheck, so the list sent to the query is the one that
        ' was validated; an empty box gives an empty array.
        splitString = Me.txtCasSikibetuNum.Text.Split(casSplitChr, System.StringSplitOptions.RemoveEmptyEntries)

        searchKey.CasNoList = splitString
        searchKey.SearchConditionType = GetSearchConditionType(Me.cmbSearchCondition.SelectedValue)

        searchKey.Contain = Me.txtContain.Text
        searchKey.ContainType = GetContainType(Me.cmbContain.SelectedValue)

        Return searchKey
    End Function

#End Region

    '各種ボタン有効無効設定
    Private Sub SetEnabledButton(isEnabled As Boolean)
        ' Only actions that need a result list are switched; btnAdd, btnImport, btnSearch and
        ' btnClear stay enabled at all times.
        Me.btnAllSelect.Enabled = isEnabled
        Me.btnAllRelease.Enabled = isEnabled

        Me.btnUpdate.Enabled = isEnabled
        Me.btnDelete.Enabled = isEnabled
        Me.btnCopy.Enabled = isEnabled
        Me.btnExport.Enabled = isEnabled
    End Sub

    '検索条件テキストのクリア
    Private Sub ClearText()

        ' Clears the five search text boxes only; combo selections and grid rows are left as they
        ' are for the caller to handle.
        txtProductNo.Text = String.Empty
        txtUsetNo.Text = String.Empty
        txtProductName.Text = String.Empty
        txtCasSikibetuNum.Text = String.Empty
        txtContain.Text = String.Empty

    End Sub

    'メニューボタン押下
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' While HoaldEvent is true the click is ignored; otherwise SetEventStart and SetEventEnd
        ' bracket the work, the pattern every handler in this form repeats.
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' ApplicationExit is inherited and is called here both for the close button and from
            ' FormClosing.
            ApplicationExit()
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '登録ボタン押下
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' A new DbAccess is created for this click; the transaction makes the temporary-data
            ' delete below commit or roll back together with the screen set-up.
            ScreenParameter.DbAcc = New Common.DbAccess
            ScreenParameter.DbAcc.SqlConnect()
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

            '一時保存データの使用確認
            Dim useTemporary As Boolean = False
            ' AndAlso shows the dialog only when temporary data exists; any answer other than Yes
            ' starts a fresh product instead.
            If ProductModule.IsExistsTemporary() AndAlso Controller.MessageDialogControl.ShowYesNoInformation(New Common.MessageManager(ScreenParameter.DbAcc).GetMessage("I", "0001", ScreenParameter.LangCode)) = DialogResult.Yes Then
                useTemporary = True
            End If

            If Not useTemporary Then
                ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode
                ' With no temporary data, a new empty product is prepared in insert mode.
                ScreenParameter.GmnInfo = ProductModule.CreateProductGmnInfo(ScreenParameter.LangCode)
            Else
                Dim prodCode As String = ProductModule.GetTemporaryProdCode()
                ' Restored temporary data opens in update mode when its product code already
                ' exists and in insert mode otherwise; default GHS data is then added.
                If Not ProductModule.IsExistsProduct(prodCode) Then
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode
                Else
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode
                End If
                ScreenParameter.GmnInfo = ProductModule.GetTemporarySihnInfo(prodCode, ScreenParameter.LangCode)
                ProductModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
            End If

            ' The temporary data is deleted on both branches, whether it was used or declined.
            ' Commit comes last, so an exception while preparing or showing PRD002 rolls this
            ' delete back.
            ProductModule.DeleteTemporary()
            ' PRD002.reflectionGmn runs after GmnMode and GmnInfo are set and before the form is
            ' shown.
            My.Forms.PRD002.reflectionGmn()
            Me.Hide()
            My.Forms.PRD002.Show()
            ScreenParameter.DbAcc.Commit()

        Catch ex As Exception
            ' Rollback precedes the rethrow; Finally then closes the connection and sets DbAcc to
            ' Nothing, so the next handler starts with a fresh object.
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '変更ボタン押下
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ScreenParameter.DbAcc = New Common.DbAccess
            Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)
            ScreenParameter.DbAcc.SqlConnect()
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

            ' Update needs exactly one ticked row: none returns W0166 and more than one returns
            ' W0167.
            Dim sihnList As List(Of InfoInterface.GmnSihnInfo) = GetSihnList()
            If sihnList.Count = 0 Then
                ' A Return inside Try still runs Finally, which closes the connection, but it
                ' skips the code after End Try, so the end log and SetEventEnd are called here
                ' first.
                Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0166", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Return
            End If
            If sihnList.Count > 1 Then
                Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0167", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Return
            End If

            ' The count checks above ensure the list holds exactly one item here.
            Dim sihnInfo As InfoInterface.GmnSihnInfo = Common.ListManager.GetFirstListData(Of InfoInterface.GmnSihnInfo)(sihnList)

            '一時保存データの使用確認
            Dim useTemporary As Boolean = False
            If ProductModule.IsExistsTemporary() AndAlso Controller.MessageDialogControl.ShowYesNoInformation(msgMng.GetMessage("I", "0001", ScreenParameter.LangCode)) = DialogResult.Yes Then
                useTemporary = True
            End If

            If Not useTemporary Then
                ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode
                ' Without temporary data the stored product is loaded in update mode and given
                ' default GHS and label data; the temporary branch below adds only GHS data.
                ScreenParameter.GmnInfo = ProductModule.GetProductGmnInfo(sihnInfo.prodNo, ScreenParameter.LangCode, ScreenParameter.GmnMode)
                ProductModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                ProductModule.AddDefLabelData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
            Else
                Dim prodCode As String = ProductModule.GetTemporaryProdCode()
                If Not ProductModule.IsExistsProduct(prodCode) Then
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode
                Else
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode
                End If
                ScreenParameter.GmnInfo = ProductModule.GetTemporarySihnInfo(prodCode, ScreenParameter.LangCode)
                ProductModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
            End If

            ProductModule.DeleteTemporary()
            My.Forms.PRD002.reflectionGmn()
            Me.Hide()
            My.Forms.PRD002.Show()
            ScreenParameter.DbAcc.Commit()

        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    'インポートボタン押下
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ScreenParameter.DbAcc = New Common.DbAccess
            Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)
            ScreenParameter.DbAcc.SqlConnect()
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

            ' When temporary data exists the user must answer Yes before it is deleted; any other
            ' answer leaves through Exit Try, skipping PRD009 and Commit while Finally still
            ' closes the connection.
            If ProductModule.IsExistsTemporary() Then
                If Controller.MessageDialogControl.ShowYesNoInformation(msgMng.GetMessage("I", "0011", ScreenParameter.LangCode)) <> DialogResult.Yes Then
                    Exit Try
                End If
                ProductModule.DeleteTemporary()
            End If

            My.Forms.PRD009.reflectionGmn()
            Me.Hide()
            My.Forms.PRD009.Show()
            ScreenParameter.DbAcc.Commit()

        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    'エクスポートボタン押下
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' No transaction is started, because this handler writes nothing, so the Catch has no
            ' Rollback.
            ScreenParameter.DbAcc = New Common.DbAccess
            Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)
            ScreenParameter.DbAcc.SqlConnect()

            Dim sihnList As List(Of InfoInterface.GmnSihnInfo) = GetSihnList()
            ' Export needs at least one ticked row; unlike update and copy, several rows are
            ' allowed.
            If sihnList.Count = 0 Then
                Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0171", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Return
            End If

            ' The selected list is handed to PRD011 before its reflectionGmn runs and before it is
            ' shown.
            My.Forms.PRD011.ExportProd = sihnList
            My.Forms.PRD011.reflectionGmn()
            Me.Hide()
            My.Forms.PRD011.Show()

        Catch ex As Exception
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '詳細ボタン押下
    Private Sub dgvProductList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProductList.CellContentClick
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim dataCheck As New Common.DataCheck
            Dim prodSelect As New ProductSelect
            ScreenParameter.DbAcc = New Common.DbAccess

            ' Only clicks in the detail column act; the column is matched by reference to the
            ' designer column object.
            If dgvProductList.Columns(e.ColumnIndex) Is productDetail Then
                Try
                    'ヘッダー行は対象外
                    If e.RowIndex < 0 Then
                        Exit Try
                    End If

                    ScreenParameter.DbAcc.SqlConnect()
                    ' The clicked grid row is bound to a DataRowView, which gives the underlying
                    ' DataRow.
                    Dim dr As DataRow = CType(dgvProductList.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                    ScreenParameter.GmnInfo = New InfoInterface.ProductGmnInfo
                    Dim prodNo As String = dataCheck.ConvDBNull(dr("PROD_NO"))
                    ' previewMode is set before GetProductGmnInfo because the mode is passed to it
                    ' as an argument.
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode
                    ScreenParameter.GmnInfo = ProductModule.GetProductGmnInfo(prodNo, ScreenParameter.LangCode, ScreenParameter.GmnMode)
                    ProductModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                    ProductModule.AddDefLabelData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                    My.Forms.PRD002.reflectionGmn()
                    Me.Hide()
                    My.Forms.PRD002.Show()

                Catch ex As Exception
                    Throw
                Finally
                    If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                        ScreenParameter.DbAcc.SqlClose()
                        ScreenParameter.DbAcc = Nothing
                    End If
                End Try
            End If

        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    'クリアボタン押下
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            txtProductNo.Text = String.Empty
            txtUsetNo.Text = String.Empty
            txtProductName.Text = String.Empty
            txtCasSikibetuNum.Text = String.Empty
            txtContain.Text = String.Empty
            ' Both combos return to "1", which GetSearchConditionType maps to bubun and
            ' GetContainType maps to ika.
            cmbSearchCondition.SelectedValue = SEARCHCONDITION_CLEAR
            cmbContain.SelectedValue = CONTAIN_CLEAR
            ' The rows of the current table are cleared in place, so DataSource must already be a
            ' DataTable, as MakeDgvProductList and a search both ensure.
            CType(dgvProductList.DataSource, DataTable).Rows.Clear()
            SetEnabledButton(False)
            SetActiveControl()
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '検索ボタン押下
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim msgMng As Common.MessageManager
            Dim msg As String = String.Empty
            Dim prodSelect As New ProductSelect
            ScreenParameter.DbAcc = New Common.DbAccess
            msgMng = New Common.MessageManager(ScreenParameter.DbAcc)
            ' Searching only reads, so the connection is opened without a transaction.
            ScreenParameter.DbAcc.SqlConnect()

            '入力チェック
            If SearchKeyCheck(msg) Then
                Controller.MessageDialogControl.ShowWarning(msg)
                Exit Try
            End If

            Dim searchKey As ProductSelect.SearchKeySihnInfo = GetSearchKey()
            Dim dt As DataTable
            ' The count query runs first, so an oversized result is refused before any rows are
            ' fetched.
            Dim sihnCount As Integer = prodSelect.GetSihnIchiranCount(searchKey)

            '検索上限件数チェック
            If sihnCount > Integer.Parse(Common.CommonVar.GetSystemConfigValue("SIHN_GMN_SERCH_MAX")) Then
                Dim msgParams As New List(Of String)
                msgParams.Add(Common.CommonVar.GetSystemConfigValue("SIHN_GMN_SERCH_MAX"))
                msg = msgMng.GetMessage("W", "0002", msgParams, ScreenParameter.LangCode)
                Controller.MessageDialogControl.ShowWarning(msg)
                Exit Try
            End If

            '該当データなし
            If sihnCount = 0 Then
                msg = msgMng.GetMessage("W", "0001", ScreenParameter.LangCode)
                Controller.MessageDialogControl.ShowWarning(msg)
                Exit Try
            End If

            SetEnabledButton(True)
            ' The fetched table replaces DataSource, and the DataPropertyName mappings place its
            ' columns; the buttons are enabled both before and after binding.
            dt = prodSelect.GetSihnDataTable(searchKey)
            dgvProductList.DataSource = dt
            SetEnabledButton(True)

        Catch ex As Exception
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '一括選択ボタン押下
    Private Sub btnAllSelect_Click(sender As Object, e As EventArgs) Handles btnAllSelect.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' The checkbox cell is found by the productSelect column's Name; on an empty grid the
            ' loop does nothing.
            For Each row As DataGridViewRow In dgvProductList.Rows
                CType(row.Cells(productSelect.Name), DataGridViewCheckBoxCell).Value = True
            Next
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '一括解除ボタン押下
    Private Sub btnAllRelease_Click(sender As Object, e As EventArgs) Handles btnAllRelease.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            For Each row As DataGridViewRow In dgvProductList.Rows
                ' Mirror of select-all: every row's checkbox is set to False.
                CType(row.Cells(productSelect.Name), DataGridViewCheckBoxCell).Value = False
            Next
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '削除ボタン押下
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ScreenParameter.DbAcc = New Common.DbAccess
            Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)
            ScreenParameter.DbAcc.SqlConnect()
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

            ' The table is captured now so that rows can be removed from it after the commit.
            Dim dt As DataTable = CType(dgvProductList.DataSource, DataTable)
            ' ToList runs the lazy iterator to the end now, so the later removals from dt do not
            ' happen while dgvProductList.Rows is still being enumerated.
            Dim selectRows As List(Of DataRow) = GetProductSelectRow().ToList()
            If selectRows.Count = 0 Then
                ' With nothing ticked W0168 is shown and Exit Try skips the commit.
                Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0168", ScreenParameter.LangCode))
                Exit Try
            End If

            If Controller.MessageDialogControl.ShowYesNoInformation(msgMng.GetMessage("I", "0018", ScreenParameter.LangCode)) = DialogResult.Yes Then
                For Each dr As DataRow In selectRows
                    ' Every product is deleted by number in the same transaction, so one failure
                    ' rolls back all the deletes made by this click.
                    ProductModule.DeleteProduct(GetSihnInfo(dr).prodNo)
                Next
            Else
                ' Clearing the list on No makes the removal loop after the commit do nothing.
                selectRows.Clear()
            End If

            ' This also commits when the user answers No, because nothing was changed then. Rows
            ' are removed from the table only after the commit succeeds.
            ScreenParameter.DbAcc.Commit()
            For Each dr As DataRow In selectRows
                dt.Rows.Remove(dr)
            Next
            ' After removal the first remaining row becomes current, if any rows are left.
            SetActiveControl()

        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    'コピーボタン押下
    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ScreenParameter.DbAcc = New Common.DbAccess
            Dim msgMng As New Common.MessageManager(ScreenParameter.DbAcc)
            ScreenParameter.DbAcc.SqlConnect()
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

            ' Copy, like update, needs exactly one ticked row: W0169 for none and W0170 for
            ' several.
            Dim sihnList As List(Of InfoInterface.GmnSihnInfo) = GetSihnList()
            If sihnList.Count = 0 Then
                Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0169", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Return
            End If
            If sihnList.Count > 1 Then
                Controller.MessageDialogControl.ShowWarning(msgMng.GetMessage("W", "0170", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Return
            End If

            Dim prodSelect As New ProductSelect

            ' Existing temporary data must be discarded with a Yes answer before copying;
            ' otherwise Exit Try leaves without opening PRD002.
            If ProductModule.IsExistsTemporary() Then
                If Controller.MessageDialogControl.ShowYesNoInformation(msgMng.GetMessage("I", "0011", ScreenParameter.LangCode)) <> DialogResult.Yes Then
                    Exit Try
                End If
                ProductModule.DeleteTemporary()
            End If

            Dim sihnInfo As InfoInterface.GmnSihnInfo = Common.ListManager.GetFirstListData(Of InfoInterface.GmnSihnInfo)(sihnList)
            ' copyMode is passed to GetProductGmnInfo, and default GHS and label data are then
            ' added, as in the non-temporary update path.
            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.copyMode
            ScreenParameter.GmnInfo = ProductModule.GetProductGmnInfo(sihnInfo.prodNo, ScreenParameter.LangCode, ScreenParameter.GmnMode)
            ProductModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
            ProductModule.AddDefLabelData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
            My.Forms.PRD002.reflectionGmn()
            Me.Hide()
            My.Forms.PRD002.Show()
            ScreenParameter.DbAcc.Commit()

        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    'ヘルプメニュー押下
    Private Sub tsmiHelp_Click(sender As Object, e As EventArgs) Handles tsmiHelp.Click
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            Dim helpPath As String
            ' Language code "1" opens the guide at GidPathJp; every other code uses GidPathEng.
            If "1" = ScreenParameter.LangCode Then
                helpPath = Common.IoPathManager.GidPathJp
            Else
                helpPath = Common.IoPathManager.GidPathEng
            End If
            ' Process.Start(String) opens the path with the program associated with it; a missing
            ' file surfaces as an exception that is rethrown.
            Process.Start(helpPath)
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '言語メニュー押下
    Private Sub LanguageMenuClick(sender As Object, e As EventArgs)
        If HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ScreenParameter.DbAcc = New Common.DbAccess
            ScreenParameter.DbAcc.SqlConnect()
            Dim langMenuItem As Controller.LanguageMenuItem
            Dim tempManager As Common.TemporaryManager
            Dim optionManager As New Common.OptionManager(ScreenParameter.DbAcc)
            ' The cast holds because AddLanguageStripMenuItem attaches this handler only to
            ' LanguageMenuItem objects.
            langMenuItem = CType(sender, Controller.LanguageMenuItem)

            '選択中の言語と同じ場合は処理しない
            If ScreenParameter.LangCode = langMenuItem.CodeData.Code Then
                Exit Try
            End If

            ' Declining the switch leaves before any transaction is started.
            If Controller.MessageDialogControl.ShowYesNoInformation(New Common.MessageManager(ScreenParameter.DbAcc).GetMessage("I", "0012", ScreenParameter.LangCode)) = DialogResult.No Then
                Exit Try
            End If

            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
            tempManager = New Common.TemporaryManager(ScreenParameter.DbAcc)
            ' Existing temporary data needs a second confirmation; No keeps the current language,
            ' and Yes deletes the data inside the transaction.
            If tempManager.isExistsTemporary() Then
                If Controller.MessageDialogControl.ShowYesNoInformation(New Common.MessageManager(ScreenParameter.DbAcc).GetMessage("I", "0015", ScreenParameter.LangCode)) = DialogResult.No Then
                    Exit Try
                End If
                tempManager.DeleteTemporary()
            End If

            ' LangCode changes before the screen is rebuilt, so reflectionGmnLanguage looks up
            ' every text in the newly chosen language.
            ScreenParameter.LangCode = langMenuItem.CodeData.Code
            ProductModule.SetMessageDialogTitle()
            optionManager.NowSystemDate = DateTime.Now
            ' The new language code is stored with NowSystemDate assigned just before, inside the
            ' same transaction as the temporary-data delete.
            optionManager.UpdateLangCd(ScreenParameter.LangCode)
            ClearText()
            SetEnabledButton(False)
            ' The rebuild binds a new empty grid table, which matches the search fields cleared
            ' and the buttons disabled just above.
            reflectionGmnLanguage()
            ' Commit follows the rebuild, so an exception while rebuilding rolls back both the
            ' stored language and the temporary-data delete.
            ScreenParameter.DbAcc.Commit()
            SetActiveControl()

        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon() Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    '関連画面のクローズ
    Private Sub CloseGmn(sender As Object, e As EventArgs)
        ' The handler removes itself from Application.Idle first, so each registration by
        ' CloseGmn() closes the related screens only once.
        RemoveHandler Application.Idle, AddressOf CloseGmn
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' AutoFormClose is True only while PRD002 to PRD011 are closed, and GmnInfo is cleared
            ' once they are gone.
            AutoFormClose = True
            My.Forms.PRD002.Close()
            My.Forms.PRD003.Close()
            My.Forms.PRD004.Close()
            My.Forms.PRD005.Close()
            My.Forms.PRD006.Close()
            My.Forms.PRD007.Close()
            My.Forms.PRD008.Close()
            My.Forms.PRD009.Close()
            My.Forms.PRD010.Close()
            My.Forms.PRD011.Close()
            AutoFormClose = False
            ScreenParameter.GmnInfo = Nothing
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    Private Sub PRD001_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' When HoaldEvent is True and neither AutoFormClose nor IsApplicationExit is set, closing
        ' is cancelled. When IsApplicationExit is True the form closes without calling
        ' ApplicationExit again. When neither HoaldEvent nor IsApplicationExit is set,
        ' ApplicationExit is called.
        If HoaldEvent Or IsApplicationExit Then
            If HoaldEvent And Not AutoFormClose And Not IsApplicationExit Then
                e.Cancel = True
                Return
            End If
        Else
            SetEventStart()
            Common.LogOutPut.ProcStartWrtLog()

            Try
                ApplicationExit()
            Catch ex As Exception
                Throw
            End Try

            Common.LogOutPut.ProcEndWrtLog()
            SetEventEnd()
        End If
    End Sub

    '画面表示内容の反映
    Friend Sub reflectionGmn()
        ' Other forms can call this to redisplay the screen: buttons are disabled, all texts and
        ' the grid are rebuilt empty, and focus is reset.
        Common.LogOutPut.ProcStartWrtLog()
        SetEnabledButton(False)
        reflectionGmnLanguage()
        SetActiveControl()
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    Friend Sub reflectionControl()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' Only resets focus, leaving search fields, results and button states untouched.
            SetActiveControl()
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    Friend Sub CloseGmn()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' Registers the closing handler on Application.Idle, so the related forms close after
            ' the current event finishes rather than inside it.
            AddHandler Application.Idle, AddressOf CloseGmn
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    Friend Function GetInstance() As PRD001
        Common.LogOutPut.ProcStartWrtLog()
        ' Returns this same form object.
        Return Me
    End Function

    '選択行の取得
    Private Iterator Function GetProductSelectRow() As IEnumerable(Of DataRow)
        ' A lazy iterator: the grid is walked again each time the result is enumerated, yielding
        ' the bound DataRow of every row whose checkbox cell holds True, in display order.
        For Each row As DataGridViewRow In Me.dgvProductList.Rows
            Dim dr As DataRow = CType(row.DataBoundItem, DataRowView).Row
            If CType(row.Cells(Me.productSelect.Name), DataGridViewCheckBoxCell).Value = True Then
                Yield dr
            End If
        Next
    End Function

End Class
