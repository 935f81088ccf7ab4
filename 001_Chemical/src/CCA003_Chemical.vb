' Implements the chemical GHS-classification screen, which shows and edits one substance's GHS
' classification and DKSI values for one selected syuten code at a time. Its event handlers guard
' on HoaldEvent, open a fresh DbAccess per event and close it in Finally. reflectionGmn fills the
' screen in a fixed order: reflectionGmnLanguage builds _gmnList and the combo items once,
' reflectionGmnData copies GmnInfo records for gmnSyutenCd into the controls, and
' reflectionGmnMode sets locking, labels and the reference list. PutGmnData copies combo
' selections back into GmnInfo, so it must run before gmnSyutenCd changes or GmnInfo is saved.
Imports Common
Imports Controller

Partial Public Class CCA003
    Inherits Controller.Task

#Region "イベント"

    ''' <summary>
    ''' 画面終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CCA003_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' If HoaldEvent is True, or an application exit is already under way, the save prompt is
        ' skipped. The close is cancelled only when HoaldEvent is True and neither AutoFormClose
        ' nor IsApplicationExit is set. For example, HoaldEvent True with both flags False cancels
        ' the close, while IsApplicationExit True lets the form close without a prompt.
        If HoaldEvent Or IsApplicationExit Then

            If HoaldEvent And Not AutoFormClose And Not IsApplicationExit Then
                e.Cancel = True
                Exit Sub
            End If

        Else

            SetEventStart()
            LogOutPut.ProcStartWrtLog()

            Try
                ' The connection is opened here and released in Finally, which runs on every path,
                ' including Exit Try and a rethrown exception. Setting DbAcc to Nothing there
                ' makes each later handler build its own connection.
                DbAcc = New DbAccess()
                DbAcc.SqlConnect()

                '参照モード・一括登録モードの場合は確認せずに終了
                If GmnMode = GMN_MODE.previewMode Or GmnMode = GMN_MODE.multiplePreviewMode Or GmnMode = GMN_MODE.multipleInsertMode Then
                    ' Preview and multiple-insert modes leave without a prompt. Exit Try still
                    ' passes through Finally, so the connection is closed.
                    ApplicationExit()
                    Exit Try
                End If

                '保存確認
                Dim result As DialogResult = MessageDialogControl.ShowYesNoCancelInformation(New MessageManager(DbAcc).GetMessage("I", "0002", LangCode))

                ' Cancel keeps the form open: ApplicationExit is not reached and nothing is saved.
                If result = DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Try
                End If

                ' On Yes, PutGmnData first stores the on-screen combo values into GmnInfo under
                ' the current gmnSyutenCd, so InsertTemporary writes what the user sees. All of
                ' this runs in one ReadCommitted transaction that is committed before the exit. On
                ' No, the code goes straight to ApplicationExit.
                If result = DialogResult.Yes Then
                    DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                    PutGmnData(gmnSyutenCd)
                    ChemicalModule.InsertTemporary(GmnInfo, LangCode)
                    DbAcc.Commit()
                End If

                ApplicationExit()

            Catch ex As Exception
                Throw
            Finally
                If Not DbAcc.IsNullSqlCon() Then
                    DbAcc.SqlClose()
                    DbAcc = Nothing
                End If
            End Try

            ' These closing calls come after the Try block, so they run only when no exception has
            ' been rethrown.
            LogOutPut.ProcEndWrtLog()
            SetEventEnd()

        End If

    End Sub

    ''' <summary>
    ''' ヘルプメニュー押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click

        ' Opens the guide file that matches the current language.
        If Not HoaldEvent Then

            SetEventStart()
            LogOutPut.ProcStartWrtLog()

            Try
                Dim guidePath As String

                '言語に応じたガイドを開く
                If "1" = LangCode Then
                    ' A LangCode of "1" selects GidPathJp, and any other code selects GidPathEng.
                    ' Process.Start then opens that path with the application associated with it.
                    guidePath = IoPathManager.GidPathJp
                Else
                    guidePath = IoPathManager.GidPathEng
                End If

                Process.Start(guidePath)

            Catch ex As Exception
                Throw
            End Try

            LogOutPut.ProcEndWrtLog()
            SetEventEnd()

        End If

    End Sub

    ''' <summary>
    ''' 参照用コンボボックス変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbReference_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReference.SelectedIndexChanged

        If Not HoaldEvent Then

            SetEventStart()
            LogOutPut.ProcStartWrtLog()

            Try
                DbAcc = New DbAccess()

                Dim cmb As ComboBox = DirectCast(sender, ComboBox)
                ' The sender combo stays disabled until the save and reload below finish. It is
                ' re-enabled only when they complete without an exception.
                cmb.Enabled = False

                DbAcc.SqlConnect()

                '変更前の収載データを退避
                PutGmnData(gmnSyutenCd)

                ' PutGmnData has already written the displayed values into the records of the
                ' previous gmnSyutenCd, and only now is the code switched. If the code is showing
                ' A and the user picks B, the edits are kept under A, and B's records are then
                ' loaded.
                gmnSyutenCd = CStr(cmbReference.SelectedValue)

                ' Data is reflected before mode because reflectionGmnMode reads gmnSyutenCd to
                ' decide SystemFlag, SyutenGhsExistsFlag and which fields are locked.
                reflectionGmnData()
                reflectionGmnMode()

                cmb.Enabled = True

            Catch ex As Exception
                Throw
            Finally
                If Not DbAcc.IsNullSqlCon() Then
                    DbAcc.SqlClose()
                    DbAcc = Nothing
                End If
            End Try

            LogOutPut.ProcEndWrtLog()
            SetEventEnd()

        End If

    End Sub

    ''' <summary>
    ''' GHS区分コンボボックス変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbGhsKbn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Handles a change to a GHS combo when clearing related THZ data needs confirmation.
        If Not HoaldEvent Then

            SetEventStart()
            LogOutPut.ProcStartWrtLog()

            Try
                Dim ghsInfo As InfoInterface.BstGhsInfo
                Dim classCd As String
                Dim cmb As ComboBox
                Dim cComLogic As New GmnControlManager()

                Try
                    DbAcc = New DbAccess()
                    DbAcc.SqlConnect()

                    cmb = DirectCast(sender, ComboBox)
                    ' The class code is looked up in _gmnList by the combo's name. ghsInfo is the
                    ' stored GmnInfo record for the current syuten code and that class. Because
                    ' nothing has yet written the new selection back, its kbnCd still holds the
                    ' value from before the change.
                    classCd = ChemicalModule.GetGhsClassCd(_gmnList, cmb.Name)
                    ghsInfo = ChemicalModule.GetGhsInfo(GmnInfo.gmnBstGhsInfo, gmnSyutenCd, classCd)

                    ' When IsThzReSetErr reports a conflict, the user must confirm. Any answer
                    ' other than Yes puts the stored kbnCd back into the combo and skips the
                    ' deletion. Yes passes GmnInfo.gmnBstThzInfo, the current syuten code and the
                    ' combo to DelThsList.
                    If IsThzReSetErr(gmnSyutenCd, cmb) Then

                        If MessageDialogControl.ShowYesNoInformation(New MessageManager(DbAcc).GetMessage("I", "0027", LangCode)) <> DialogResult.Yes Then
                            '変更前の値に戻す
                            cComLogic.SetComboSelectedValue(cmb, ghsInfo.kbnCd)
                            Exit Try
                        End If

                        Dim thzList As List(Of InfoInterface.BstThzInfo) = GmnInfo.gmnBstThzInfo
                        DelThsList(thzList, gmnSyutenCd, cmb)

                    End If

                Catch ex As Exception
                    Throw
                Finally
                    ' The inner Finally closes the connection on every path, including the Exit
                    ' Try after a refusal. The outer Try only rethrows.
                    If Not DbAcc.IsNullSqlCon() Then
                        DbAcc.SqlClose()
                        DbAcc = Nothing
                    End If
                End Try

            Catch ex As Exception
                Throw
            End Try

            LogOutPut.ProcEndWrtLog()
            SetEventEnd()

        End If

    End Sub

#End Region

#Region "メソッド"

#Region "画面反映"

    ''' <summary>
    ''' 画面反映
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()

        LogOutPut.ProcStartWrtLog()

        ' The order matters. Language reflection fills _gmnList and builds the combo items, and
        ' data reflection needs both to map combos to class codes and select values.
        reflectionGmnLanguage()
        reflectionGmnData()
        reflectionGmnMode()
        SetActiveControl()

        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' コントロール反映
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()

        LogOutPut.ProcStartWrtLog()

        Try
            ' Only resets the tab, scroll and focus state; the data and mode are left as they are.
            SetActiveControl()
        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region "画面パラメータ設定"
#Region "戻り値"

    ''' <summary>
    ''' 戻り値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property GmnReturn() As Boolean
        Get
            ' Backs _gmnReturn. SetActiveControl reads it: when it is True, the flag is consumed
            ' and the current tab, scroll and focus are kept once.
            Return _gmnReturn
        End Get
        Set(ByVal value As Boolean)
            _gmnReturn = value
        End Set
    End Property

#End Region
#End Region

#Region "メッセージ処理"
#Region "遷移可能か判断"

    ''' <summary>
    ''' 遷移可能か判定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function IsTrans(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean

        LogOutPut.ProcStartWrtLog()

        'メッセージID設定
        Dim messageId = ""
        'result = False の場合、エラーメッセージ表示
        Dim result = True

        '警告チェック
        If ChkData(sender, e, messageId) Then

            ' ChkData returns True when there is a warning and fills messageId. The warning is
            ' then shown and False is returned so the transition does not happen.
            MessageDialogControl.ShowWarning(messageId)

            '未遷移
            result = False

        End If


        LogOutPut.ProcEndWrtLog()

        Return result
    End Function


#End Region
#End Region

#Region "反映処理"
#Region "言語反映"

    ''' <summary>
    ''' 言語反映処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()

        LogOutPut.ProcStartWrtLog()

        '言語初回反映処理
        If IsLangSet = False Then

            '言語切替（共通）
            Dim langData As New LanguageData(DbAcc)
            '分類リスト取得
            _gmnList = langData.GetGhsClassList(LangCode, GmnCode)

            'フォーム名
            SetFormName()

            '言語情報設定（ツールバーメニュー）
            SetToolStripMenu()

            'タブに言語情報をセット
            SetTab()

            'コンボボックスを作成
            MakeCmb()

            '言語切替（個別）
            Dim kmkData As New LanguageData(DbAcc)                '専用のインスタンスを生成
            ' KoumokuTable is filled before doLoad runs, so the initial load can use the item
            ' texts.
            KoumokuTable = kmkData.GetKoumokuData(LangCode, GmnCode)   '言語情報取得

            '初期表示処理
            doLoad()

            '言語初回反映済みフラグをTrueに設定
            IsLangSet = True

        End If

        LogOutPut.ProcEndWrtLog()

    End Sub

#End Region
#Region "データ反映"

    ''' <summary>
    ''' データ反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()

        LogOutPut.ProcStartWrtLog()

        '共通処理クラスインスタンス生成
        Dim cComLogic As New GmnControlManager

        ' GmnInfo and gmnInfo are the same member, because Visual Basic names are not
        ' case-sensitive.
        txtbstNo.Text = gmnInfo.gmnBstInfo.bstNo
        txtCasNo.Text = gmnInfo.gmnBstInfo.casNo
        txtChemicalName.Text = gmnInfo.gmnBstInfo.bstName

        'コンボボックスの設定
        SetGhsComboBox()

        setDksidata()


        LogOutPut.ProcEndWrtLog()
    End Sub

#End Region
#Region "モード反映"

    ''' <summary>
    ''' モード反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()

        LogOutPut.ProcStartWrtLog()

        Dim langData As LanguageData = New LanguageData(DbAcc)
        '共通処理クラスインスタンス生成
        Dim cComLogic As New GmnControlManager

        '参照用コンボボックスの設定
        Dim syutenList As List(Of InfoInterface.SyutenData) = Nothing

        'コンボボックス設定（参照用： 全ての収載データを取得）
        Select Case GmnMode
            ' The reference list depends on the mode. Insert modes use GetSyutenListUser,
            ' addSyutenMode uses GetSyutenSystemList for this substance's bstNo, and update and
            ' preview modes use GetSyutenListAll.
            Case GMN_MODE.insertMode, GMN_MODE.multipleInsertMode
                syutenList = langData.GetSyutenListUser(LangCode)
            Case GMN_MODE.addSyutenMode
                syutenList = langData.GetSyutenSystemList(LangCode, gmnInfo.gmnBstInfo.bstNo)
            Case GMN_MODE.updateMode, GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                syutenList = langData.GetSyutenListAll(LangCode)
        End Select

        cComLogic.SetCmbAll(syutenList, cmbReference)
        cComLogic.SetComboSelectedValue(cmbReference, gmnSyutenCd)

        ''システムデータか否かの設定
        SystemFlag = False

        ' SystemFlag becomes True only when the row for the selected code has SystemFlag = 1.
        ' Several matching rows still just set it to True.
        For Each row In syutenList
            If row.SyutenCd = gmnSyutenCd AndAlso row.SystemFlag = 1 Then SystemFlag = True
        Next

        ' 初期値設定
        SyutenGhsExistsFlag = False

        ' SyutenGhsExistsFlag is set only in addSyutenMode, when GetSyutenCount finds existing
        ' data for this bstNo and syuten code.
        If langData.GetSyutenCount(gmnInfo.gmnBstInfo.bstNo, gmnSyutenCd) <> 0 AndAlso GmnMode = GMN_MODE.addSyutenMode Then SyutenGhsExistsFlag = True


        '参照・更新モードの場合
        If GmnMode = GMN_MODE.previewMode _
            Or GmnMode = GMN_MODE.multiplePreviewMode _
            Or GmnMode = GMN_MODE.updateMode Then

            ' In preview and update modes, the syuten code cannot be changed from the reference
            ' combo.
            cmbReference.Enabled = False

        Else

            cmbReference.Enabled = True

        End If


        ' Not binds more loosely than =, so Not SystemFlag = False means SystemFlag is True.
        ' Inputs are locked in either preview mode, for system data, or when addSyutenMode finds
        ' existing data. For example, updateMode with system data locks every field but keeps
        ' btnEntry enabled, while insertMode with user data leaves all fields editable.
        If GmnMode = GMN_MODE.previewMode _
            Or GmnMode = GMN_MODE.multiplePreviewMode _
            Or Not SystemFlag = False Or SyutenGhsExistsFlag = True Then


            For Each ele As ComboBox In GetComboList()
                ele.Enabled = False
            Next

            For Each ele As TextBox In GetTextList()
                ele.ReadOnly = True
            Next

            cmbKyuusokubunkaisei.Enabled = False


            If SystemFlag = True And GmnMode = GMN_MODE.updateMode Then
                btnEntry.Enabled = True
            Else
                btnEntry.Enabled = False
            End If


        Else

            For Each ele As ComboBox In GetComboList()
                ele.Enabled = True
            Next

            For Each ele As TextBox In GetTextList()
                ele.ReadOnly = False
            Next

            cmbKyuusokubunkaisei.Enabled = True


            btnEntry.Enabled = True

        End If


        '登録ボタンの表示・非表示を設定
        Select Case GmnMode
            ' btnEntry is shown in all four editing modes and hidden in both preview modes.
            Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.addSyutenMode, GMN_MODE.multipleInsertMode
                btnEntry.Visible = True
            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                btnEntry.Visible = False
        End Select

        '戻る・登録のボタンの文言を設定
        Select Case GmnMode
            Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.addSyutenMode, GMN_MODE.multipleInsertMode
                ' The entry label uses code "0" in insertMode, addSyutenMode and
                ' multipleInsertMode, and code "1" in updateMode. The cancel label uses "0" in
                ' these modes, "1" in previewMode and "2" in multiplePreviewMode. A label stays
                ' unchanged when GetKbnData returns Nothing.
                If GmnMode = GMN_MODE.insertMode Or GmnMode = GMN_MODE.addSyutenMode Or GmnMode = GMN_MODE.multipleInsertMode Then

                    'の区分マスタ情報を取得し、キャッシュする
                    Dim btnSelectData As InfoInterface.GmnNameMst
                    btnSelectData = langData.GetKbnData(LangCode, GmnCode, btnEntry.Name, "0")

                    'ラベルの設定
                    If Not (IsNothing(btnSelectData)) Then
                        btnEntry.Text = btnSelectData.kmkName
                    End If

                Else

                    Dim btnSelectData As InfoInterface.GmnNameMst
                    btnSelectData = langData.GetKbnData(LangCode, GmnCode, btnEntry.Name, "1")

                    'ラベルの設定
                    If Not (IsNothing(btnSelectData)) Then
                        btnEntry.Text = btnSelectData.kmkName
                    End If

                End If

                Dim btnCancelSelectData As InfoInterface.GmnNameMst
                btnCancelSelectData = langData.GetKbnData(LangCode, GmnCode, btnCancel.Name, "0")

                'ラベルの設定
                If Not (IsNothing(btnCancelSelectData)) Then
                    btnCancel.Text = btnCancelSelectData.kmkName
                End If


            Case GMN_MODE.previewMode

                Dim btnCancelSelectData As InfoInterface.GmnNameMst
                btnCancelSelectData = langData.GetKbnData(LangCode, GmnCode, btnCancel.Name, "1")

                'ラベルの設定
                If Not (IsNothing(btnCancelSelectData)) Then
                    btnCancel.Text = btnCancelSelectData.kmkName
                End If

            Case GMN_MODE.multiplePreviewMode

                Dim btnCancelSelectData As InfoInterface.GmnNameMst
                btnCancelSelectData = langData.GetKbnData(LangCode, GmnCode, btnCancel.Name, "2")

                'ラベルの設定
                If Not (IsNothing(btnCancelSelectData)) Then
                    btnCancel.Text = btnCancelSelectData.kmkName
                End If

        End Select


        LogOutPut.ProcEndWrtLog()

    End Sub

#End Region
#Region "コントロールの活性設定"

    ''' <summary>
    ''' コントロールの活性設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()

        LogOutPut.ProcStartWrtLog()

        If _gmnReturn = True Then

            ' Clearing the flag means the next call, unless GmnReturn is set again, resets the tab
            ' and focus.
            _gmnReturn = False

        Else

            ' Shows the first tab and scrolls all three panels back to the top-left.
            tbcGhsBunrui.SelectedIndex = 0
            pnlPhysicalScience.AutoScrollPosition = New System.Drawing.Point(0, 0)
            pnlKenkouYuugaisei.AutoScrollPosition = New System.Drawing.Point(0, 0)
            pnlKankyouYougaisei.AutoScrollPosition = New System.Drawing.Point(0, 0)

            '参照モードの場合
            Select Case GmnMode
                ' Initial focus goes to btnChemicalBasic in preview modes and to cmbReference in
                ' modes where the syuten code can be chosen. It goes to the tab control in every
                ' other mode.
                Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode

                    Me.ActiveControl = btnChemicalBasic

                Case GMN_MODE.insertMode, GMN_MODE.addSyutenMode, GMN_MODE.multipleInsertMode

                    Me.ActiveControl = cmbReference

                Case Else
                    Me.ActiveControl = tbcGhsBunrui
            End Select

        End If

        LogOutPut.ProcEndWrtLog()

    End Sub


#End Region
#End Region

#Region "設定処理"
#Region "フォーム名設定"
    ''' <summary>
    ''' フォーム名設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()


        LogOutPut.ProcStartWrtLog()

        Try
            '言語切替クラス
            Dim langData As New LanguageData(DbAcc)
            '共通処理クラス
            Dim cComLogic As New GmnControlManager

            'モードに該当する区分マスタ情報を取得し、キャッシュする
            Dim dataRow As InfoInterface.GmnNameMst
            ' The form title comes from the name-master row keyed by the form's own Name with code
            ' "0".
            dataRow = langData.GetKbnData(LangCode, GmnCode, Me.Name, "0")

            'フォームタイトルの設定
            cComLogic.SetFormText(dataRow, Me)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()


    End Sub

#End Region
#Region "ツールバーメニュー設定"
    ''' <summary>
    ''' ツールバーメニュー設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()

        LogOutPut.ProcStartWrtLog()

        Try
            '言語切替クラス
            Dim langData As New LanguageData(DbAcc)
            '共通処理クラス
            Dim cComLogic As New GmnControlManager

            'メニューアイテムの区分マスタ情報を取得し、キャッシュする
            Dim dataRow As InfoInterface.GmnNameMst
            ' The help item's text is looked up with the item's Name as the key, the same way as
            ' the form title.
            dataRow = langData.GetKbnData(LangCode, GmnCode, tsmiHelp.Name, "0")

            'ヘルプメニューアイテムの設定
            cComLogic.SetToolStripMenuItemText(dataRow, tsmiHelp)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub

#End Region

#Region "タブ設定"
    ''' <summary>
    ''' タブページ のヘッダー設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTab()

        LogOutPut.ProcStartWrtLog()

        Try
            '言語切替クラス
            Dim langData As New LanguageData(DbAcc)
            '共通処理クラス
            Dim cComLogic As New GmnControlManager
            'タブの区分マスタ情報を取得し、キャッシュする
            Dim dataRow As InfoInterface.GmnNameMst
            ' Each of the three tab pages is labeled from the row keyed by its own Name.
            dataRow = langData.GetKbnData(LangCode, GmnCode, Kikensei.Name, "0")
            cComLogic.SetTabPageText(dataRow, Kikensei)
            dataRow = langData.GetKbnData(LangCode, GmnCode, kenkou.Name, "0")
            cComLogic.SetTabPageText(dataRow, kenkou)
            dataRow = langData.GetKbnData(LangCode, GmnCode, kankyou.Name, "0")
            cComLogic.SetTabPageText(dataRow, kankyou)
        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub

#End Region

#Region "コンボボックス作成処理"
    ''' <summary>
    ''' コンボボックスを作成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()

        LogOutPut.ProcStartWrtLog()

        Try

            Dim chemSelect As New ChemicalSelect
            Dim langData As New LanguageData(DbAcc)

            'データ反映
            Dim cmb As ComboBox
            Dim combo As New GmnControlManager()
            Dim ghsList As List(Of InfoInterface.GhsKbnMst)
            ' Each GHS combo's items are loaded by the combo's name, and a "99" entry is put at
            ' the top. cmbTankaiBakuro and cmbHanpukuBakuro are also reduced by
            ' AddSelectThzDataRow. cmbKyuusokubunkaisei is filled separately from GetKbnData with
            ' "22".
            For Each cmb In GetComboList()

                ghsList = langData.GetGhsKbnList(LangCode, GmnCode, cmb.Name)
                AddNoneGhsDataRow(ghsList)

                If cmb Is cmbTankaiBakuro Or cmb Is cmbHanpukuBakuro Then
                    AddSelectThzDataRow(ghsList)
                End If

                combo.SetCmbAll(ghsList, cmb)
            Next
            combo.SetCmbAll(langData.GetKbnData(LangCode, "22"), cmbKyuusokubunkaisei)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 選択してください 項目名を追加
    ''' </summary>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Private Sub AddSelectThzDataRow(ByVal list As List(Of InfoInterface.GhsKbnMst))
        ' Rebuilds the list so it keeps only rows with KbnCd "99", "33", "32" or "34", in their
        ' original order. A single "35" row is placed where the first other row was, and Hyouji is
        ' renumbered from 1.
        Dim langData As New LanguageData(DbAcc)
        ''ソート用
        Dim shortList = New List(Of InfoInterface.GhsKbnMst)
        Dim target As InfoInterface.GhsKbnMst
        Dim index As Integer = 0

        Dim selectData As InfoInterface.CodeMst = langData.GetCodeData(LangCode, "4", "35")

        '表示順を＋１する
        For Each row As InfoInterface.GhsKbnMst In list
            ' For example, the input 99, 1A, 1B, 33 gives 99 (1), 35 (2), 33 (3). 1A creates the
            ' "35" row, and 1B is dropped because "35" already exists. If no other codes occur, no
            ' "35" row is added.
            Select Case row.KbnCd
                Case "99", "33", "32", "34"

                    index = index + 1
                    row.Hyouji = index
                    shortList.Add(row)


                Case Else
                    target = New InfoInterface.GhsKbnMst
                    target.LangCd = LangCode
                    target.ClassCd = String.Empty
                    target.KbnCd = "35"

                    If Not IsNothing(selectData) Then
                        ' The "35" row takes its name from the code data. When GetCodeData returns
                        ' Nothing, the name is empty.
                        target.Name = selectData.Name
                    Else
                        target.Name = String.Empty
                    End If
                    '' 指定コードが存在したら追加しない
                    If shortList.Where(Function(gkm) gkm.KbnCd = "35").Count = 0 Then
                        index = index + 1
                        target.Hyouji = index
                        shortList.Add(target)
                    End If
            End Select
        Next
        ' The caller's list object is refilled in place, so the caller sees the reduced list.
        ' Clearing it does not affect shortList, which is a separate list.
        list.Clear()
        list.AddRange(shortList)
    End Sub


    ''' <summary>
    ''' GHS 使用/区分外 項目名を追加
    ''' </summary>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Private Sub AddNoneGhsDataRow(ByVal list As List(Of InfoInterface.GhsKbnMst))
        Dim target As InfoInterface.GhsKbnMst
        For Each row As InfoInterface.GhsKbnMst In list
            ' Every existing row's Hyouji goes up by one to make room at the top, so rows numbered
            ' 1 and 2 become 2 and 3. The new "99" row, with an empty name, is then inserted at
            ' index 0.
            row.Hyouji += 1
        Next
        target = New InfoInterface.GhsKbnMst
        target.LangCd = LangCode
        target.ClassCd = String.Empty
        target.KbnCd = "99"
        target.Name = String.Empty
        list.Insert(0, target)
    End Sub

    ''' <summary>
    ''' GHS分類コンボボックスのセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGhsComboBox()
        Dim cComLogic As New GmnControlManager()

        Dim bstGhsInfo As InfoInterface.BstGhsInfo()
        bstGhsInfo = gmnInfo.gmnBstGhsInfo.ToArray

        ' Each GHS combo is mapped to its class code, and the stored kbnCd for gmnSyutenCd and
        ' that class is selected. When the class code or the record is missing, an empty string is
        ' passed.
        For Each ele As ComboBox In GetComboList()

            '選択された分類コード取得
            Dim selctedClassCd = GetClassCd(_gmnList, ele)

            '対象の分類の情報をGHS化学物質情報から取得
            Dim selectKbnCd = GetKbnCd(bstGhsInfo, gmnSyutenCd, selctedClassCd)

            'コンボボックスに値を設定
            cComLogic.SetComboSelectedValue(ele, selectKbnCd)
        Next

    End Sub
    ''' <summary>
    ''' GHS分類コード取得処理
    ''' </summary>
    ''' <param name="list"></param>
    ''' <param name="cmb"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetClassCd(ByVal list As List(Of InfoInterface.GmnNameMst), ByVal cmb As ComboBox) As String

        Dim nameMst As InfoInterface.GmnNameMst
        Dim classCd As String = String.Empty

        ' Takes the first _gmnList entry whose KmkId equals the combo's Name and returns an empty
        ' string when none is found. This name-to-class mapping is shared by SetGhsComboBox and
        ' PutGmnData.
        nameMst = ListManager.GetFirstListData(list.Where(Function(gnm) gnm.KmkId = cmb.Name))

        If Not IsNothing(nameMst) Then
            classCd = nameMst.ClassCd
        End If

        Return classCd
    End Function
    ''' <summary>
    ''' GHS化学物質区分コード取得処理
    ''' </summary>
    ''' <param name="ghsList"></param>
    ''' <param name="syutenCd"></param>
    ''' <param name="classCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetKbnCd(ByVal ghsList As InfoInterface.BstGhsInfo(), ByVal syutenCd As String, ByVal classCd As String) As String
        '取得したい区分コードが空だった場合、処理なし
        If classCd = String.Empty Then
            Return String.Empty
        End If

        Dim ghsInfo As InfoInterface.BstGhsInfo
        ghsInfo = GetGhsAssistInfo(ghsList, syutenCd, classCd)

        If ghsInfo Is Nothing Then
            Return String.Empty
        Else
            Return ghsInfo.kbnCd
        End If


    End Function


    ''' <summary>
    ''' BST連鎖防止剤情報を取得し、コントロールに表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDksidata()
        Dim dksiList As List(Of InfoInterface.BstDksiInfo) = gmnInfo.gmnBstDksiInfo
        ' Uses the first DKSI record for gmnSyutenCd. When there is none, a newly constructed
        ' record fills the fields, so values left over from the previous syuten code are
        ' overwritten.
        Dim dksiInfo As InfoInterface.BstDksiInfo = ListManager.GetFirstListData(dksiList.Where(Function(dks) dks.syutenCd = gmnSyutenCd))
        If dksiInfo Is Nothing Then
            dksiInfo = New InfoInterface.BstDksiInfo
        End If
        Dim cmPlc As New GmnControlManager()
        txtKeikou.Text = dksiInfo.kyuseiDokuseKeiko
        txtKeihi.Text = dksiInfo.kyuseiDokuseKeihi
        txtGas.Text = dksiInfo.kyuseiDokuseGas
        txtJyoukiPpm.Text = dksiInfo.kyuseiDokuseJyouki1
        txtJyouki.Text = dksiInfo.kyuseiDokuseJyouki2
        txtFunzinMist.Text = dksiInfo.kyuseiFunjinMisuto
        ''水生環境急性有害性 急性性毒性
        txtSuiseiKankyouKyuuseiGyorui.Text = dksiInfo.lc50Gyorui
        txtSuiseiKankyouKyuuseiKoukakurui.Text = dksiInfo.lc50Kokakurui
        txtSuiseiKankyouKyuuseiSourui.Text = dksiInfo.lc50Sourui
        txtDokuseiJyoritsuKyuusei.Text = dksiInfo.dokuseiJyoritsuKyuusei
        ''水生環境長年間 慢性毒性
        txtSuiseiKankyouChouzikanGyorui.Text = dksiInfo.noecGyorui
        txtSuiseiKankyouChouzikanKoukakurui.Text = dksiInfo.noecKokakurui
        txtSuiseiKankyouChouzikanSourui.Text = dksiInfo.noecSorui
        '急速分解性
        cmPlc.SetComboSelectedValue(cmbKyuusokubunkaisei, dksiInfo.kyusokuBunkai)
        txtDokuseiJyoritsuChoukikan.Text = dksiInfo.dokuseiJyoritsuChoukikan
    End Sub

    ''' <summary>
    ''' 条件に該当するGHS情報を返却するメソッド
    ''' </summary>
    ''' <param name="ghsList"></param>
    ''' <param name="syutenCd"></param>
    ''' <param name="classCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetGhsAssistInfo(ByVal ghsList As InfoInterface.BstGhsInfo(), ByVal syutenCd As String, ByVal classCd As String) As InfoInterface.BstGhsInfo

        ' Returns the first record that matches both syutenCd and classificationCd. The Select is
        ' an identity projection.
        Return ListManager.GetFirstListData(ghsList.Where(Function(ghs) ghs.syutenCd = syutenCd AndAlso ghs.classificationCd = classCd _
                                                      ).Select(Function(ghs) ghs))
    End Function


#End Region
#Region "画面データ 取得"
    ''' <summary>
    ''' 画面情報取得
    ''' </summary>
    ''' <param name="syutenCd"></param>
    ''' <remarks></remarks>
    Private Sub PutGmnData(ByVal syutenCd As String)

        'BstGHS物質情報の操作をコントロールに実行します。
        Dim bstGhsInfo As InfoInterface.BstGhsInfo()
        ' For each combo with a mapped class, the selected value is written into that class's
        ' record for the given syuten code. A combo without a matching record is not stored,
        ' because no new record is created.
        bstGhsInfo = gmnInfo.gmnBstGhsInfo.ToArray
        Dim ghsInfo As InfoInterface.BstGhsInfo
        Dim selctedClassCd As String
        For Each ele As ComboBox In GetComboList()
            '選択された分類コード取得
            selctedClassCd = GetClassCd(_gmnList, ele)
            '変更対象のGHS物質区分情報を取得
            ghsInfo = GetGhsAssistInfo(bstGhsInfo, syutenCd, selctedClassCd)
            If Not IsNothing(ghsInfo) Then
                ghsInfo.kbnCd = CStr(ele.SelectedValue)
            End If

        Next

        'DKSI画面の処理を実行します。

        PutDskiData()

    End Sub
#End Region

#End Region
#End Region
End Class
