' Runs a product screen that lists a product's components in a grid and shows one GHS category
' combo box per hazard class for the chosen destination country. Screen captions and combo items
' come from language master data. Saved selections are read from, and written back to,
' ScreenParameter.GmnInfo. reflectionGmnLanguage builds the screen once and must come first,
' because it fills _gmnList, which later maps each combo's name to its class code when values are
' loaded, checked or saved. reflectionGmnData then pushes stored values into the controls,
' reflectionGmnMode enables or disables them by mode, and SetActiveControl places focus. ChkData,
' PutGmnData and GetPhraseData validate the selections, write them back and derive label data.
' Option Compare Text makes every string = in this file case-insensitive, including the
' category-code comparisons.
Option Compare Text
Option Explicit On

Partial Public Class PRD005
    Inherits Controller.Task

#Region "privateメソッド"

    ''' <summary>
    ''' 言語を反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()

        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        If Me.IsLangSet = False Then

            '言語設定データ取得
            Dim GmnDataM As New Common.LanguageData(ScreenParameter.DbAcc)
            ' Later calls to GetGhsClassCd in SetGhsComboBox, IsCmbThzErr and PutGmnData all pass
            ' _gmnList, so it has to be loaded here before any of them runs.
            _gmnList = GmnDataM.GetGhsClassList(ScreenParameter.LangCode, Me.GmnCode)

            ''フォーム設定
            Call SetFormName()
            'ツールバー設定
            Call SetToolStripMenu()
            'TAB設定
            Call SetTab()
            'コンボボックス
            Call MakeCmb()
            'グリッドビュー
            Call SetColumn()
            ' Headers are set by SetColumn before this binds each column to a table field, so
            ' column captions and data bindings are configured separately.
            Call MakeDgvSoseiItiran()

            ' A second LanguageData instance loads the item-name table, and it is filled before
            ' doLoad runs.
            Dim GmnNms As New Common.LanguageData(ScreenParameter.DbAcc)
            Me.KoumokuTable = GmnNms.GetGmnName(ScreenParameter.LangCode, Me.GmnCode)

            'フォームのロード時に行う処理を書きます。-----------------------------------------------------
            doLoad()

            ' The flag is set only after every step above has completed. If any step throws, it
            ' stays False, and the next call repeats the whole setup, including the combo and grid
            ' building.
            Me.IsLangSet = True

        End If

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' 共有データを反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()

        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        Dim ctl As New Controller.GmnControlManager

        '製品基本情報のセット
        Me.txtProductNum.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodNo
        Me.txtProductNm.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodName

        '仕向国の初期値をセット
        ctl.SetComboSelectedValue(Me.cmbBnriCountry, Me._bnriCountryCd)

        'GHSコンボボックス
        Me.SetGhsComboBox(_bnriCountryCd)

        'Controllerでデータ取得
        Dim tableSoseiItiran As DataTable = GetSoseiItiranDataTable()
        ' This replaces the empty schema table bound by MakeDgvSoseiItiran. Because
        ' AutoGenerateColumns is False, only designer columns whose DataPropertyName matches a
        ' field of the returned table show data.
        dgvSoseiItiran.DataSource = tableSoseiItiran

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' 処理モードに応じて画面制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()
        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------
        Select Case ScreenParameter.GmnMode
            ' In insert and update modes, the run button and every GHS combo returned by
            ' GetComboControls become editable.
            Case ScreenParameter.GMN_MODE.insertMode _
                , ScreenParameter.GMN_MODE.updateMode
                '新規、更新の場合

                btnBunruiZikkou.Enabled = True

                For Each bc As Control In Me.GetComboControls
                    bc.Enabled = True
                Next

            ' Both preview modes lock the same controls that the edit modes unlock, so switching
            ' between modes restores a consistent state.
            Case ScreenParameter.GMN_MODE.previewMode _
                , ScreenParameter.GMN_MODE.multiplePreviewMode

                'コントロールを全て無効にする(参照画面時はフォーカス等を設定しない)

                btnBunruiZikkou.Enabled = False

                For Each bc As Control In Me.GetComboControls
                    bc.Enabled = False
                Next
            ' Any other mode leaves the Enabled state of the button and combos unchanged.
            Case Else
                'ここはない

        End Select
        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' 処理後、最後に有効フォーカスを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------
        If _gmnReturn = True Then
            ' A True flag suppresses the focus, tab and scroll reset exactly once, and clearing it
            ' here means the following call resets them normally.
            _gmnReturn = False
        Else

            '一覧の1行目にフォーカスを設定
            Me.dgvSoseiItiran.CurrentCell = Me.dgvSoseiItiran(0, 0)

            '最初に開かれるタブ設定と、スクロールバー設定(最上部へ)も行う
            Me.tbcGhsBunrui.SelectedIndex = 0
            ' The scroll positions of all three tab panels go back to the top, so a reopened
            ' screen does not keep an old scroll position.
            Me.pnlPhysicalScience.AutoScrollPosition = New Point(0, 0)
            Me.pnlKenkouYuugaisei.AutoScrollPosition = New Point(0, 0)
            Me.pnlKankyouYougaisei.AutoScrollPosition = New Point(0, 0)

            ' Preview modes put focus on btnProductBasic, and every other mode puts it on the
            ' component grid.
            Select Case ScreenParameter.GmnMode
                Case ScreenParameter.GMN_MODE.previewMode _
                    , ScreenParameter.GMN_MODE.multiplePreviewMode
                    Me.ActiveControl = Me.btnProductBasic
                Case Else
                    Me.ActiveControl = Me.dgvSoseiItiran
            End Select

        End If

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' For each GHS combo, the combo name is mapped to a class code through _gmnList, the stored
    ''' kbnCd for that country and class is taken from ghsInf, and that value is selected.
    ''' reflectionGmnData calls this with _bnriCountryCd.
    ''' </summary>
    Private Sub SetGhsComboBox(ByVal bnriCountryCd As String)

        Dim ctl As New Controller.GmnControlManager

        ' The stored array is only read here, and each combo looks up its own entry in it.
        Dim infoList As InfoInterface.GmnSihnGhsInfo.SihnGhsInfo() = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf
        For Each bc As ComboBox In Me.GetComboControls

            Dim ghsClassCd As String = GetGhsClassCd(_gmnList, bc.Name)
            Dim kbnCd As String = GetKbnCd(infoList, bnriCountryCd, ghsClassCd)
            ctl.SetComboSelectedValue(bc, kbnCd)
        Next

    End Sub

    ''' <summary>
    ''' フォームのタイトルを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()

        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        Try

            '名称格納の取得
            Dim GmnNm As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim ctl As New Controller.GmnControlManager

            Dim Mst As InfoInterface.GmnNameMst
            ' The form's own Name is the item key here, and the other caption setters use the same
            ' lookup with a control's Name and "0".
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.Name, "0")
            ctl.SetFormText(Mst, Me)

        Catch ex As Exception
            ' Throw rethrows with the original stack, so ProcEndWrtLog below is skipped whenever
            ' setup fails.
            Throw
        End Try

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' ツールバー設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()

        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        Try

            '名称格納の取得
            Dim GmnNm As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim ctl As New Controller.GmnControlManager

            Dim Mst As InfoInterface.GmnNameMst
            ' Only the Help menu item gets a translated caption.
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.tsmiHelp.Name, "0")
            ctl.SetToolStripMenuItemText(Mst, Me.tsmiHelp)

        Catch ex As Exception
            Throw
        End Try

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' tabを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTab()

        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        Try

            '名称格納の取得
            Dim GmnNm As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim ctl As New Controller.GmnControlManager

            Dim Mst As InfoInterface.GmnNameMst

            'Tab
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.Kikensei.Name, "0")
            ' Each tab page's caption is looked up by that page's Name, so renaming a tab page in
            ' the designer changes its lookup key.
            ctl.SetTabPageText(Mst, Me.Kikensei)
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, kenkou.Name, "0")
            ctl.SetTabPageText(Mst, Me.kenkou)
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.kankyou.Name, "0")
            ctl.SetTabPageText(Mst, Me.kankyou)


        Catch ex As Exception
            Throw
        End Try

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Returns the ClassCd of the first entry in list whose KoumokuId equals kmkId, or an empty
    ''' string when no entry matches. Because of Option Compare Text, the match ignores case.
    ''' </summary>
    Private Function GetClassCd(ByVal list As List(Of InfoInterface.GmnNameMst), ByVal kmkId As String) As String

        Dim classCd As String = String.Empty
        Dim gnm As InfoInterface.GmnNameMst = Common.ListManager.GetFirstListData(Of InfoInterface.GmnNameMst) _
                                             (From n As InfoInterface.GmnNameMst In list _
                                               Where n.KoumokuId = kmkId)
        If IsNothing(gnm) = False Then
            classCd = gnm.ClassCd
        End If
        Return classCd

    End Function

    'ComboBox作成
#Region "make Combobox "
    ''' <summary>
    ''' コンボボックスの要素作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()
        Dim GmnDataM As Common.LanguageData
        Dim ctl As Controller.GmnControlManager

        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        Try
            ' One LanguageData and one GmnControlManager are reused for every combo in the loop
            ' below.
            GmnDataM = New Common.LanguageData(ScreenParameter.DbAcc)
            ctl = New Controller.GmnControlManager

            Dim ghsCombo As List(Of InfoInterface.GhsKbnMst)
            For Each cmb As ComboBox In Me.GetComboControls

                ' Each combo's items are fetched with the combo's Name as the key, so a combo's
                ' Name must match its master data entry.
                ghsCombo = GmnDataM.GetGhsKbnList(ScreenParameter.LangCode _
                                                , Me.GmnCode _
                                                , cmb.Name)
                ' This runs before AddSelectThzDataRow, so the blank "99" row is already at the
                ' top when the two exposure combos are rebuilt.
                Me.AddNoneGhsDataRow(ghsCombo)

                ' Only the single-exposure and repeated-exposure combos have their item lists
                ' reduced, as AddSelectThzDataRow describes.
                If cmb Is Me.cmbTankaiBakuro Or cmb Is Me.cmbHanpukuBakuro Then
                    AddSelectThzDataRow(ghsCombo, cmb)
                End If

                ' The final list, with the blank row and any rebuilt entries, is bound to the
                ' combo.
                ctl.SetCmbAll(ghsCombo, cmb)
            Next

            ' The destination-country combo uses the plain code list keyed by "17" rather than GHS
            ' category data, and it gets no blank row.
            Dim tempStoreList As List(Of InfoInterface.CodeMst) = GmnDataM.GetKbnDataList(ScreenParameter.LangCode, "17")
            ctl.SetCmbAll(tempStoreList, Me.cmbBnriCountry)

        Catch ex As Exception
            Throw
        End Try

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Rebuilds list so that entries with KbnCd "99", "33", "32" or "34" stay in their original
    ''' order, while all other entries are replaced by one "35" entry placed where the first of them
    ''' stood. Hyouji is renumbered from 1. For example, 99, 11, 12, 33 becomes 99 (1), 35 (2), 33
    ''' (3).
    ''' </summary>
    Private Sub AddSelectThzDataRow(ByVal list As List(Of InfoInterface.GhsKbnMst), ByVal cmb As ComboBox)

        Dim gmnDataM As New Common.LanguageData(ScreenParameter.DbAcc)

        Dim newList As New List(Of InfoInterface.GhsKbnMst)
        Dim newGhsData As InfoInterface.GhsKbnMst
        Dim newKey As Integer = 0

        Dim classCd As String = String.Empty
        ' The class code on the added entry depends on the combo. The same "214" and "215" values
        ' are checked for these two combos in ChkData.
        If cmb Is cmbTankaiBakuro Then
            classCd = "214"
        ElseIf cmb Is cmbHanpukuBakuro Then
            classCd = "215"
        End If
        ' The name of the added entry comes from code data keyed by "4" and "35". When that lookup
        ' returns Nothing, the name is empty.
        Dim minSentenceMst As InfoInterface.CodeMst = gmnDataM.GetCodeData(ScreenParameter.LangCode, "4", "35")

        For Each ghsData As InfoInterface.GhsKbnMst In list
            Select Case ghsData.KbnCd
                Case "99", "33", "32", "34"
                    newKey += 1
                    ' Hyouji is overwritten on the existing entry object itself, not on a copy
                    ' made here.
                    ghsData.Hyouji = newKey
                    newList.Add(ghsData)
                Case Else
                    '「最少感知濃度」を追加
                    newGhsData = New InfoInterface.GhsKbnMst
                    newGhsData.LangCd = ScreenParameter.LangCode
                    newGhsData.ClassCd = classCd
                    newGhsData.KbnCd = "35"
                    If IsNothing(minSentenceMst) = False Then
                        newGhsData.Name = minSentenceMst.Name
                    Else
                        newGhsData.Name = String.Empty
                    End If
                    ' Only the first non-kept category adds the "35" entry, and later ones are
                    ' dropped, so the list never holds two "35" rows.
                    If newList.Where(Function(gkm) gkm.KbnCd = "35").Count = 0 Then
                        newKey = newKey + 1
                        newGhsData.Hyouji = newKey
                        newList.Add(newGhsData)
                    End If
            End Select
        Next

        ' The caller's list is changed in place, so MakeCmb's ghsCombo holds the rebuilt items
        ' afterwards. A separate newList is needed because list is being enumerated above.
        list.Clear()
        list.AddRange(newList)

    End Sub


    ''' <summary>
    ''' Shifts every existing Hyouji up by one and then inserts a blank entry with KbnCd "99" at
    ''' index 0. For example, Hyouji 1, 2, 3 become 2, 3, 4. An empty list ends up with only the
    ''' blank entry. The new entry's Hyouji is not assigned here.
    ''' </summary>
    Private Sub AddNoneGhsDataRow(ByVal list As List(Of InfoInterface.GhsKbnMst))

        Dim ghsData As InfoInterface.GhsKbnMst
        For Each ghsData In list
            ghsData.Hyouji += 1
        Next

        ghsData = New InfoInterface.GhsKbnMst
        ghsData.LangCd = ScreenParameter.LangCode
        ghsData.ClassCd = String.Empty
        ghsData.KbnCd = "99"
        ghsData.Name = String.Empty
        list.Insert(0, ghsData)

    End Sub

#End Region
    ''' <summary>
    ''' カラム設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()

        Try
            Dim GmnNm As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim ctl As New Controller.GmnControlManager
            Dim Mst As InfoInterface.GmnNameMst

            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.casNum.Name, "0")
            ctl.SetColumnHeaderText(Mst, Me.casNum)
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.chemicalNm.Name, "0")
            ctl.SetColumnHeaderText(Mst, Me.chemicalNm)
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.ganyuuritu.Name, "0")
            ctl.SetColumnHeaderText(Mst, Me.ganyuuritu)
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.syutten.Name, "0")
            ctl.SetColumnHeaderText(Mst, Me.syutten)
            ' The chemicalData column gets cell text instead of header text, looked up with "1" in
            ' place of "0".
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.chemicalData.Name, "1")
            ctl.SetColumnCellText(Mst, Me.chemicalData)
            Mst = GmnNm.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.kanzanritu.Name, "0")
            ctl.SetColumnHeaderText(Mst, Me.kanzanritu)

        Catch ex As Exception
            Throw
        End Try

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' GHSのコンボボックスのイベントをまとめてセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGhsKbnComboBoxHandles()
        ' Each call attaches another handler, so this must run only once per form, or the handler
        ' fires several times per selection change.
        For Each cmb As ComboBox In Me.GetComboControls
            AddHandler cmb.SelectedIndexChanged, AddressOf cmbGhsKbn_SelectedIndexChanged
        Next
    End Sub

    ''' <summary>
    ''' GHSのコンボボックスのEnabledをまとめてセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGhsKbnComboBoxEnabled(ByVal isEnabled As Boolean)
        For Each cmb As Control In Me.GetComboControls
            cmb.Enabled = isEnabled
        Next
    End Sub

    ''' <summary>
    ''' GHSの分類自発火のイベントをまとめてセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGhsKbnButtonHandles()
        ' The same once-only rule applies here: repeated calls make btnGhsKbn_Click run more than
        ' once per click.
        For Each btn As Control In Me.GetButtonControls
            AddHandler btn.Click, AddressOf btnGhsKbn_Click
        Next
    End Sub

    ''' <summary>
    ''' GHSの分類自発火のEnabledをまとめてセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGhsKbnButtonEnabled(ByVal isEnabled As Boolean)
        For Each btn As Control In Me.GetButtonControls
            btn.Enabled = isEnabled
        Next
    End Sub

    ''' <summary>
    ''' Prepares the grid before any data exists. It forbids user row editing and column reordering,
    ''' binds designer columns to field names, and binds an empty table with the expected schema.
    ''' </summary>
    Private Sub MakeDgvSoseiItiran()

        Dim tableSoseiItiran As New DataTable

        Me.dgvSoseiItiran.AllowUserToAddRows = False
        Me.dgvSoseiItiran.AllowUserToDeleteRows = False
        Me.dgvSoseiItiran.AllowUserToOrderColumns = False
        ' With automatic columns off, BST_NO and SYUTEN_CD travel in the table without being
        ' shown.
        Me.dgvSoseiItiran.AutoGenerateColumns = False

        Me.casNum.DataPropertyName = "CAS_NO"
        Me.chemicalNm.DataPropertyName = "BST_NAME"
        Me.ganyuuritu.DataPropertyName = "GANYU_RITU"
        Me.kanzanritu.DataPropertyName = "KANZAN_RITU"
        Me.syutten.DataPropertyName = "SYUTEN_NAME"

        tableSoseiItiran.Columns.Add("BST_NO", Type.GetType("System.String"))
        tableSoseiItiran.Columns.Add("CAS_NO", Type.GetType("System.String"))
        tableSoseiItiran.Columns.Add("BST_NAME", Type.GetType("System.String"))
        ' GANYU_RITU and KANZAN_RITU are typed as Double, while the other fields are String.
        tableSoseiItiran.Columns.Add("GANYU_RITU", Type.GetType("System.Double"))
        tableSoseiItiran.Columns.Add("KANZAN_RITU", Type.GetType("System.Double"))
        tableSoseiItiran.Columns.Add("SYUTEN_CD", Type.GetType("System.String"))
        tableSoseiItiran.Columns.Add("SYUTEN_NAME", Type.GetType("System.String"))

        ' The grid starts out bound to this empty table, and reflectionGmnData later replaces it
        ' with real data.
        Me.dgvSoseiItiran.DataSource = tableSoseiItiran

    End Sub

#Region "入力チェック"

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    ''' <returns>処理結果(True = NG / False = OK)</returns>
    ''' <remarks></remarks>
    Private Function ChkData(ByVal sender As System.Object, ByVal e As System.EventArgs, ByRef msg As String) As Boolean

        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        Dim ChkMessage As New Common.MessageManager(ScreenParameter.DbAcc)

        ' Messages are collected so that every failed check is reported in one combined message
        ' rather than stopping at the first failure.
        Dim constructMessage As New List(Of String)
        Dim isError As Boolean = False

        Try

            'ProessModeによってチェック内容を変更
            '参照画面で行う場合
            If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode _
                Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Then
                ' Preview modes skip validation and return False (no error), and msg is left
                ' exactly as the caller passed it.
                Return False
            End If

            '必須チェック(分類選択済の物が一つ以上ある場合)
            If sender Is Me.btnLabelElement Then
                ' This check uses IsNoneSelectGhsKbn for the current destination country.
                If IsNoneSelectGhsKbn(Me._bnriCountryCd) = True Then
                    msg = ChkMessage.GetMessage("W", "0182", ScreenParameter.LangCode)
                    constructMessage.Add(msg)
                    isError = True
                End If

                ' With OrElse, the combo's current selection is checked only when the stored
                ' entries pass. Single exposure pairs class "214" with thKbn "1", and repeated
                ' exposure pairs class "215" with thKbn "2".
                If IsThzInfoErr(Me._bnriCountryCd, "214", CStr(1)) = True OrElse _
                    IsCmbThzErr(Me.cmbTankaiBakuro, Me._bnriCountryCd, CStr(1)) = True Then
                    msg = ChkMessage.GetMessage("W", "0210", ScreenParameter.LangCode)
                    constructMessage.Add(msg)
                    isError = True
                End If
                If IsThzInfoErr(Me._bnriCountryCd, "215", CStr(2)) = True OrElse _
                    IsCmbThzErr(Me.cmbHanpukuBakuro, Me._bnriCountryCd, CStr(2)) = True Then
                    msg = ChkMessage.GetMessage("W", "0211", ScreenParameter.LangCode)
                    constructMessage.Add(msg)
                    isError = True
                End If

            End If

            'メッセージ作成
            msg = ChkMessage.GetAppendMsg(constructMessage)

        Catch ex As Exception
            Throw
        End Try

        'ログ出力終了---------------------------------------------------------------------
        Common.LogOutPut.ProcEndWrtLog()
        '---------------------------------------------------------------------------------
        Return isError
    End Function

#End Region

    ''' <summary>
    ''' GHS分類が未選択かを判定する
    ''' </summary>
    ''' <param name="bnriCountryCd">仕向先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsNoneSelectGhsKbn(ByVal bnriCountryCd As String) As Boolean

        ' The stored data is checked first: any saved entry for this country whose kbnCd is "99"
        ' makes the result True, whatever the combos show.
        If ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf.Where _
            (Function(gs) gs.bnriCountry = bnriCountryCd AndAlso _
               gs.kbnCd IsNot Nothing AndAlso _
               gs.kbnCd = "99").Count > 0 Then '未選択があればTrue
            Return True
        End If

        Dim cmbAll As IEnumerable(Of ComboBox) = Me.GetComboControls()

        '全て未選択(info上未登録)の時もNG
        Dim nonRegistedGhs As IEnumerable(Of ComboBox) _
            = cmbAll.Where(Function(cmb) IsNothing(cmb.SelectedValue) _
                               OrElse cmb.SelectedValue = String.Empty _
                               OrElse cmb.SelectedValue = "99")
        If nonRegistedGhs.Count > 0 Then
            ' One combo, cmbSeisyokuDokuseiJyunyuueikyou, may be left unset on its own. For
            ' example, if that combo is the only unset one, the result is False. If another combo
            ' is also unset, the count is 2 and the result is True.
            If (nonRegistedGhs.Count = 1 And (cmbSeisyokuDokuseiJyunyuueikyou.SelectedValue = String.Empty _
                OrElse cmbSeisyokuDokuseiJyunyuueikyou.SelectedValue = "99")) Then
                Return False
            End If
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' 熱分解自発火温度と最少感知濃度の入力状態からエラーチェックを行う
    ''' </summary>
    ''' <param name="bnriCountryCd">仕向地</param>
    ''' <param name="classCd">ghs分類コード</param>
    ''' <param name="thKbn">熱分解区分</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsThzInfoErr(ByVal bnriCountryCd As String, ByVal classCd As String, ByVal thKbn As String) As Boolean

        ' Only stored entries for this country and class whose kbnCd is not "99", "32", "33" or
        ' "34" are checked, and an entry without kbnCd is checked too. The first one lacking a THZ
        ' row with the same country, class and thKbn makes the result True. No matching entry
        ' gives False.
        For Each sgt As InfoInterface.GmnSihnGhsInfo.SihnGhsInfo In ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf.Where( _
        Function(g) g.bnriCountry = bnriCountryCd AndAlso g.classCd = classCd AndAlso Not NO_ORGAN_KBN.Contains(g.kbnCd))

            ' THZ rows are matched only by country, class and thKbn, so a single THZ row satisfies
            ' every stored entry of that country and class.
            If ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.Where( _
                Function(tz) tz.bnriCountry = sgt.bnriCountry AndAlso _
                             tz.classCd = sgt.classCd AndAlso _
                             tz.thKbn = thKbn).Count = 0 Then
                Return True
            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' 熱分解自発火温度と最少感知濃度の入力状態からエラーチェックを行う
    ''' </summary>
    ''' <param name="cmb">コンボボックス</param>
    ''' <param name="bnriCountryCd">仕向地</param>
    ''' <param name="thKbn">熱分解区分</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsCmbThzErr(ByVal cmb As ComboBox, ByVal bnriCountryCd As String, ByVal thKbn As String) As Boolean

        ' The combo counts only when it is one of GetComboControls and holds a category other than
        ' "99", "32", "33" and "34", which carry no organ rows.
        If GetComboControls.Where(Function(c) c Is cmb AndAlso Not IsNothing(c.SelectedValue) AndAlso Not c.SelectedValue = String.Empty _
                                  AndAlso Not NO_ORGAN_KBN.Contains(CStr(c.SelectedValue))).Count > 0 Then
            ' The class code comes from the combo's Name through _gmnList. Unlike IsThzInfoErr,
            ' this reads the live selection, so ChkData also catches choices that have not yet
            ' been saved into ghsInf.
            If ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.Where(
                                                                                    Function(st) st.bnriCountry = bnriCountryCd AndAlso _
                                                                                                 st.classCd = GetGhsClassCd(_gmnList, cmb.Name) AndAlso _
                                                                                                 st.thKbn = thKbn).Count = 0 Then
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' 分類自発火の値をクリアした時、THZ情報のクリア漏れが無いかチェックする
    ''' </summary>
    ''' <param name="bnriCountryCd">仕向地</param>
    ''' <param name="cmb">コンボボックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsThzReSetErr(ByVal bnriCountryCd As String, ByVal cmb As ComboBox) As Boolean

        Dim thKbn As String = String.Empty
        ' Only the single-exposure and repeated-exposure combos can leave THZ rows behind, so
        ' every other combo returns False.
        If Not (cmb Is cmbTankaiBakuro OrElse cmb Is cmbHanpukuBakuro) Then
            Return False
        End If

        ' "分解しないため、爆発限界下限(vol%)および爆発限界上限(vol%)は存在しない"
        If Not IsNothing(cmb.SelectedValue) AndAlso cmb.SelectedValue = "35" Then
            Return False
        End If

        ' The thKbn values "1" and "2" match the ones ChkData pairs with these two combos.
        If cmb Is cmbTankaiBakuro Then
            thKbn = CStr(1)
        ElseIf cmb Is cmbHanpukuBakuro Then
            thKbn = CStr(2)
        End If

        ' Class is not compared here, so any THZ row for this country and thKbn counts. For
        ' example, cmbTankaiBakuro set to "99" while a thKbn "1" row exists gives True.
        If ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.Where(
                                                                                    Function(st) st.bnriCountry = bnriCountryCd AndAlso _
                                                                                                 st.thKbn = thKbn).Count > 0 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' THZ情報から仕向地と熱分解区分が一致するものを削除する
    ''' </summary>
    ''' <param name="thzList">THZ情報</param>
    ''' <param name="bnriCountryCd">仕向地</param>
    ''' <param name="cmb">コンボボックス</param>
    ''' <remarks></remarks>
    Private Sub DelThsList(ByVal thzList As List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo), _
                           ByVal bnriCountryCd As String, ByVal cmb As ComboBox)

        ' For a combo other than the two exposure combos, thKbn stays empty, so only rows with an
        ' empty thKbn for that country would be removed.
        Dim thKbn As String = String.Empty
        If cmb Is cmbTankaiBakuro Then
            thKbn = CStr(1)
        ElseIf cmb Is cmbHanpukuBakuro Then
            thKbn = CStr(2)
        End If
        ' RemoveAll changes the caller's list in place and removes every matching row, not just
        ' the first one.
        thzList.RemoveAll(Function(th) th.bnriCountry = bnriCountryCd AndAlso _
                                               th.thKbn = thKbn)

    End Sub

#End Region

#Region "データセット"

    '''' <summary>
    '''' 値をデータオブジェクトに格納
    '''' </summary>
    '''' <remarks></remarks>
    Private Sub PutGmnData()
        'ログ出力開始---------------------------------------------------------------------
        Common.LogOutPut.ProcStartWrtLog()
        '---------------------------------------------------------------------------------

        Try

            '値をデータオブジェクトに格納
            PutGmnData(Me._bnriCountryCd)

            'ログ出力終了---------------------------------------------------------------------
            Common.LogOutPut.ProcEndWrtLog()
            '---------------------------------------------------------------------------------
        Catch ex As Exception
            ' On an exception, the rethrow skips ProcEndWrtLog, because that log call sits inside
            ' the Try block.
            Throw
        End Try

    End Sub

    Private Sub GetPhraseData()

        '文言マスタより文言を取得し情報に設定
        Dim pm As New Phrase.PhraseManager(ScreenParameter.DbAcc)

        ' The stored arrays are turned into lists because the PhraseManager methods below take
        ' List arguments.
        Dim ghsInf As List(Of InfoInterface.GmnSihnGhsInfo.SihnGhsInfo) = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf.ToList
        Dim thzInf As List(Of InfoInterface.GmnSihnGhsInfo.SihnThzInfo) = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.ToList

        'ラベル項目(共通)
        Dim bnriCountryList As List(Of Phrase.BnriCountry) = GetBnriCountryList(ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf, ScreenParameter.LangCode)

        ' bnriCountryList is derived from the current common label info before that info is
        ' replaced on the next line, so these two steps must stay in this order.
        Dim sihnLabelCommons As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelCommon) = pm.GetLabelCommonList(bnriCountryList, ghsInf, thzInf)

        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelCommonInf = sihnLabelCommons

        'ラベル項目(危険)
        Dim sihnLabelHzards As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelHzard) = pm.GetLabelHzardList(bnriCountryList, ghsInf, thzInf)
        ' PriorityHzard is applied to the hazard list before the list is stored back into the
        ' shared label info.
        pm.PriorityHzard(bnriCountryList, sihnLabelHzards)
        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelHzardInf = sihnLabelHzards

        'ラベル項目(注意書き)
        Dim sihnLabelAttes As List(Of InfoInterface.GmnSihnLabelInfo.SihnLabelAttention) = pm.GetLabelAttentionList(bnriCountryList, ghsInf, thzInf)
        ' All three label lists are rebuilt from the same ghsInf and thzInf snapshot taken at the
        ' start of this method.
        ScreenParameter.GmnInfo.gmnSihnLabelInfo.sihnLabelAttentionInf = sihnLabelAttes

    End Sub

    ''' <summary>
    ''' Writes each combo's SelectedValue into the stored ghsInf entry for the given country and the
    ''' combo's class. It uses the same name-to-class lookup as SetGhsComboBox, so loading and
    ''' saving address the same entry.
    ''' </summary>
    Private Sub PutGmnData(ByVal bnriCountryCd As String)

        Dim infoList As InfoInterface.GmnSihnGhsInfo.SihnGhsInfo() = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf
        For Each bc As ComboBox In Me.GetComboControls

            Dim ghsClassCd As String = GetGhsClassCd(_gmnList, bc.Name)
            Dim ghsInfo As InfoInterface.GmnSihnGhsInfo.SihnGhsInfo = GetGhsInfo(infoList, bnriCountryCd, ghsClassCd)
            ' A combo with no stored entry for this country and class is skipped, so no new
            ' entries are created here.
            If IsNothing(ghsInfo) = False Then
                ghsInfo.kbnCd = CStr(bc.SelectedValue)
            End If
        Next

    End Sub

#End Region

End Class
