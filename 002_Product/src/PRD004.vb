' Lets the user search a chemical master by comma-separated CAS numbers, a name and a search
' condition, tick rows in the result grid, and move them into a composition grid where each
' component's content rate is edited and totalled. Data enters through reflectionGmn, which builds
' captions and the two bound DataTables once, copies ScreenParameter.GmnInfo into the composition
' grid, and then applies the screen mode. Data leaves through PutGmnData, which writes the grid
' back into GmnInfo sorted by rate before another form is shown or a temporary copy is saved on
' close. Each handler that reaches the database creates a fresh ScreenParameter.DbAcc, connects,
' and closes and clears it in Finally, so the shared connection lasts for one handler. A
' non-empty, positive converted-total text box marks a 100% conversion, which locks rate editing,
' adding and deleting until it is cleared.
Option Compare Text
Option Explicit On
Imports Controller
Imports Common
Imports InfoInterface
Imports InfoInterface.GmnSihnSsiInfo
''' <summary>
'''化学物質の選択画面
''' </summary>
''' <remarks></remarks>
Public Class PRD004

#Region "定数/変数定義"

    ''' <summary>
    ''' Kind keys passed to GetKbnData together with a control name; LIST_HEADER fetches a column
    ''' heading, and LIST_DATA fetches the cell text of the delete column in SetColumn.
    ''' </summary>
    Private Const FORM As String = "0" '単項目.name
    Private Const HELP As String = "0" '単項目.name
    Private Const LIST_HEADER As String = "0"
    Private Const LIST_DATA As String = "1"
    Const GANYU_RITU_ZERO As String = "0"

#End Region

#Region "変数/定数"

    '修正モードのみ設定されます
    Dim maxBstNo As String = String.Empty

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        LogOutPut.ProcStartWrtLog()

        InitializeComponent()
        ' The screen code keys every LanguageData lookup in this form, so it has to be set before
        ' reflectionGmn first runs the caption and column-heading steps.
        MyBase.GmnCode = "PRD004"

        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "リフレクション"

    ''' <summary>
    ''' 表示言語でコントロールを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()
        LogOutPut.ProcStartWrtLog()

        ' IsLangSet makes the captions, combo lists and grid DataTables get built only on the
        ' first reflectionGmn call; later calls go straight to the data and mode steps and reuse
        ' the same bound tables.
        If Not MyBase.IsLangSet Then
            ''フォーム名
            SetFormName()

            ''単項目
            SetToolStripMenu()

            ''コンボボックス
            MakeCmb()

            ''列見出し
            SetColumn()

            ''DataGridView生成
            MakeDgvChemicalList()
            ' Both grid tables must exist before reflectionGmnData runs, because it casts each
            ' grid's DataSource to DataTable and clears it.
            MakeDgvSoseiList()

            Dim lang As New LanguageData(ScreenParameter.DbAcc)
            ' Screen item names are kept on the base form for the whole screen; they are read with
            ' the same language code and screen code as the other lookups.
            MyBase.KoumokuTable = lang.GetGmnName(ScreenParameter.LangCode, GmnCode)

            ' ロード処理
            doLoad()

            ' The flag is set only after doLoad, so an exception in any earlier step leaves it
            ' False and the whole setup is retried on the next call.
            MyBase.IsLangSet = True
        End If

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面項目配置
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()
        Common.LogOutPut.ProcStartWrtLog()

        Dim dc As New DataCheck
        Dim soseiTable As DataTable

        ' Product number and name come from the product part of GmnInfo, while the search inputs
        ' and the result grid are emptied, so each entry to the screen starts with no search.
        txtProductNum.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodNo
        txtProductNm.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodName
        txtCasSikibetuNum.Text = String.Empty
        txtChemicalName.Text = String.Empty

        '化学物質一覧
        CType(dgvChemicalList.DataSource, DataTable).Clear()

        '成分一覧
        soseiTable = SetSoseiItiranDataTable()
        ' SetSoseiItiranDataTable refills and returns the table already bound to the grid, so
        ' assigning it again keeps the same binding.
        dgvSoseiList.DataSource = soseiTable
        ' With no components both totals stay blank instead of "0"; a blank converted total is
        ' what reflectionGmn and the delete handler read as "no 100% conversion applied".
        If dgvSoseiList.Rows.Count = 0 Then
            txtGanyuurituGoukei.Text = ""
            txtKanzanGoukei.Text = ""
        Else
            ' Each total is the column sum from GetTotalGanyuRitu, formatted for display by
            ' TrimSmallNumberZero; for example, rates 60 and 40 give a content total of 100.
            txtGanyuurituGoukei.Text = dc.TrimSmallNumberZero(ProductModule.GetTotalGanyuRitu(soseiTable, SsiInfo.SsiColumnName.ganyuRitu).ToString())
            txtKanzanGoukei.Text = dc.TrimSmallNumberZero(ProductModule.GetTotalGanyuRitu(soseiTable, SsiInfo.SsiColumnName.kanzanRitu).ToString())
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 操作制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()
        LogOutPut.ProcStartWrtLog()

        ' Under Option Compare Text this is a text comparison; the same LangCode "1" test picks
        ' GidPathJp in tsmiHelp_Click.
        If (ScreenParameter.LangCode = "1") Then
            txtChemicalName.ImeMode = ImeMode.On
        Else
            txtChemicalName.ImeMode = ImeMode.Off
        End If

        ' Insert, update and copy modes unlock editing and searching; the two preview modes lock
        ' them. Any other mode leaves the controls as they are.
        Select Case ScreenParameter.GmnMode
            Case ScreenParameter.GMN_MODE.updateMode, _
                ScreenParameter.GMN_MODE.copyMode, ScreenParameter.GMN_MODE.insertMode

                ' Highlight colours on the rate column show that its cells can be edited; the
                ' preview branch sets the selection colours to the grid's normal colours, so a
                ' selected cell does not look editable.
                dgvSoseiList.Columns(ganyuuritu.Name).ReadOnly = False
                dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
                dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionForeColor = SystemColors.HighlightText
                dgvSoseiList.Columns(delete.Name).Visible = True
                btnadd.Enabled = True
                btnChemicaladd.Enabled = True
                txtCasSikibetuNum.ReadOnly = False
                txtChemicalName.ReadOnly = False
                cmbSearchCondition.Enabled = True
                cmbSyuten.Enabled = True
                btnSearch.Enabled = True
                btnClear.Enabled = True
                btnChemicaladd.Enabled = True
                btn100Cnv.Enabled = True
                btnClearCnv.Enabled = True

            Case ScreenParameter.GMN_MODE.previewMode, ScreenParameter.GMN_MODE.multiplePreviewMode
                dgvSoseiList.Columns(ganyuuritu.Name).ReadOnly = True
                dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionBackColor = dgvSoseiList.DefaultCellStyle.BackColor
                dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionForeColor = dgvSoseiList.DefaultCellStyle.ForeColor
                dgvSoseiList.Columns(delete.Name).Visible = False
                btnadd.Enabled = False
                btnChemicaladd.Enabled = False
                txtCasSikibetuNum.ReadOnly = True
                txtChemicalName.ReadOnly = True
                cmbSearchCondition.Enabled = False
                cmbSyuten.Enabled = False
                btnSearch.Enabled = False
                btnClear.Enabled = False
                btnChemicaladd.Enabled = False
                btn100Cnv.Enabled = False
                btnClearCnv.Enabled = False
        End Select
        ' In preview modes the rate validation and delete-click handlers are detached, so editing
        ' or clicking the grid can neither run the rate check nor delete a row. Removing a handler
        ' that is not attached has no effect, so repeated calls are harmless.
        If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or _
            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Then
            UnSetDgvSoseiListCellEvent()
        End If
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 単項目コントロール制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        LogOutPut.ProcStartWrtLog()

        Select Case ScreenParameter.GmnMode
            ''新規、修正、複写
            Case ScreenParameter.GMN_MODE.insertMode, ScreenParameter.GMN_MODE.updateMode, _
               ScreenParameter.GMN_MODE.copyMode
                ' Focus lands in the CAS number box with the caret at the start and nothing
                ' selected, ready for a search.
                MyBase.ActiveControl = txtCasSikibetuNum
                txtCasSikibetuNum.SelectionStart = 0
                txtCasSikibetuNum.SelectionLength = 0

            ''参照、複数参照
            Case ScreenParameter.GMN_MODE.previewMode, ScreenParameter.GMN_MODE.multiplePreviewMode
                ' Preview modes put focus on the product-basic navigation button, because the
                ' search inputs are read-only there.
                MyBase.ActiveControl = btnProductBasic

        End Select

        LogOutPut.ProcEndWrtLog()
    End Sub

#Region "ファンクション非依存のリフレクション処理"
    ''' <summary>
    ''' フォーム＿テキスト表示言語設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        LogOutPut.ProcStartWrtLog()

        Try

            Dim lang As New LanguageData(ScreenParameter.DbAcc)
            Dim gmnControl As New GmnControlManager
            Dim infoGmnNameMst As GmnNameMst

            ' Fetches the caption entry for the form itself, keyed by screen code, form name and
            ' the FORM kind, and passes it to GmnControlManager to set the window text.
            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                            MyBase.Name, FORM)

            gmnControl.SetFormText(infoGmnNameMst, Me)

        Catch ex As Exception

            ' The Catch only rethrows, so on failure the end-of-procedure log entry below is not
            ' written.
            Throw

        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' メニューバー＿テキスト表示言語設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        LogOutPut.ProcStartWrtLog()

        Try

            Dim lang As New LanguageData(ScreenParameter.DbAcc)
            Dim gmnControl As New GmnControlManager
            Dim infoGmnNameMst As GmnNameMst

            ' The help menu item's text is looked up by the item's own name, the same way as the
            ' form caption.
            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                            tsmiHelp.Name, HELP)
            gmnControl.SetToolStripMenuItemText(infoGmnNameMst, tsmiHelp)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コンボボックス生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()
        LogOutPut.ProcStartWrtLog()

        Try

            Dim langData As New LanguageData(ScreenParameter.DbAcc)
            Dim gmnControll As New GmnControlManager
            Dim infoSyutenData As List(Of SyutenData)

            ''出典
            infoSyutenData = langData.GetSyutenListAll(ScreenParameter.LangCode)
            ' A blank SyutenData at index 0 makes the first source entry empty; btnClear_Click
            ' returns to it by setting SelectedIndex to 0.
            infoSyutenData.Insert(0, New SyutenData)
            gmnControll.SetCmbAll(infoSyutenData, cmbSyuten)

            ''検索条件の種類
            gmnControll.SetCmbAll(langData.GetKbnData(ScreenParameter.LangCode, _
               "16"), cmbSearchCondition)

        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 列見出し表示言語設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()
        LogOutPut.ProcStartWrtLog()

        Try

            Dim lang As New LanguageData(ScreenParameter.DbAcc)
            Dim gmnControll As New GmnControlManager
            Dim infoGmnNameMst As GmnNameMst

            ' Each heading is looked up by the grid column's Name, so renaming a column in the
            ' designer without changing the language data leaves its heading unset.
            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                             sentaku.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, sentaku)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                             chemicalbstNo.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, chemicalbstNo)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                  casNum.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, casNum)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                    bstSyuten.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, bstSyuten)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                   chemicalNm.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, chemicalNm)

            ' The delete column gets per-cell text through SetColumnCellText instead of a heading,
            ' which is why it uses LIST_DATA.
            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                  delete.Name, LIST_DATA)
            gmnControll.SetColumnCellText(infoGmnNameMst, delete)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                           ssiBstNo.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, ssiBstNo)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                 soseiCasNum.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, soseiCasNum)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                  ssiSyuten.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, ssiSyuten)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                   soseiChemicalNm.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, soseiChemicalNm)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                  ganyuuritu.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, ganyuuritu)

            infoGmnNameMst = lang.GetKbnData(ScreenParameter.LangCode, GmnCode, _
                                 kanzanritu.Name, LIST_HEADER)
            gmnControll.SetColumnHeaderText(infoGmnNameMst, kanzanritu)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub

#End Region

#End Region

#Region "入力チェック"
    ''' <summary>
    ''' 画面チェック
    ''' </summary>
    ''' <param name="msg">メッセージ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChkData(ByVal sender As Object, ByVal e As System.EventArgs, _
                             ByRef msg As String) As Boolean
        ' Returns True when there is something to report and puts the combined message text in
        ' msg. Only the GHS judge button runs the checks, so for any other sender it returns False
        ' with an empty combined message.
        LogOutPut.ProcStartWrtLog()

        Dim oMessage As New MessageManager(ScreenParameter.DbAcc)
        Dim listMsg As New List(Of String)
        Dim errFlg As Boolean = False

        Try
            '参照モード、複数参照モード
            If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or _
                ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Then
                ' Preview modes return without assigning msg, so the caller keeps the empty string
                ' it passed in.
                Return False
            End If

            ' Each check below re-sums the bound composition table through ProductModule, so the
            ' totals reflect any edits already committed to the table.
            Dim soseiTable As DataTable = CType(dgvSoseiList.DataSource, DataTable)
            'GHS分類判定ボタンをクリック時にチェックを行う
            If sender Is btnGhsJudgeResult Then
                '合計割合の％チェック
                If ProductModule.GetTotalGanyuRitu(soseiTable, SsiInfo.SsiColumnName.ganyuRitu) > 200 Then
                    msg = oMessage.GetMessage("E", "0033", ScreenParameter.LangCode)
                    listMsg.Add(msg)
                    errFlg = True
                ElseIf ProductModule.GetTotalGanyuRitu(soseiTable, SsiInfo.SsiColumnName.ganyuRitu) <> 100 _
                    AndAlso ProductModule.GetTotalGanyuRitu(soseiTable, SsiInfo.SsiColumnName.kanzanRitu) <= 0 Then
                    Dim parameters As New List(Of String)
                    parameters.Add(ProductModule.GetTotalGanyuRitu(soseiTable, SsiInfo.SsiColumnName.ganyuRitu).ToString())
                    msg = oMessage.GetMessage("E", "0032", parameters, ScreenParameter.LangCode)
                    listMsg.Add(msg)
                    errFlg = True
                End If
                '成分が含有率未入力の場合、警告を表示する。
                If ProductModule.GetNullGanyuDataCount(soseiTable, SsiInfo.SsiColumnName.ganyuRitu) > 0 Then
                    msg = oMessage.GetMessage("W", "0180", ScreenParameter.LangCode)
                    listMsg.Add(msg)
                    errFlg = True
                End If
                '成分が最大数を超える場合、時間がかかる旨の警告を表示。
                If soseiTable.Rows.Count > Integer.Parse(CommonVar.GetSystemConfigValue(CommonVar.ConfigValueName.SIHN_SSI_MAX)) Then
                    Dim parameters As New List(Of String)
                    parameters.Add(CommonVar.GetSystemConfigValue(CommonVar.ConfigValueName.SIHN_SSI_MAX))
                    msg = oMessage.GetMessage("W", "0238", parameters, ScreenParameter.LangCode)
                    listMsg.Add(msg)
                    errFlg = True
                End If

            End If
            ' GetAppendMsg joins every collected message into one string, so IsTrans shows all
            ' problems in a single dialog.
            msg = oMessage.GetAppendMsg(listMsg)

        Catch ex As Exception

            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
        Return errFlg
    End Function

    ''' <summary>
    ''' 含有率のチェック
    ''' </summary>
    ''' <param name="checkStr">チェック対象の含有率の文字列</param>
    ''' <param name="checkRow">チェックを行う行番号</param>
    ''' <param name="message">チェックエラー時にメッセージを設定するためのオブジェクト</param>
    ''' <returns>チェック結果(True:エラー無し、False:エラー有)</returns>
    ''' <remarks></remarks>
    Private Function GanyuRituCheck(ByVal checkStr As String, ByVal checkRow As Integer, _
                                        ByRef message As String) As Boolean
        ' Returns True for empty input, so a rate may be left blank; blanks are caught later by
        ' ChkData's empty-rate warning. Non-empty text must pass IsUnsignedInteger first and then
        ' IsDoubleByteLen with bounds 3 and 3. message is assigned only when a check fails.
        LogOutPut.ProcStartWrtLog()
        Dim oMessage As New MessageManager(ScreenParameter.DbAcc)
        Dim result As Boolean = True

        Try
            Dim dc As New DataCheck

            If dc.IsNotEmpty(checkStr) Then
                If Not dc.IsUnsignedInteger(checkStr) Then
                    message = oMessage.GetMessage("W", "0163", ScreenParameter.LangCode)
                    result = False
                ElseIf Not dc.IsDoubleByteLen(checkStr, 3, 3) Then
                    message = oMessage.GetMessage("W", "0164", ScreenParameter.LangCode)
                    result = False
                End If
            End If
            ' The end log and Return sit inside the Try, so an exception from the checks skips the
            ' end log.
            LogOutPut.ProcEndWrtLog()
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "値の設定"
    ''' <summary>
    ''' グローバルに値の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()
        ' Rebuilds the component part of GmnInfo from the grid rows; the previous GmnSihnSsiInfo
        ' object is replaced by a new one. The other forms and ProductModule.InsertTemporary read
        ' the result from ScreenParameter.GmnInfo.
        LogOutPut.ProcStartWrtLog()

        Try
            Dim dc As New DataCheck
            Dim ssiItem As SsiInfo
            Dim dr As DataRow
            Dim soseiInfo As List(Of SsiInfo)
            Dim ganyuritu As String
            Dim kanzanritu As String

            ScreenParameter.GmnInfo.gmnSihnSsiInfo = New GmnSihnSsiInfo
            soseiInfo = New List(Of SsiInfo)

            '成分一覧のデータを設定
            For Each datarows As DataGridViewRow In dgvSoseiList.Rows
                ' Each grid row is read through its bound DataRowView, so rows deleted through the
                ' view in dgvSoseiList_CellContentClick are no longer in the grid and are not
                ' copied.
                dr = CType(datarows.DataBoundItem, DataRowView).Row
                ssiItem.BstNo = dc.ConvDBNull(dr("BST_NO"))
                ssiItem.CasNo = dc.ConvDBNull(dr("CAS_NO"))
                ssiItem.BstName = dc.ConvDBNull(dr("BST_NAME"))
                '含有率
                ganyuritu = dc.ConvDBNull(dr("GANYU_RITU"))
                ' Blank rates and blank converted rates are stored as "0", which keeps the CDec in
                ' the sort below from failing on empty text.
                If ganyuritu <> String.Empty Then
                    ssiItem.GanyuRitu = ganyuritu
                Else
                    ssiItem.GanyuRitu = "0"
                End If
                '換算率
                kanzanritu = dc.ConvDBNull(dr("KANZAN_RITU"))
                If kanzanritu <> String.Empty Then
                    ssiItem.KanzanRitu = kanzanritu
                Else
                    ssiItem.KanzanRitu = "0"
                End If
                ssiItem.Syuten = dc.ConvDBNull(dr("SYUTEN_CD"))
                ssiItem.SyutenName = dc.ConvDBNull(dr("SYUTEN_NAME"))

                soseiInfo.Add(ssiItem)
            Next

            ''ソート
            ScreenParameter.GmnInfo.gmnSihnSsiInfo.soseiJoho = (From ssi As SsiInfo In soseiInfo _
                          Order By CDec(ssi.GanyuRitu) Descending, ssi.BstNo).ToArray

            LogOutPut.ProcEndWrtLog()

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "データグリッドビューの設定"
    ''' <summary>
    ''' 化学物質一覧のデータグリッドビューの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvChemicalList()

        Dim chemicalTable As New DataTable

        dgvChemicalList.AllowUserToAddRows = False
        dgvChemicalList.AllowUserToDeleteRows = False
        dgvChemicalList.AllowUserToOrderColumns = False

        ' AutoGenerateColumns is False, so only the designer columns appear, bound by the
        ' DataPropertyName values set below. The source code column has no grid column but stays
        ' in the table, because DeleteExistsBst and btnadd_Click read it.
        dgvChemicalList.AutoGenerateColumns = False

        ' The selection column sentaku gets no DataPropertyName, so its tick state lives only in
        ' the grid cells and is lost whenever btnSearch_Click replaces the DataSource.
        chemicalbstNo.DataPropertyName = BstInfo.BstColumnName.bstNo
        casNum.DataPropertyName = BstInfo.BstColumnName.casNo
        bstSyuten.DataPropertyName = BstInfo.BstColumnName.syutenName
        chemicalNm.DataPropertyName = BstInfo.BstColumnName.bstName

        chemicalTable.Columns.Add(BstInfo.BstColumnName.bstNo, Type.GetType("System.String"))
        chemicalTable.Columns.Add(BstInfo.BstColumnName.casNo, Type.GetType("System.String"))
        chemicalTable.Columns.Add(BstInfo.BstColumnName.bstName, Type.GetType("System.String"))
        chemicalTable.Columns.Add(BstInfo.BstColumnName.syutenCd, Type.GetType("System.String"))
        chemicalTable.Columns.Add(BstInfo.BstColumnName.syutenName, Type.GetType("System.String"))

        ' btnSearch_Click later replaces this table with the search result, so the result table
        ' must use the same BstInfo column names for the bindings to keep working.
        dgvChemicalList.DataSource = chemicalTable

    End Sub

    ''' <summary>
    ''' 成分一覧のデータグリッドビューの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvSoseiList()

        Dim soseiTable As New DataTable

        dgvSoseiList.AllowUserToAddRows = False
        dgvSoseiList.AllowUserToDeleteRows = False
        dgvSoseiList.AllowUserToOrderColumns = False

        ' Like the result grid, only designer columns show; both rate columns are bound, and the
        ' source code is kept in the table without a visible column.
        dgvSoseiList.AutoGenerateColumns = False

        ssiBstNo.DataPropertyName = SsiInfo.SsiColumnName.bstNo
        soseiCasNum.DataPropertyName = SsiInfo.SsiColumnName.casNo
        ssiSyuten.DataPropertyName = SsiInfo.SsiColumnName.syutenName
        soseiChemicalNm.DataPropertyName = SsiInfo.SsiColumnName.bstName
        ganyuuritu.DataPropertyName = SsiInfo.SsiColumnName.ganyuRitu
        kanzanritu.DataPropertyName = SsiInfo.SsiColumnName.kanzanRitu

        soseiTable.Columns.Add(SsiInfo.SsiColumnName.bstNo, Type.GetType("System.String"))
        soseiTable.Columns.Add(SsiInfo.SsiColumnName.casNo, Type.GetType("System.String"))
        soseiTable.Columns.Add(SsiInfo.SsiColumnName.bstName, Type.GetType("System.String"))
        ' Both rate columns are typed Double, so edited cells are stored as numbers that
        ' GetTotalGanyuRitu can sum; string rates assigned later are converted by the DataTable on
        ' assignment.
        soseiTable.Columns.Add(SsiInfo.SsiColumnName.ganyuRitu, Type.GetType("System.Double"))
        soseiTable.Columns.Add(SsiInfo.SsiColumnName.kanzanRitu, Type.GetType("System.Double"))
        soseiTable.Columns.Add(SsiInfo.SsiColumnName.syutenCd, Type.GetType("System.String"))
        soseiTable.Columns.Add(SsiInfo.SsiColumnName.syutenName, Type.GetType("System.String"))

        dgvSoseiList.DataSource = soseiTable

    End Sub

    ''' <summary>
    ''' 成分一覧テーブルに取得データを設定する
    ''' </summary>
    ''' <returns>成分一覧テーブル</returns>
    ''' <remarks></remarks>
    Private Function SetSoseiItiranDataTable() As DataTable

        ' Refills the table already bound to the composition grid, one row per entry of
        ' gmnSihnSsiInfo.soseiJoho, and returns that same table.
        Dim soseiItiran As DataTable
        Dim dr As DataRow
        Dim gmnData As ProductGmnInfo

        gmnData = ScreenParameter.GmnInfo

        soseiItiran = CType(dgvSoseiList.DataSource, DataTable)
        soseiItiran.Clear()

        For Each soseiJyoho As SsiInfo In gmnData.gmnSihnSsiInfo.soseiJoho.ToList

            dr = soseiItiran.NewRow()

            dr(SsiInfo.SsiColumnName.bstNo) = soseiJyoho.BstNo
            dr(SsiInfo.SsiColumnName.casNo) = soseiJyoho.CasNo
            dr(SsiInfo.SsiColumnName.bstName) = soseiJyoho.BstName
            dr(SsiInfo.SsiColumnName.ganyuRitu) = soseiJyoho.GanyuRitu
            ' A converted rate is copied only when it is non-empty and non-zero, so the "0" that
            ' PutGmnData writes for a blank rate goes back to DBNull here and shows as an empty
            ' cell.
            If Not soseiJyoho.KanzanRitu = String.Empty _
                AndAlso CDec(soseiJyoho.KanzanRitu) <> 0 Then
                dr(SsiInfo.SsiColumnName.kanzanRitu) = soseiJyoho.KanzanRitu
            End If
            dr(SsiInfo.SsiColumnName.syutenCd) = soseiJyoho.Syuten
            dr(SsiInfo.SsiColumnName.syutenName) = soseiJyoho.SyutenName

            soseiItiran.Rows.Add(dr)
        Next

        Return soseiItiran

    End Function

#End Region

#End Region

#Region "検索/選択条件設定"
    ''' <summary>
    ''' 検索条件の調整
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSearchConditionType(ByVal value As Object) As ChemicalSelect.SEARCH_CONDITION
        ' Values other than "1", "2" and "3", including no selection, leave the result at the
        ' enum's zero value.
        GetSearchConditionType = Nothing

        Select Case CStr(value)
            Case "1"
                GetSearchConditionType = ChemicalSelect.SEARCH_CONDITION.bubun
            Case "2"
                GetSearchConditionType = ChemicalSelect.SEARCH_CONDITION.zenpou
            Case "3"
                GetSearchConditionType = ChemicalSelect.SEARCH_CONDITION.kanzen
        End Select
    End Function
#End Region

#Region "イベント"

#Region "SQL関連"
    ''' <summary>
    ''' 化学物質一覧で選択されている選択チェックボックスのデータを取得し、返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Iterator Function GetSelectBstRow() As IEnumerable(Of DataRow)
        ' A lazy iterator that yields the bound DataRow of each ticked row in the result grid.
        ' btnadd_Click turns it into a list with ToList before deleting rows, so the enumeration
        ' never runs over a grid that is changing.
        For Each dgvChemicalRows As DataGridViewRow In dgvChemicalList.Rows
            Dim dgvChemicalDataRow As DataRow = CType(dgvChemicalRows.DataBoundItem, DataRowView).Row
            If CType(dgvChemicalRows.Cells(sentaku.Name), DataGridViewCheckBoxCell).Value = True Then
                Yield dgvChemicalDataRow
            End If
        Next
    End Function
#End Region

#Region "物質の重複チェック/削除"
    ''' <summary>
    ''' 選択された化学物質一覧から、既に成分一覧にあるデータを化学物質の一覧から外す
    ''' </summary>
    ''' <param name="dtBst"></param>
    ''' <remarks></remarks>
    Private Sub DeleteExistsBst(ByVal dtBst As DataTable)

        ' Removes from a fresh search result every row whose BST_NO and SYUTEN_CD both match a
        ' composition row. For example, with bst 10 from source A already in the composition, a
        ' result holding 10/A and 10/B keeps only 10/B. The literal column names must equal the
        ' BstInfo and SsiInfo constants used to build the tables.
        Dim dgvSsiDataTable As DataTable
        dgvSsiDataTable = CType(dgvSoseiList.DataSource, DataTable)

        Dim q3 = From bst In dtBst, ssi In dgvSsiDataTable _
                 Where bst("BST_NO") = ssi("BST_NO") _
                 And bst("SYUTEN_CD") = ssi("SYUTEN_CD") _
                 Select bst

        ' The matches are copied with ToList before removal; removing rows while the cross-join
        ' query is still enumerating dtBst would disturb that enumeration.
        For Each saku As DataRow In q3.ToList()
            dtBst.Rows.Remove(saku)
        Next
    End Sub

    ''' <summary>
    ''' チェックデータに重複物質がないか？
    ''' </summary>
    ''' <param name="drList">チェック対象のデータ</param>
    ''' <returns>True:重複あり、Flase:重複なし</returns>
    ''' <remarks></remarks>
    Private Function IsSsiOverlap(ByVal drList As List(Of DataRow)) As Boolean
        ' Reports True when two selected rows share a substance number, judged on bstNo alone; the
        ' source is ignored, unlike in DeleteExistsBst.
        Dim dc As New DataCheck
        Const NUMBER_OF_ONE As Integer = 1 ''件数が1の場合は重複なしと判断できる為

        Dim Count As Integer = drList.Count
        If Count <= NUMBER_OF_ONE Then
            Return False
        Else
            Dim q = From dr As DataRow In drList.AsEnumerable _
                    Select New With {.bstNo = dc.ConvDBNull(dr(BstInfo.BstColumnName.bstNo))}

            ' The anonymous type's Key property makes GroupBy compare by value. For example,
            ' numbers 5, 7 and 5 form 2 groups against 3 rows, so a duplicate is reported.
            Dim cntGroup As Integer = q.GroupBy(Function(d) New With {Key d.bstNo}).Count
            If Count <> cntGroup Then
                'データが重複している物がある
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' チェックデータに成分一覧と重複するデータがないかをチェック
    ''' </summary>
    ''' <param name="dt">重複を判断されるデータ一覧</param>
    ''' <param name="drList">チェック対象のデータ</param>
    ''' <returns>True:重複あり、Flase:重複なし</returns>
    ''' <remarks></remarks>
    Private Function IsExistsSsi(ByVal dt As DataTable, ByVal drList As List(Of DataRow)) As Boolean
        Dim dc As New DataCheck
        ' An empty composition or an empty selection cannot overlap, so the cross join is skipped.
        If dt.Rows.Count = 0 Or drList.Count = 0 Then
            Return False
        Else
            Dim tableBst = From dr As DataRow In dt.AsEnumerable _
                           Select New With {.bstNo = dc.ConvDBNull(dr(SsiInfo.SsiColumnName.bstNo))}
            Dim listBst = From dr As DataRow In drList.AsEnumerable _
                          Select New With {.bstNo = dc.ConvDBNull(dr(BstInfo.BstColumnName.bstNo))}
            ' A cross join of composition numbers and selected numbers; any equal pair means a
            ' selected substance is already a component, whatever its source.
            Dim q = From talbe In tableBst, list In listBst _
                    Where talbe.bstNo = list.bstNo

            If q.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

#End Region

#Region "データグリッドビュー以外のコントロールの利用可/不可設定"
    ''' <summary>
    ''' データグリッドビュー以外のコントロールの利用可/不可設定
    ''' </summary>
    ''' <param name="isEnable">True-利用可/False-利用不可</param>
    ''' <remarks></remarks>
    Private Sub SetControlEnabled(ByVal isEnable As Boolean)

        ' Disabling also locks the search inputs and add buttons, but enabling restores only the
        ' grids, help menu and navigation buttons. CloseChemicalApp calls reflectionGmnMode right
        ' after enabling to set the rest according to the screen mode.
        If Not isEnable Then
            btnadd.Enabled = False
            btnChemicaladd.Enabled = False
            txtCasSikibetuNum.ReadOnly = True
            txtChemicalName.ReadOnly = True
            cmbSearchCondition.Enabled = False
            cmbSyuten.Enabled = False
            btnSearch.Enabled = False
            btnClear.Enabled = False
        End If
        tsmiHelp.Enabled = isEnable
        dgvChemicalList.Enabled = isEnable
        dgvSoseiList.Enabled = isEnable
        btnGhsJudgeResult.Enabled = isEnable
        btnProductBasic.Enabled = isEnable
    End Sub
#End Region

#Region "成文一覧セルの実行確認イベントの非実行"
    ''' <summary>
    ''' 成分一覧のセルの実行確認イベントの非実行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UnSetDgvSoseiListCellEvent()
        ' Used for preview modes; the CellValidated handler needs no removal here, because it is
        ' attached only from dgvSoseiList_CellValidating.
        RemoveHandler dgvSoseiList.CellValidating, AddressOf dgvSoseiList_CellValidating
        RemoveHandler dgvSoseiList.CellContentClick, AddressOf dgvSoseiList_CellContentClick
    End Sub
#End Region

    ''' <summary>
    ''' GHS分類判定画面表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnGhsJudgeResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGhsJudgeResult.Click
        ' HoaldEvent returns early while another handler is running; SetEventStart and SetEventEnd
        ' bracket the work of this handler.
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            ScreenParameter.DbAcc = New DbAccess
            ScreenParameter.DbAcc.SqlConnect()

            ' IsTrans runs ChkData with this button as sender, so the GHS-specific total,
            ' empty-rate and row-count checks apply. PutGmnData must come before
            ' PRD005.reflectionGmn so the next form reads the current grid, and that call runs
            ' while the connection opened above is still open.
            If IsTrans(sender, e) Then
                PutGmnData()
                My.Forms.PRD005.reflectionGmn()
                Me.Hide()
                My.Forms.PRD005.Show()
            End If

        Catch ex As Exception
            Throw
        Finally
            ' The connection is closed and DbAcc cleared only when a SQL connection exists; the
            ' same pattern closes every database-touching handler in this form.
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 製品基本情報画面表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnProductBasic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProductBasic.Click
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            ScreenParameter.DbAcc = New DbAccess
            ScreenParameter.DbAcc.SqlConnect()

            ' ChkData reports nothing for this sender in any mode, so moving to the product-basic
            ' screen is never blocked and unfinished rates are carried along.
            If IsTrans(sender, e) Then
                PutGmnData()
                My.Forms.PRD002.reflectionGmn()
                Me.Hide()
                My.Forms.PRD002.Show()
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 化学物質選択画面表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnChemicaladd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChemicaladd.Click
        ' Starts the external chemical program for registering substances and hands the end of the
        ' event to CloseChemicalApp. flag records that the program was started, so SetEventEnd is
        ' then left to the Exited handler instead of running here.
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Dim ChemicalSelect As New ChemicalSelect
        Dim flag As Boolean = False
        Try

            ScreenParameter.DbAcc = New DbAccess
            Dim TemporaryManager As New TemporaryManager(ScreenParameter.DbAcc)
            Dim proc As Process
            ScreenParameter.DbAcc.SqlConnect()
            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
            Dim msgManager As New MessageManager(ScreenParameter.DbAcc)

            '出典の種類が0件の場合、処理を中断
            If ChemicalSelect.GetSyutenCount() = 0 Then
                MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0198", ScreenParameter.LangCode))
                Exit Try
            End If

            '化学物質議定画面が起動済なら、meesageを出して、東西物質選定画面をキャンセル
            If TemporaryManager.isExistsChemicalTemporary() Then
                If Not MessageDialogControl.ShowYesNoInformation(msgManager.GetMessage("I", "0033", ScreenParameter.LangCode)) = Windows.Forms.DialogResult.Yes Then
                    Exit Try
                Else
                    TemporaryManager.DeleteChemicalTemporary()
                End If
            End If
            SetControlEnabled(False)
            ' Snapshot of the highest substance number before launch; CloseChemicalApp compares
            ' against it to detect a substance registered by the external program.
            maxBstNo = ChemicalSelect.GetMaxBstNo()

            proc = New Process()
            proc.StartInfo.FileName = IoPathManager.ChemicalExePath
            proc.StartInfo.Arguments = "CHEMICAL_MULTIPLE_INS_MODE"
            ' SynchronizingObject set to the form makes Exited be raised on the form's thread, so
            ' CloseChemicalApp can update controls; EnableRaisingEvents is required for Exited to
            ' fire at all.
            proc.SynchronizingObject = CType(Me, System.ComponentModel.ISynchronizeInvoke)
            proc.EnableRaisingEvents = True
            AddHandler proc.Exited, AddressOf CloseChemicalApp

            flag = True

            ' The commit comes before Start, so the deletion of temporary data is saved before the
            ' external program begins.
            ScreenParameter.DbAcc.Commit()

            proc.Start()

        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()

        If flag = False Then
            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 化学物質選択画面終了イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CloseChemicalApp(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs when the external chemical program exits. It restores the controls for the current
        ' mode and appends to the composition grid the substance with the current highest number,
        ' if that number changed since launch.
        Common.LogOutPut.ProcStartWrtLog()

        Dim chemSelect As New ChemicalSelect
        Dim selectMaxBstNo As String
        Dim drDgv As DataRow
        Dim drGet As DataRow
        Dim dc As New DataCheck

        Try
            ScreenParameter.DbAcc = New DbAccess
            ScreenParameter.DbAcc.SqlConnect()

            SetControlEnabled(True)
            reflectionGmnMode()

            selectMaxBstNo = chemSelect.GetMaxBstNo
            ' Only the single highest-numbered substance is appended; for example, if the number
            ' was 120 at launch and is 123 now, only 123 is added. First() throws when the lookup
            ' returns no row.
            If maxBstNo <> selectMaxBstNo Then

                ' Despite its name, this table is the composition grid's table; its row is filled
                ' using BstInfo column names, which must match the SsiInfo names it was built
                ' with.
                Dim dtdgvChemicalList As DataTable = CType(Me.dgvSoseiList.DataSource, DataTable)
                drGet = chemSelect.GetBstIchiranDataTable(selectMaxBstNo).AsEnumerable().First()
                drDgv = dtdgvChemicalList.NewRow
                drDgv(BstInfo.BstColumnName.bstNo) = selectMaxBstNo
                drDgv(BstInfo.BstColumnName.casNo) = dc.ConvDBNull(drGet(BstInfo.BstColumnName.casNo))
                drDgv(BstInfo.BstColumnName.bstName) = dc.ConvDBNull(drGet(BstInfo.BstColumnName.bstName))
                ' The new component starts with rate 0, so the displayed content total stays
                ' correct without recalculation.
                drDgv(SsiInfo.SsiColumnName.ganyuRitu) = 0
                drDgv(BstInfo.BstColumnName.syutenCd) = dc.ConvDBNull(drGet(BstInfo.BstColumnName.syutenCd))
                drDgv(BstInfo.BstColumnName.syutenName) = dc.ConvDBNull(drGet(BstInfo.BstColumnName.syutenName))
                dtdgvChemicalList.Rows.Add(drDgv)
            End If
            ' Cleared after each comparison, so a later exit cannot compare against a stale
            ' snapshot.
            maxBstNo = String.Empty

        Catch ex As Exception

            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 入力された条件で化学物質を検索し、化学物質一覧に表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim dt As DataTable
        Dim oMessage As MessageManager


        ' Maximum number of comma-separated CAS entries accepted in one search.
        Const casNoNum As Integer = 20

        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()
        Try
            Dim msg As String = String.Empty
            Dim chemSelect As New ChemicalSelect

            Dim searchKeyBstInfo As New ChemicalSelect.SearchKeyBstInfo
            Dim chemicalSelectCount As Integer
            Dim dataChk As New DataCheck

            ScreenParameter.DbAcc = New DbAccess
            oMessage = New MessageManager(ScreenParameter.DbAcc)

            ScreenParameter.DbAcc.SqlConnect()

            Const COMMA As Char = ","c
            Const ONE As Integer = 1

            '|| カンマで分割する
            Dim chkArr() As String = txtCasSikibetuNum.Text.Split({COMMA}, StringSplitOptions.RemoveEmptyEntries)

            If Not txtCasSikibetuNum.Text = "" Then

                If chkArr.Count > casNoNum Then
                    MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0241", ScreenParameter.LangCode))
                    ' Exit Sub skips the log and event-end lines at the bottom, so each early
                    ' return calls them itself; Finally still closes the connection.
                    Common.LogOutPut.ProcEndWrtLog()
                    SetEventEnd()
                    Exit Sub
                End If

                For Each TextLen As String In chkArr
                    ' Each CAS entry must pass IsCheckDigit; the first failure stops the search
                    ' with W0011.
                    If Not dataChk.IsCheckDigit(TextLen) Then
                        MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0011", ScreenParameter.LangCode))
                        Common.LogOutPut.ProcEndWrtLog()
                        SetEventEnd()
                        Exit Sub
                    End If
                Next

            End If
            searchKeyBstInfo.CasNoList = chkArr
            searchKeyBstInfo.BstName = txtChemicalName.Text
            searchKeyBstInfo.SearchConditionType = GetSearchConditionType(cmbSearchCondition.SelectedValue)
            searchKeyBstInfo.SyutenCd = cmbSyuten.SelectedValue

            ' The count is taken before any rows are fetched, so an over-limit search is refused
            ' without loading its results.
            chemicalSelectCount = chemSelect.GetBstIchiranCount(searchKeyBstInfo)

            '取得件数が最大取得可能件数を超えている場合
            If chemicalSelectCount > Integer.Parse(CommonVar.GetSystemConfigValue(CommonVar.ConfigValueName.SIHN_SSI_GMN_BST_SERCH_MAX)) Then
                Dim param As New List(Of String)
                param.Add(CommonVar.GetSystemConfigValue(CommonVar.ConfigValueName.SIHN_SSI_GMN_BST_SERCH_MAX))
                MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0002", _
                                                            param, ScreenParameter.LangCode))
                Exit Try
            End If

            '検索結果 0件の場合
            If chemicalSelectCount = 0 Then
                MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0001", ScreenParameter.LangCode))
                Exit Try
            End If

            dt = chemSelect.GetBstIchiranDataTable(searchKeyBstInfo)
            '||　成分一覧データが入っているときは省く
            DeleteExistsBst(dt)

            ' The search found rows, but all of them are already components, so the user gets a
            ' distinct warning instead of an empty grid.
            If dt.Rows.Count = 0 Then
                MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0240", ScreenParameter.LangCode))
                Exit Try
            End If

            ' Binding the new table replaces the old one and resets every tick in the selection
            ' column.
            dgvChemicalList.DataSource = dt

        Catch ex As Exception

            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 成分一覧表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnadd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnadd.Click
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()
        Try
            Dim dc As New DataCheck
            Dim bstNo As String
            Dim drBst As DataRow
            Dim dt As DataTable
            ScreenParameter.DbAcc = New DbAccess
            Dim oMessage As New MessageManager(ScreenParameter.DbAcc)
            ScreenParameter.DbAcc.SqlConnect()

            dt = CType(dgvSoseiList.DataSource, DataTable)
            Dim selectBstRows As List(Of DataRow)
            selectBstRows = GetSelectBstRow().ToList()

            ' The checks run in a fixed order: nothing ticked, then duplicate numbers within the
            ' selection, then numbers already in the composition. The first failing check shows
            ' its warning and ends the handler.
            If selectBstRows.Count = 0 Then
                MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0181", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Exit Sub
            End If
            If IsSsiOverlap(selectBstRows) Then
                MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0228", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Exit Sub
            End If
            If IsExistsSsi(dt, selectBstRows) Then
                MessageDialogControl.ShowWarning(oMessage.GetMessage("W", "0229", ScreenParameter.LangCode))
                Common.LogOutPut.ProcEndWrtLog()
                SetEventEnd()
                Exit Sub
            End If
            ' Each ticked substance becomes a composition row with rate 0 and no converted rate,
            ' and its result row is deleted so it cannot be added twice.
            For Each dr As DataRow In selectBstRows
                bstNo = dr(BstInfo.BstColumnName.bstNo)

                drBst = dt.NewRow
                drBst(SsiInfo.SsiColumnName.bstNo) = bstNo
                drBst(SsiInfo.SsiColumnName.casNo) = dc.ConvDBNull(dr(BstInfo.BstColumnName.casNo))
                drBst(SsiInfo.SsiColumnName.bstName) = dc.ConvDBNull(dr(BstInfo.BstColumnName.bstName))
                drBst(SsiInfo.SsiColumnName.ganyuRitu) = 0
                drBst(SsiInfo.SsiColumnName.syutenCd) = dc.ConvDBNull(dr(BstInfo.BstColumnName.syutenCd))
                drBst(SsiInfo.SsiColumnName.syutenName) = dc.ConvDBNull(dr(BstInfo.BstColumnName.syutenName))
                dt.Rows.Add(drBst)
                dr.Delete()
            Next

            ' New rows have rate 0, so existing totals stay valid; a blank total becomes "0" once
            ' rows exist, which keeps the later string-to-number arithmetic in btn100Cnv_Click and
            ' the delete handler working on a number.
            If dt.Rows.Count > 0 And txtGanyuurituGoukei.Text = String.Empty Then
                txtGanyuurituGoukei.Text = "0"
            End If

            If dt.Rows.Count > 0 And txtKanzanGoukei.Text = String.Empty Then
                txtKanzanGoukei.Text = "0"
            End If

        Catch ex As Exception

            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

#Region "成文一覧セルの実行確認イベント"
    ''' <summary>
    ''' 成分一覧のセルの実行確認イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvSoseiList_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvSoseiList.CellValidating
        ' Only the rate column is checked. A failure shows the warning and sets e.Cancel, which
        ' keeps the cell in edit mode.
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()
        Dim message As String = ""
        Dim isNotEndEventFlg = False
        Try

            ScreenParameter.DbAcc = New DbAccess

            ScreenParameter.DbAcc.SqlConnect()
            '含有率
            If dgvSoseiList.Columns(e.ColumnIndex) Is ganyuuritu Then
                ' e.FormattedValue is the text being entered, before it is stored in the Double
                ' column.
                If Not Me.GanyuRituCheck(e.FormattedValue, e.RowIndex, message) Then
                    MessageDialogControl.ShowWarning(message)
                    e.Cancel = True
                Else
                    '成分一覧の再計算処理
                    AddHandler dgvSoseiList.CellValidated, AddressOf dgvSoseiList_CellValidated
                    isNotEndEventFlg = True
                End If
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        Common.LogOutPut.ProcEndWrtLog()
        If isNotEndEventFlg = False Then
            SetEventEndNoneIdle()
        End If
    End Sub

    ''' <summary>
    ''' 成分一覧のセル確認済みイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvSoseiList_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' CellValidated has no Handles clause; it runs only after the validating handler attaches
        ' it, and it detaches itself first so it fires once per accepted edit.
        LogOutPut.ProcStartWrtLog()
        RemoveHandler dgvSoseiList.CellValidated, AddressOf dgvSoseiList_CellValidated
        Try

            Dim dc As New DataCheck

            If dgvSoseiList.Columns(e.ColumnIndex) Is ganyuuritu Then
                ' The edited content is put into the row first, so the total below counts it.
                dgvSoseiList.CommitEdit(DataGridViewDataErrorContexts.Commit)

                ' Only the content total is recalculated here; the converted total is not, because
                ' rate edits are locked while a conversion is applied.
                If (dgvSoseiList.Rows.Count > 0) Then
                    Dim dt As DataTable
                    dt = CType(dgvSoseiList.DataSource, DataTable)
                    txtGanyuurituGoukei.Text = dc.TrimSmallNumberZero(ProductModule.GetTotalGanyuRitu(dt, _
                                                                SsiInfo.SsiColumnName.ganyuRitu).ToString())
                End If
                If (dgvSoseiList.Rows.Count = 0) Then
                    txtGanyuurituGoukei.Text = String.Empty
                End If

            End If

        Catch ex As Exception

            Throw
        End Try
        Common.LogOutPut.ProcEndWrtLog()
        ' Ends the event begun in dgvSoseiList_CellValidating, which skipped its own end call.
        SetEventEndNoneIdle()
    End Sub

    ''' <summary>
    ''' 成分一覧のセル内容クリック時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvSoseiList_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSoseiList.CellContentClick
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        LogOutPut.ProcStartWrtLog()

        Try
            Dim dc As New DataCheck
            Dim dt As DataTable

            ' RowIndex is -1 for a header click, so only data-row clicks can delete.
            If e.RowIndex >= 0 Then
                If dgvSoseiList.Columns(e.ColumnIndex) Is delete Then
                    '換算率が適用されていない場合のみ行を削除する
                    If dc.IsEmpty(txtKanzanGoukei.Text) _
                        OrElse txtKanzanGoukei.Text = 0 Then

                        ' The row is deleted from the composition DataTable through its view, so the
                        ' total below reflects the removal.
                        CType(dgvSoseiList.Rows(e.RowIndex).DataBoundItem, DataRowView).Delete()

                        ' After deletion the content total is re-summed from the table, and it
                        ' becomes blank when the last row is gone.
                        If (dgvSoseiList.Rows.Count > 0) Then
                            dt = CType(dgvSoseiList.DataSource, DataTable)
                            txtGanyuurituGoukei.Text = dc.TrimSmallNumberZero(ProductModule.GetTotalGanyuRitu(dt,
                                                                        SsiInfo.SsiColumnName.ganyuRitu).ToString())
                        End If
                        If (dgvSoseiList.Rows.Count = 0) Then
                            txtGanyuurituGoukei.Text = String.Empty
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub
#End Region

#Region "その他のイベント"
    ''' <summary>
    ''' ヘルプ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Dim strHelpPath As String
        Try
            ' Process.Start opens the help path with the program associated with it.
            If "1" = ScreenParameter.LangCode Then
                strHelpPath = IoPathManager.GidPathJp
            Else
                strHelpPath = IoPathManager.GidPathEng
            End If
            Process.Start(strHelpPath)

        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 入力されている条件をクリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If Me.HoaldEvent Then Exit Sub
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()
        Try
            txtCasSikibetuNum.Text = String.Empty
            txtChemicalName.Text = String.Empty
            ' Index 0 of the source combo is the blank entry added in MakeCmb; the search
            ' condition combo goes back to its first entry.
            cmbSyuten.SelectedIndex = 0
            cmbSearchCondition.SelectedIndex = 0
            ' Clears the rows of the bound result table but keeps the binding, so the next search
            ' result can replace it.
            CType(dgvChemicalList.DataSource, DataTable).Clear()
            MyBase.ActiveControl = txtCasSikibetuNum

        Catch ex As Exception
            Throw
        End Try
        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 画面を閉じようとしている際の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PRD004_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyClass.FormClosing
        Dim msgDialog As DialogResult
        ' While another handler runs, closing is cancelled unless AutoFormClose or
        ' IsApplicationExit allows it; during an application exit the close goes ahead without
        ' asking.
        If Me.HoaldEvent Or Me.IsApplicationExit Then
            If Me.HoaldEvent And Not Me.AutoFormClose And Not Me.IsApplicationExit Then
                e.Cancel = True
            End If
        Else
            SetEventStart()
            LogOutPut.ProcStartWrtLog()
            Try
                ScreenParameter.DbAcc = New DbAccess
                ScreenParameter.DbAcc.SqlConnect()

                ' Copy and preview modes exit without asking; the other modes ask Yes, No or
                ' Cancel.
                If (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.copyMode Or
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode) Then

                    ApplicationExit()
                Else

                    Dim msgManager As MessageManager
                    msgManager = New MessageManager(ScreenParameter.DbAcc)

                    '"画面を閉じますか？"という問い合わせメッセージを表示。

                    msgDialog = MessageDialogControl.ShowYesNoCancelInformation(msgManager.GetMessage("I", "0002", ScreenParameter.LangCode))
                    If msgDialog = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    Else
                        ' Yes saves the current grid as temporary data inside a transaction before
                        ' exiting; No exits without saving; Cancel keeps the form open.
                        If msgDialog = Windows.Forms.DialogResult.Yes Then
                            ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                            PutGmnData()
                            ProductModule.InsertTemporary(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                            ScreenParameter.DbAcc.Commit()
                        End If
                        ApplicationExit()
                    End If
                End If

            Catch ex As Exception
                ScreenParameter.DbAcc.Rollback()
                Throw
            Finally
                If Not ScreenParameter.DbAcc.IsNullSqlCon Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing
                End If
            End Try
            LogOutPut.ProcEndWrtLog()
            SetEventEnd()
        End If
    End Sub
#End Region

#End Region

#Region "イベント以外に呼ばれる処理"
    ''' <summary>
    ''' 換算初期化処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClearCnv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearCnv.Click
        ' Removes a 100% conversion. The grid is first saved into GmnInfo, which sorts it by rate,
        ' and is then rebuilt from that array without converted rates, so rows also come back in
        ' sorted order.
        LogOutPut.ProcStartWrtLog()

        Dim soseiInfo As List(Of SsiInfo)
        Dim soseiTable As DataTable
        Dim dr As DataRow
        Dim gmnData As ProductGmnInfo

        ''現在の画面の値をグローバル領域に設定
        PutGmnData()
        gmnData = ScreenParameter.GmnInfo
        soseiTable = CType(dgvSoseiList.DataSource, DataTable)

        'クリア
        soseiTable.Clear()

        soseiInfo = (From sosei As SsiInfo In gmnData.gmnSihnSsiInfo.soseiJoho).ToList()

        For Each soseiJyoho As SsiInfo In soseiInfo

            dr = soseiTable.NewRow()

            dr(SsiInfo.SsiColumnName.bstNo) = soseiJyoho.BstNo
            dr(SsiInfo.SsiColumnName.casNo) = soseiJyoho.CasNo
            dr(SsiInfo.SsiColumnName.bstName) = soseiJyoho.BstName
            dr(SsiInfo.SsiColumnName.ganyuRitu) = soseiJyoho.GanyuRitu
            dr(SsiInfo.SsiColumnName.syutenCd) = soseiJyoho.Syuten
            dr(SsiInfo.SsiColumnName.syutenName) = soseiJyoho.SyutenName

            soseiTable.Rows.Add(dr)
        Next

        ' A blank converted total is the flag that reflectionGmn, ChkData and the delete handler
        ' read as "no conversion applied".
        txtKanzanGoukei.Text = ""

        dgvSoseiList.Columns(ganyuuritu.Name).ReadOnly = False
        dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
        dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionForeColor = SystemColors.HighlightText

        btnChemicaladd.Enabled = True
        btnadd.Enabled = True
        lblCnvInfo.Visible = False

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 100％換算処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn100Cnv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn100Cnv.Click
        ' Fills the converted column so that the rates are scaled to sum to about 100, then locks
        ' rate editing and adding until btnClearCnv_Click. The grid is saved through PutGmnData
        ' and rebuilt in rate order.
        LogOutPut.ProcStartWrtLog()

        Dim soseiInfo As List(Of SsiInfo)
        Dim soseiTable As DataTable
        Dim dr As DataRow
        Dim gmnData As ProductGmnInfo
        Dim fraction As Decimal
        ' 10^3 yields a Double, stored as Decimal 1000, so converted rates are rounded to three
        ' decimal places.
        Dim rounder As Decimal = 10 ^ 3
        Dim dc As New DataCheck

        ''現在の画面の値をグローバル領域に設定
        PutGmnData()
        gmnData = ScreenParameter.GmnInfo
        soseiTable = CType(dgvSoseiList.DataSource, DataTable)

        'クリア
        soseiTable.Clear()

        soseiInfo = (From sosei As SsiInfo In gmnData.gmnSihnSsiInfo.soseiJoho).ToList()

        For Each soseiJyoho As SsiInfo In soseiInfo

            dr = soseiTable.NewRow()

            dr(SsiInfo.SsiColumnName.bstNo) = soseiJyoho.BstNo
            dr(SsiInfo.SsiColumnName.casNo) = soseiJyoho.CasNo
            dr(SsiInfo.SsiColumnName.bstName) = soseiJyoho.BstName
            dr(SsiInfo.SsiColumnName.ganyuRitu) = soseiJyoho.GanyuRitu
            '成分一覧の含有率の合計値が0ではない場合
            If txtGanyuurituGoukei.Text <> 0 Then
                '100%換算率
                fraction = Math.Floor(soseiJyoho.GanyuRitu * 100 / txtGanyuurituGoukei.Text * rounder + 0.5) / rounder
            End If
            dr(SsiInfo.SsiColumnName.kanzanRitu) = fraction.ToString()
            dr(SsiInfo.SsiColumnName.syutenCd) = soseiJyoho.Syuten
            dr(SsiInfo.SsiColumnName.syutenName) = soseiJyoho.SyutenName

            soseiTable.Rows.Add(dr)
        Next

        ' A positive converted total marks the conversion as applied, which is what reflectionGmn
        ' checks when the screen is shown again.
        txtKanzanGoukei.Text = dc.TrimSmallNumberZero(ProductModule.GetTotalGanyuRitu(soseiTable, _
                                                                SsiInfo.SsiColumnName.kanzanRitu).ToString())

        dgvSoseiList.Columns(ganyuuritu.Name).ReadOnly = True
        dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionBackColor = dgvSoseiList.DefaultCellStyle.BackColor
        dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionForeColor = dgvSoseiList.DefaultCellStyle.ForeColor

        btnChemicaladd.Enabled = False
        btnadd.Enabled = False
        lblCnvInfo.Visible = True

        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "外部から参照可能なリフレクション処理"
    ''' <summary>
    ''' 他の画面から呼ばれる
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()
        ' Entry point used by other forms before they show this one. The order matters: captions
        ' and tables are built once, then data is loaded, then mode rules are applied, then focus
        ' is set. On the first call ScreenParameter.DbAcc must be connected, because the language
        ' step reads through it.
        LogOutPut.ProcStartWrtLog()

        Dim dc As New DataCheck

        reflectionGmnLanguage()
        reflectionGmnData()
        reflectionGmnMode()
        SetActiveControl()

        ''Conversion rate applied flag
        If dc.IsNotEmpty(txtKanzanGoukei.Text) AndAlso txtKanzanGoukei.Text > 0 Then

            dgvSoseiList.Columns(ganyuuritu.Name).ReadOnly = True
            dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionBackColor = dgvSoseiList.DefaultCellStyle.BackColor
            dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionForeColor = dgvSoseiList.DefaultCellStyle.ForeColor
            btnChemicaladd.Enabled = False
            btnadd.Enabled = False
            lblCnvInfo.Visible = True

        Else

            dgvSoseiList.Columns(ganyuuritu.Name).ReadOnly = False
            dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
            dgvSoseiList.Columns(ganyuuritu.Name).DefaultCellStyle.SelectionForeColor = SystemColors.HighlightText
            btnChemicaladd.Enabled = True
            btnadd.Enabled = True
            lblCnvInfo.Visible = False

        End If

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 他の画面から呼ばれる(リフレクション処理によるコントロールを利用する場合)
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        ' Only re-applies the focus rules; data, mode and captions are left as they are.
        LogOutPut.ProcStartWrtLog()

        Try

            SetActiveControl()

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "トランザクション処理"
    ''' <summary>
    ''' 値の入力チェックを実施する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Protected Overrides Function IsTrans(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) As Boolean
        ' Inverts ChkData: True means the move may go ahead. Any reported problem is shown in one
        ' warning dialog, and the move is refused.
        LogOutPut.ProcStartWrtLog()

        Dim msg As String = ""
        Dim rtn As Boolean = True

        If ChkData(sender, e, msg) = True Then
            MessageDialogControl.ShowWarning(msg)
            rtn = False
        End If

        LogOutPut.ProcEndWrtLog()

        Return rtn
    End Function
#End Region

End Class
