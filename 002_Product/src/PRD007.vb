' Shows and edits the target-organ toxicity rows of one product's GHS classification, for one
' classification code and one classification country. reflectionGmn is the entry point. It maps
' GhsClassCd to _thKbn, builds the grid and localized texts on the first call only, loads the
' matching rows from GmnInfo into a bound DataTable, and sets editability by GmnMode. The grid's
' DataTable is the working copy that the Add and delete actions change. btnClose validates through
' IsTrans, writes the rows back into GmnInfo with PutGmnData, refreshes PRD005 and switches to it.
' Cancel and the window close switch back without writing.
Option Compare Text

Imports Common
Imports Controller
Imports GHS
Imports InfoInterface

''' <summary>
''' Product targeted organ
''' </summary>
''' <remarks></remarks>
Public Class PRD007
#Region "Constant"
#Region "Const ComboBox"
    ''' <summary>画面定数(フォーム)</summary>
    ''' <remarks></remarks>
    Private Const FORM As String = "0"
    ''' <summary>画面定数(Help)</summary>
    ''' <remarks></remarks>
    Private Const HELP As String = "0"
    ''' <summary>画面定数(一覧ヘッダー)</summary>
    ''' <remarks></remarks>
    Private Const LIST_HEADER As String = "0"
    ''' <summary>画面定数(一覧データ)</summary>
    ''' <remarks></remarks>
    Private Const LIST_DATA As String = "1"
#End Region
#Region "Const IdoKbnTxt"
    ''' <summary>
    ''' Keys passed to GetKbnData for the title label. GetGmnTitle picks the first for _thKbn "1"
    ''' and the second for "2".
    ''' </summary>
    Private Const TANKAI_TITLT As String = "0"
    Private Const HANPUKU_TITLT As String = "1"
#End Region
#Region "Const BtnCancel"
    ''' <summary>
    ''' <para>ボタンテキスト定数</para>
    ''' <para>「前画面」を示す。</para>
    ''' </summary>
    ''' <remarks></remarks>
    Private Const DEF_BTN_CANCEL As String = "0"
    ''' <summary>
    ''' Key for the cancel button's text in preview modes, where reflectionGmnMode swaps the button
    ''' label.
    ''' </summary>
    Private Const PRE_MODE_BTN_CANCEL As String = "1"
#End Region
    Private Const NONE_SELECT_ITEM As String = "-"

#End Region

    ''' <summary>
    ''' Holds "1" or "2" once reflectionGmn has seen GhsClassCd 214 or 215. Together with
    ''' BnriCountryCd it selects which entries of ghsThzInf this screen reads, replaces and writes.
    ''' </summary>
    Private _thKbn As String

    ''' <summary>GHS分類画面の表示言語のロード</summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()

        ' Form name, help menu, grid, column texts and the screen-name table are set up only once
        ' per form instance, guarded by IsLangSet. The combo lists are rebuilt on every call
        ' because their contents depend on _thKbn.
        ProcStartWrtLog()

        If IsLangSet = False Then

            'フォーム名を設定
            SetFormName()

            'ヘルプの設定
            SetToolStripMenu()

            'DataGridView
            MakeDgvProductTargetOrgan()

            'DataGridViewのColumn
            SetColumn()

            '言語データを画面に適用
            Dim gl As New LanguageData(DbAcc)
            ' KoumokuTable is filled before doLoad is called.
            KoumokuTable = gl.GetGmnName(LangCode, GmnCode)

            doLoad()

            'ロード完了
            IsLangSet = True
        End If

        'コンボボックスのセット
        MakeCmb()

        ' MakeCmb runs outside the IsLangSet guard, so a second visit with a different
        ' classification code gets the matching kubun list.
        ProcEndWrtLog()
    End Sub

    ''' <summary>GHS分類画面の表示項目にデータをロード</summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()

        ' Assumes reflectionGmnLanguage has already bound a DataTable to the grid; reflectionGmn
        ' calls the two in that order.
        ProcStartWrtLog()

        '製品情報
        txtProductNum.Text = GmnInfo.gmnSihnInfo.prodNo
        txtProductName.Text = GmnInfo.gmnSihnInfo.prodName

        '画面上部のタイトルに表示する文字列(製品の特定標的臓器毒性)
        lblProductTargetOrgan.Text = GetGmnTitle(_thKbn)

        ' The grid's own bound table is refilled in place rather than replaced, so the column
        ' bindings and combo sources stay attached.
        Dim prodTargetThzDataTable As DataTable
        prodTargetThzDataTable = CType(dgvProductTargetOrgan.DataSource, DataTable)
        'データの設定
        SetProductTargetThzDataTable(prodTargetThzDataTable, GmnInfo.gmnSihnGhsInfo.ghsThzInf.ToList)

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面の挙動を設定する。
    ''' </summary>
    Private Sub reflectionGmnMode()

        ' Two passes over GmnMode: the first sets editability and the second sets the cancel
        ' button label. Any mode ranked below previewMode counts as editable. A mode above
        ' multiplePreviewMode matches neither case and keeps whatever the controls already show.
        ProcStartWrtLog()

        'デフォルト表示の場合、ボタンテキストをデフォルトの状態にする。
        'プレビュー表示の場合、「前画面」ボタンのテキストを変更し、GHS分類の新規作成時に遷移すべき画面とは異なる画面を呼び出す。
        Dim gl As New LanguageData(DbAcc)
        Dim kbnData As GmnNameMst

        'モード別の参照権限設定
        Select Case GmnMode
            ' Editable modes show the delete button column, enable Add and show the close button
            ' that saves.
            Case Is < GMN_MODE.previewMode
                dgvProductTargetOrgan.ReadOnly = False
                dgvProductTargetOrgan.Columns(delete.Name).Visible = True
                btnAdd.Enabled = True
                btnClose.Visible = True
            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                '選択ボタン列は非表示にし、グリッドはクリック操作を無効にする。
                dgvProductTargetOrgan.ReadOnly = True
                dgvProductTargetOrgan.Columns(delete.Name).Visible = False
                btnAdd.Enabled = False
                btnClose.Visible = False
        End Select

        'モード別の設定
        Select Case GmnMode

            Case Is < GMN_MODE.previewMode

                ' The label is changed only when a master row exists; otherwise the designer or
                ' previous text stays.
                kbnData = gl.GetKbnData(LangCode, GmnCode, btnCancel.Name, DEF_BTN_CANCEL)
                If IsNothing(kbnData) = False Then
                    btnCancel.Text = kbnData.KmkName
                End If

            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                kbnData = gl.GetKbnData(LangCode, GmnCode, btnCancel.Name, PRE_MODE_BTN_CANCEL)
                If IsNothing(kbnData) = False Then
                    btnCancel.Text = kbnData.KmkName
                End If
        End Select

        'イベントのセットを「初期表示」・「プレビュー起動」ではおこなわない。
        If GmnMode = GMN_MODE.previewMode And GmnMode = GMN_MODE.multiplePreviewMode Then
            RemoveHandler dgvProductTargetOrgan.CellContentClick, AddressOf dgvProductTargetOrgan_CellContentClick
        End If

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 各コントロールへのフォーカス設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()

        ' The focus target matches the mode: Add in editable modes and Cancel in preview modes,
        ' where Add is disabled.
        ProcStartWrtLog()

        'デフォルト表示の場合、フォーカスを「追加」ボタンに設定する。
        'プレビュー表示の場合、フォーカスを「前へ」ボタンに設定する。
        Select Case GmnMode
            Case Is < GMN_MODE.previewMode
                ActiveControl = btnAdd
            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                ActiveControl = btnCancel
        End Select

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面名の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        ' Sets the window title from the language master, keyed by the form's own Name with the
        ' FORM key.
        ProcStartWrtLog()

        Try
            Dim gl As New LanguageData(DbAcc)
            Dim clsGmnControlManager As New GmnControlManager
            Dim kbnData As GmnNameMst = gl.GetKbnData(LangCode, GmnCode, Name, FORM)
            clsGmnControlManager.SetFormText(kbnData, Me)

        Catch ex As System.Exception
            Throw
        End Try

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' ヘルプメニュー名の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        ' Sets the help menu caption from the language master, keyed by the menu item's Name.
        ProcStartWrtLog()

        Try
            Dim gl As New LanguageData(DbAcc)
            Dim clsGmnControlManager As New GmnControlManager
            Dim kbnData As GmnNameMst = gl.GetKbnData(LangCode, GmnCode, tsmiHelp.Name, HELP)
            clsGmnControlManager.SetToolStripMenuItemText(kbnData, tsmiHelp)

        Catch ex As System.Exception
            Throw
        End Try

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' <para>コンボボックスの設定</para>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()
        ' Fills the three combo-box columns. The classification list is trimmed, given a leading
        ' "-" entry with code "0" and renumbered. The organ list only gets the leading "0" entry.
        ' The route list is used as loaded.
        ProcStartWrtLog()

        Try
            Dim gl As New LanguageData(DbAcc)
            Dim clsGmnControlManager As New GmnControlManager
            Dim ghsKbnList As List(Of GhsKbnMst)
            Dim zoukiList As List(Of CodeMst)
            Dim ghsClassCd As String = String.Empty

            ' _thKbn maps back to the class code: "1" gives "214" and "2" gives "215". Any other
            ' value leaves ghsClassCd empty for the lookup.
            If _thKbn = 1 Then
                ghsClassCd = "214"
            ElseIf _thKbn = 2 Then
                ghsClassCd = "215"
            End If

            '分類
            ghsKbnList = gl.GetGhsKbnList(LangCode, ghsClassCd)

            '未区分を削除する
            DelNotClassified(ghsKbnList)

            'デフォルト項目で未選択を追加する
            AddDefClassiItem(ghsKbnList)

            'データセット
            clsGmnControlManager.SetCmbAll(ghsKbnList, kubun, "KBN_CD")

            '器官
            zoukiList = gl.GetKbnDataList(LangCode, "7")

            '器官一覧にデフォルト項目で未選択を追加する
            AddDefZoukiItem(zoukiList)

            'データセット
            clsGmnControlManager.SetCmbAll(zoukiList, zouki, "ZOUKI_CD")

            '曝露経路
            clsGmnControlManager.SetCmbAll(gl.GetKbnDataList(LangCode, "8"), bakurokeiro, "KEIRO_CD")

        Catch ex As System.Exception
            Throw
        End Try

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 一覧ヘッダーの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()
        ' The delete column gets its button cell text through the LIST_DATA key. The other three
        ' get header text through LIST_HEADER.
        ProcStartWrtLog()

        Try
            Dim gl As New LanguageData(DbAcc)
            Dim clsGmnControlManager As New GmnControlManager

            Dim kbnData As GmnNameMst = gl.GetKbnData(LangCode, GmnCode, delete.Name, LIST_DATA)
            clsGmnControlManager.SetColumnCellText(kbnData, delete)

            kbnData = gl.GetKbnData(LangCode, GmnCode, kubun.Name, LIST_HEADER)
            clsGmnControlManager.SetColumnHeaderText(kbnData, kubun)

            kbnData = gl.GetKbnData(LangCode, GmnCode, zouki.Name, LIST_HEADER)
            clsGmnControlManager.SetColumnHeaderText(kbnData, zouki)

            kbnData = gl.GetKbnData(LangCode, GmnCode, bakurokeiro.Name, LIST_HEADER)
            clsGmnControlManager.SetColumnHeaderText(kbnData, bakurokeiro)

        Catch ex As System.Exception
            Throw
        End Try

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' DataGridView作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvProductTargetOrgan()

        Dim dt As New DataTable
        '1行目を追加ボタンで作成しないための設定
        dgvProductTargetOrgan.AllowUserToAddRows = False

        '1行目を削除ボタンで削除しないための設定
        dgvProductTargetOrgan.AllowUserToDeleteRows = False

        '列順序をユーザ操作で変更を許可しない
        dgvProductTargetOrgan.AllowUserToOrderColumns = False

        '列を自動生成しない
        dgvProductTargetOrgan.AutoGenerateColumns = False

        '器官データを設定するDataTable作成
        dt.Columns.Add("KBN_CD", Type.GetType("System.String"))
        dt.Columns.Add("ZOUKI_CD", Type.GetType("System.String"))
        dt.Columns.Add("KEIRO_CD", Type.GetType("System.String"))

        'バインド
        dgvProductTargetOrgan.DataSource = dt

    End Sub

    ''' <summary>
    ''' データ チェック
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChkData(ByRef msg As Object) As Boolean

        ' Runs every check and gathers all warnings instead of stopping at the first one. A True
        ' result means at least one error. msg receives the warnings joined by GetAppendMsg.
        ProcStartWrtLog()

        Dim msgClass As New MessageManager(DbAcc)
        Dim msgList As New List(Of String)
        Dim hasError As Boolean = False

        Try

            'プレビュー時はチェックしない
            If GmnMode = GMN_MODE.previewMode Or GmnMode = GMN_MODE.multiplePreviewMode Then
                ' Preview modes report no error, so IsTrans passes without looking at the grid.
                Return False
            End If

            Dim dt As DataTable = CType(dgvProductTargetOrgan.DataSource, DataTable)

            '重複行がある場合
            If IsOverlap(dt) Then
                msg = msgClass.GetMessage("W", "0187", LangCode)
                msgList.Add(CStr(msg))
                hasError = True
            End If

            '第1石油類の組合せがエラーの場合
            If _thKbn = 1 AndAlso IsZoukiKeiroErr(dt) Then
                msg = msgClass.GetMessage("W", "0188", LangCode)
                msgList.Add(CStr(msg))
                hasError = True
            End If

            '未選択がある場合
            If IsNoneSelect(dt) Then
                msg = msgClass.GetMessage("W", "0046", LangCode)
                msgList.Add(CStr(msg))
                hasError = True
            End If

            'データ数チェック
            If dt.Rows.Count > Integer.Parse(CommonVar.GetSystemConfigValue("SIHN_THZ_MAX")) Then
                Dim argList As New List(Of String)
                argList.Add(CommonVar.GetSystemConfigValue("SIHN_THZ_MAX"))
                msg = msgClass.GetMessage("W", "0239", argList, LangCode)
                msgList.Add(CStr(msg))
                hasError = True
            End If


            ' Runs even when no check failed, so msg is always overwritten with the joined result
            ' of the list.
            msg = msgClass.GetAppendMsg(msgList)

        Catch ex As System.Exception
            Throw
        End Try

        ProcEndWrtLog()

        Return hasError


    End Function

    ''' <summary>
    ''' <para>データ更新</para>
    ''' <para>DBを更新する。</para>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()

        ' Replaces this screen's slice of ghsThzInf with the rows in the grid. The slice is the
        ' entries whose country and _thKbn match, and the entries of every other country and
        ' toxicity type are kept.
        ProcStartWrtLog()

        Try
            Dim backThzList As List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo)

            ' ToList gives a separate list, so the removals below do not change the stored array
            ' until it is reassigned at the end.
            backThzList = GmnInfo.gmnSihnGhsInfo.ghsThzInf.ToList

            '現状の選択内容をコピー
            CopyThzList(GetSelectThzList(backThzList))

            '現状の選択領域と国連コード、特定標的毒区分が一致する行を削除
            RemoveThzList(backThzList)

            ' Builds fresh entries from the grid rows and numbers renban again from 1. For
            ' example, a grid with rows A, B and C becomes renban "1", "2" and "3", whatever their
            ' earlier numbers were.
            Dim thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) = GetSelectThzList()

            '再集計の判断

            If 0 < thzList.Count Then
                '分類区分＝区分外とする
                'キーのGHS分類を取得
                Dim sihnGhs As GmnSihnGhsInfo.SihnGhsInfo
                ' Only when at least one row was selected is the kbnCd of the GHS entry keyed by
                ' BnriCountryCd and GhsClassCd set to "35". An empty grid leaves that entry
                ' unchanged.
                sihnGhs = ProductModule.GetGhsInfo(GmnInfo.gmnSihnGhsInfo.ghsInf, BnriCountryCd, GhsClassCd)
                sihnGhs.kbnCd = "35"
            End If

            'backThzListに選択内容を追加し、上書きする。
            backThzList.AddRange(thzList)

            ' The merged list becomes the new array: other entries first, then this screen's rows
            ' in grid order.
            GmnInfo.gmnSihnGhsInfo.ghsThzInf = backThzList.ToArray

            ProcEndWrtLog()

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 特定標的毒区分、国連コードに一致し、無効でないデータをコピー
    ''' </summary>
    ''' <param name="thzList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CopyThzList(ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo)) As List(Of GmnSihnGhsInfo.SihnThzInfo)

        ' Copies each of the six fields into a new instance, giving a list whose elements are
        ' separate objects from the input's.
        Dim retList As List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo) = New List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo)
        Dim retThz As InfoInterface.GmnSihnGhsInfo.SihnThzInfo

        For Each thz In thzList

            retThz = New InfoInterface.GmnSihnGhsInfo.SihnThzInfo()

            retThz.bnriCountryCd = thz.bnriCountryCd
            retThz.thKbn = thz.thKbn
            retThz.renban = thz.renban
            retThz.kbnCd = thz.kbnCd
            retThz.zoukiCd = thz.zoukiCd
            retThz.keiroCd = thz.keiroCd

            retList.Add(retThz)

        Next

        Return retList

    End Function

    ''' <summary>
    ''' 2つのリストの内容が一致するかを返す
    ''' </summary>
    ''' <param name="thzList"></param>
    ''' <param name="backThzList"></param>
    ''' <returns>True:一致</returns>
    ''' <remarks></remarks>
    Private Function IsDiffThz(ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo), ByVal backThzList As List(Of GmnSihnGhsInfo.SihnThzInfo)) As Boolean

        '件数が異なる
        If thzList.Count <> backThzList.Count Then
            Return False
        End If

        ' Joins on country, toxicity type, classification, organ and route; renban is not part of
        ' the key.
        Dim q = From thz In thzList _
                Join backThz In backThzList _
                On thz.bnriCountryCd Equals backThz.bnriCountryCd _
                And thz.thKbn Equals backThz.thKbn _
                And thz.kbnCd Equals backThz.kbnCd _
                And thz.zoukiCd Equals backThz.zoukiCd _
                And thz.keiroCd Equals backThz.keiroCd

        '一致する件数が異なる
        If backThzList.Count <> q.LongCount Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' 製品の特定標的臓器毒性のDataTableにデータを設定する
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Private Sub SetProductTargetThzDataTable(ByVal dt As DataTable, ByVal list As List(Of GmnSihnGhsInfo.SihnThzInfo))

        ' Clears existing rows first, so reloading never appends to rows left from an earlier
        ' visit.
        dt.Clear()

        Dim row As DataRow

        ' Only entries for the current country and _thKbn are shown. Their order in the source
        ' list becomes the grid order.
        For Each thz As GmnSihnGhsInfo.SihnThzInfo In GetSelectThzList(list)
            row = dt.NewRow()
            row("KBN_CD") = thz.kbnCd
            row("ZOUKI_CD") = thz.zoukiCd
            row("KEIRO_CD") = thz.keiroCd
            dt.Rows.Add(row)
        Next

    End Sub

    ''' <summary>
    ''' 特定標的毒区分、国連コードに一致し、無効でないデータを返す
    ''' </summary>
    ''' <param name="list"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSelectThzList(ByVal list As List(Of GmnSihnGhsInfo.SihnThzInfo)) As List(Of GmnSihnGhsInfo.SihnThzInfo)

        ' The same country and _thKbn filter is used by display, by RemoveThzList and by
        ' PutGmnData, so the slice shown is the slice later replaced.
        Return (From thz As GmnSihnGhsInfo.SihnThzInfo In list _
        Where thz.bnriCountryCd = BnriCountryCd _
        And thz.thKbn = _thKbn _
        Select thz).ToList()

    End Function

    ''' <summary>
    ''' 特定標的毒区分、国連コードに一致し、無効でないデータを削除
    ''' </summary>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Private Sub RemoveThzList(ByVal list As List(Of GmnSihnGhsInfo.SihnThzInfo))

        ' Removes the slice in place from the caller's list. The caller then adds the grid rows
        ' back.
        list.RemoveAll( _
         Function(thz As GmnSihnGhsInfo.SihnThzInfo) _
         thz.bnriCountryCd = BnriCountryCd And _
         thz.thKbn = _thKbn)

    End Sub

    ''' <summary>
    ''' 画面上部のタイトルに表示する文字列を返す
    ''' </summary>
    ''' <param name="thKbn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetGmnTitle(ByVal thKbn As String) As String

        Dim gl As New LanguageData(DbAcc)
        Dim gmnNameDt As GmnNameMst
        Dim text As String = String.Empty
        Dim kbn As String = String.Empty

        ' Any thKbn other than "1" or "2" leaves the key empty, and the lookup result decides the
        ' text.
        Select Case thKbn
            Case "1"
                kbn = TANKAI_TITLT
            Case "2"
                kbn = HANPUKU_TITLT
        End Select

        gmnNameDt = gl.GetKbnData(LangCode, GmnCode, lblProductTargetOrgan.Name, kbn)

        '画面名称文字列
        If IsNothing(gmnNameDt) = False Then
            ' A missing master row gives an empty title rather than an exception.
            text = gmnNameDt.KmkName
        End If

        Return text

    End Function

    ''' <summary>
    ''' <para>重複行の存在を返す</para>
    ''' <para>重複の判定は、器官と曝露経路が一致することを条件としている。</para>
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsOverlap(ByVal dt As DataTable) As Boolean

        ' Only organ and route take part. Two rows that differ only in classification still count
        ' as duplicates.
        Dim chkd As New DataCheck

        ' Zero or one row cannot contain a duplicate, so grouping is skipped.
        If 1 >= dt.Rows.Count Then
            Return False
        End If

        Dim q = From row As DataRow In dt _
                Select zoukiCd = chkd.ConvDBNull(row("ZOUKI_CD")), keiroCd = chkd.ConvDBNull(row("KEIRO_CD"))

        '器官と曝露経路の行数で比較(行数が同じ場合、重複なし)
        If dt.Rows.Count <> q.GroupBy(Function(a) (New With {Key a.zoukiCd, Key a.keiroCd})).Count Then
            '行数が異なる
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' <para>第1石油類の場合に、毒性評価で禁止されている組み合わせであるかを返す</para>
    ''' <para>戻り値がTrueの場合、禁止されている組み合わせと判定</para>
    ''' </summary>
    ''' <param name="dt">分類結果DataTable</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsZoukiKeiroErr(ByVal dt As DataTable) As Boolean

        Dim chkd As New DataCheck

        If dt.Rows.Count = 0 Then
            Return False
        End If

        '同じ器官
        '経口、経皮、吸入（ガス）のいずれかのチェックがついているとき、いずれかの経路にチェックがついていない分類結果行が、１以上存在した場合エラー
        Dim q = From row As DataRow In dt _
                Select kbnCd = chkd.ConvDBNull(row("KBN_CD")), zoukiCd = chkd.ConvDBNull(row("ZOUKI_CD")), keiroCd = chkd.ConvDBNull(row("KEIRO_CD"))

        ' VB evaluates And before Or, so a row with classification "15" fails when its organ is
        ' neither "1" nor "2", or when its route is not "0". For example, (15, 3, 0) fails, (15,
        ' 1, 0) passes and (15, 1, 2) fails. Any failing row makes the whole check True.
        Dim cnt As Integer = (From row In q _
         Where row.kbnCd = "15" And _
         (row.zoukiCd <> "2" And row.zoukiCd <> "1" Or row.keiroCd <> "0")).Count

        If 0 < cnt Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns True when any row still has an empty or "0" classification or organ. The route
    ''' column is not checked here, so a route of "0" passes.
    ''' </summary>
    Private Function IsNoneSelect(ByVal dt As DataTable) As Boolean

        Dim chkd As New DataCheck

        If dt.Rows.Count = 0 Then
            Return False
        End If

        '分類、器官の内、いずれかに未選択がある場合
        If (From row As DataRow In dt _
         Where chkd.ConvDBNull(row("KBN_CD")) = String.Empty OrElse row("KBN_CD") = "0" _
         OrElse chkd.ConvDBNull(row("ZOUKI_CD")) = String.Empty OrElse row("ZOUKI_CD") = "0") _
         .Count > 0 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' 未区分を排除する
    ''' </summary>
    ''' <param name="ghsKbnList">分類結果リスト</param>
    ''' <remarks></remarks>
    Private Sub DelNotClassified(ByVal ghsKbnList As List(Of GhsKbnMst))

        Dim hyouji As Integer = 0

        ' The four listed codes are dropped from the classification choices, and the remaining
        ' entries are renumbered 1 to n in list order.
        ghsKbnList.RemoveAll(Function(ghsKbn As GhsKbnMst) _
         ghsKbn.KbnCd = "99" Or ghsKbn.KbnCd = "33" Or ghsKbn.KbnCd = "32" Or ghsKbn.KbnCd = "34")

        '表示順の振り直し
        For Each ghsKbn As GhsKbnMst In ghsKbnList
            hyouji = hyouji + 1
            ghsKbn.Hyouji = hyouji
        Next

    End Sub

    ''' <summary>
    ''' 分類区分の先頭に未選択の項目を追加する。
    ''' </summary>
    ''' <param name="ghsKbnList"></param>
    ''' <remarks></remarks>
    Private Sub AddDefClassiItem(ByVal ghsKbnList As List(Of GhsKbnMst))

        Dim hyouji As Integer = 0

        ' Uses the GhsClassCd property, not the code derived from _thKbn in MakeCmb; both come
        ' from the same source when reflectionGmn has mapped it.
        Dim defItem As New GhsKbnMst

        defItem.LangCd = LangCode
        defItem.ClassCd = GhsClassCd

        ' Code "0" is the value btnAdd writes for a new row and the value IsNoneSelect treats as
        ' unselected.
        defItem.KbnCd = "0"
        defItem.Name = "-"

        'リストの先頭へ追加
        ghsKbnList.Insert(0, defItem)

        '表示順の振り直し
        For Each ghsKbn As GhsKbnMst In ghsKbnList
            hyouji = hyouji + 1
            ghsKbn.Hyouji = hyouji
        Next

    End Sub

    ''' <summary>
    ''' 器官一覧の先頭に未選択の項目を追加する。
    ''' </summary>
    ''' <param name="thzZoukiList"></param>
    ''' <remarks></remarks>
    Private Sub AddDefZoukiItem(ByVal thzZoukiList As List(Of CodeMst))

        '器官一覧にデフォルト項目を追加
        Dim defItem As New CodeMst

        defItem.LangCd = LangCode
        ' Uses the same code kind "7" that MakeCmb uses to load the organ list, so the default
        ' sits in that list.
        defItem.Syurui = "7"
        defItem.Code = "0"
        defItem.Name = "-"

        'リストの先頭へ追加
        thzZoukiList.Insert(0, defItem)

    End Sub

    ''' <summary>
    ''' 選択している内容のリストを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSelectThzList() As List(Of GmnSihnGhsInfo.SihnThzInfo)

        Dim chkd As New DataCheck
        Dim thzList As New List(Of GmnSihnGhsInfo.SihnThzInfo)
        Dim thz As GmnSihnGhsInfo.SihnThzInfo
        Dim renban As Integer = 0

        ' Reads the grid's bound DataTable directly, so any unsaved combo edits count only after
        ' the grid has pushed them into the rows.
        Dim q = From row As DataRow In CType(dgvProductTargetOrgan.DataSource, DataTable) _
        Select kbnCd = chkd.ConvDBNull(row("KBN_CD")), zoukiCd = chkd.ConvDBNull(row("ZOUKI_CD")), keiroCd = chkd.ConvDBNull(row("KEIRO_CD"))

        ' A row with any empty code is dropped silently and takes no renban. Rows holding "0" are
        ' kept, which is why ChkData must reject them before saving.
        Dim selectQ = From row In q _
        Where row.kbnCd <> String.Empty AndAlso row.zoukiCd <> String.Empty AndAlso row.keiroCd <> String.Empty

        For Each row In selectQ

            thz = New GmnSihnGhsInfo.SihnThzInfo()
            renban = renban + 1

            ' Each entry is stamped with the screen's own country and _thKbn, which puts it in the
            ' slice that RemoveThzList cleared.
            thz.bnriCountryCd = BnriCountryCd
            thz.thKbn = _thKbn
            thz.renban = renban.ToString
            thz.kbnCd = row.kbnCd
            thz.zoukiCd = row.zoukiCd
            thz.keiroCd = row.keiroCd

            thzList.Add(thz)
        Next

        Return thzList

    End Function

#Region "フォームをコンポーネント化"

#Region "フォーム固有 変数宣言"


    ''' <summary>里国コード</summary>
    ''' <remarks></remarks>
    Private _bnriCountryCd As String
    ''' <summary>里国コード</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property BnriCountryCd() As String
        Get
            ' Must be set by the caller before reflectionGmn. The display filter, the removal and
            ' the new entries all key on it.
            Return _bnriCountryCd
        End Get
        Set(ByVal Value As String)
            _bnriCountryCd = Value
        End Set
    End Property


    ''' <summary>GHS分類クラスコード</summary>
    ''' <remarks></remarks>
    Private _ghsClassCd As String

    Friend Property GhsClassCd() As String
        Get
            ' Must be "214" or "215" for reflectionGmn to set _thKbn. It is also the key of the
            ' GHS entry that PutGmnData updates.
            Return _ghsClassCd
        End Get
        Set(ByVal Value As String)
            _ghsClassCd = Value
        End Set
    End Property
#End Region

#Region "タスク開始・終了用メソッド"
    ''' <summary>
    ''' 遷移元画面からのコンポーネント共通処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' GmnCode is set after InitializeComponent. Every language-master lookup on this screen is
        ' keyed by it.
        ProcStartWrtLog()
        '分離元のForm中の処理でDesignerファイル下のUserコントロールを作成


        InitializeComponent()


        'フォームコードの初期化
        Me.GmnCode = "PRD007"


        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 終了ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        ' While HoaldEvent is set, another handler is running and the click is ignored.
        ' SetEventStart and SetEventEnd bracket the handler's own work.
        If HoaldEvent Then Exit Sub

        Call SetEventStart()
        ProcStartWrtLog()
        Try
            '処理を実行
            DbAcc = New Common.DbAccess
            DbAcc.SqlConnect()
            ' IsTrans shows the warnings itself when it fails, so the handler simply stays on this
            ' screen.
            If IsTrans() Then

                '処理が終われば値を返す
                Call PutGmnData()

                ' GmnReturn is set before reflectionGmn, and PRD005 is refreshed before it is
                ' shown. This lets it rebuild from the GmnInfo just written.
                PRD005.GmnReturn = True
                PRD005.reflectionGmn()
                Me.Hide()
                PRD005.Show()
            End If

        Catch ex As System.Exception
            Throw
        Finally
            If DbAcc.IsNullSqlCon = False Then
                DbAcc.SqlClose()
                DbAcc = Nothing
            End If
        End Try
        ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' 前に戻るボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If HoaldEvent Then Exit Sub

        Call SetEventStart()
        ProcStartWrtLog()
        Try
            ' Returns without PutGmnData, so grid edits on this visit are not written to GmnInfo.
            ' They stay in the DataTable until the next reflectionGmnData clears it.
            PRD005.GmnReturn = True
            PRD005.reflectionControl()
            Me.Hide()
            PRD005.Show()

        Catch ex As System.Exception
            Throw
        End Try
        ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' 追加ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ' Adds one row whose three codes are all "0", so it appears with the default entries. It
        ' stays an error in IsNoneSelect until a classification and an organ are chosen.
        If HoaldEvent Then Exit Sub

        Call SetEventStart()
        ProcStartWrtLog()
        Try

            Dim controlMng As New GmnControlManager

            '一覧のデータソース
            Dim cmb As DataTable = CType(dgvProductTargetOrgan.DataSource, DataTable)

            ' The row is attached before its values are set, so it becomes visible in the bound
            ' grid straight away.
            Dim row As DataRow = cmb.NewRow()
            cmb.Rows.Add(row)

            '「未選択」行を追加
            row(kubun.DataPropertyName) = "0"
            row(zouki.DataPropertyName) = "0"
            row(bakurokeiro.DataPropertyName) = "0"

        Catch ex As System.Exception
            Throw
        End Try
        ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' dgvProductTargetOrgan CellContentClickイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvProductTargetOrgan_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvProductTargetOrgan.CellContentClick
        ' Delete-column clicks remove the row from the bound DataTable through its DataRowView.
        If HoaldEvent Then Exit Sub

        Call SetEventStart()
        ProcStartWrtLog()
        Try

            'クリックされた列がdeleteならその行を削除
            If Not e.RowIndex < 0 AndAlso dgvProductTargetOrgan.Columns(e.ColumnIndex) Is delete Then
                CType(dgvProductTargetOrgan.Rows(e.RowIndex).DataBoundItem, DataRowView).Delete()
            End If

        Catch ex As System.Exception
            Throw
        End Try
        ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' ヘルプメニュークリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        ' Opens the guide in the user's language: LangCode "1" selects GidPathJp, and every other
        ' code selects GidPathEng.
        If HoaldEvent Then Exit Sub

        Call SetEventStart()
        ProcStartWrtLog()

        Try
            Dim readPath As String

            If "1" = LangCode Then
                readPath = IoPathManager.GidPathJp
            Else
                readPath = IoPathManager.GidPathEng
            End If

            ' Process.Start opens the path with whatever program the system associates with it.
            Process.Start(readPath)

        Catch ex As System.Exception
            Throw
        End Try

        ProcEndWrtLog()
        Call SetEventEnd()
    End Sub

    ''' <summary>
    ''' フォームの×ボタンによる終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PRD007_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled only when a handler is running and neither an automatic close nor
        ' an application exit is under way. During an application exit the form closes without
        ' returning to PRD005.
        If Me.HoaldEvent Or Me.IsApplicationExit Then
            If Me.HoaldEvent And AutoFormClose = False And IsApplicationExit = False Then
                e.Cancel = True
            End If
        Else

            'イベントを無効にする
            Call SetEventStart()

            ProcStartWrtLog()
            Try
                ' A user-initiated close returns to PRD005 the same way as Cancel, without saving.
                PRD005.GmnReturn = True
                PRD005.reflectionControl()
                Me.Hide()
                PRD005.Show()

            Catch ex As System.Exception
                Throw
            End Try
            ProcEndWrtLog()

            'イベントを有効(元に戻す)
            Call SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 画面遷移中のコンポーネント用共通処理
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()

        ProcStartWrtLog()

        ' Other class codes leave _thKbn unchanged from the previous visit.
        If GhsClassCd = "214" Then         '単回標的毒
            _thKbn = "1"
        ElseIf GhsClassCd = "215" Then    '反復曝露標的毒
            _thKbn = "2"
        End If

        ' The order matters. The language step builds and binds the grid that the data step fills,
        ' and the mode step must come after both because it changes controls they have set up.
        Call reflectionGmnLanguage()    '言語データ反映
        Call reflectionGmnData()        '画面表示データ反映
        Call reflectionGmnMode()        '挙動設定
        Call SetActiveControl()         'フォーカス移動

        ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 画面戻り時のコンポーネント用共通処理
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()

        ' Used when returning to an already loaded screen. Only focus is reset, and the grid and
        ' texts are not reloaded.
        ProcStartWrtLog()

        Try
            'フォーカス移動
            Call SetActiveControl()

        Catch ex As System.Exception
            Throw
        End Try

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' <para>チェック</para>
    ''' <para>各チェックを行う。</para>
    ''' </summary>
    ''' <returns>True:チェックOK</returns>
    ''' <remarks>画面固有エラーメッセージなどを統括</remarks>
    Protected Overrides Function IsTrans() As Boolean
        ' Returns True when the data may be written. This is the inverse of ChkData's result.
        ProcStartWrtLog()
        'DBエラー、単項目チェック、関連チェック、相関チェック
        Dim msg As String = ""
        Dim chkResult As Boolean = True

        ' msg is a String passed to a ByRef Object parameter, so the joined warning text is copied
        ' back into it after the call.
        If ChkData(msg) Then
            'エラー
            Call ShowWarning(msg)
            chkResult = False
        End If

        ProcEndWrtLog()
        Return chkResult

    End Function
#End Region

#End Region

End Class
