' Handles the events of the PRD005 form, which shows and edits GHS classification data per
' classification country and moves to the sibling screens PRD002, PRD004, PRD006, PRD007 and
' PRD008. It also covers the GHS class combo boxes, the country combo, help, and closing with an
' optional temporary save. Handlers return at once while HoaldEvent is True, and otherwise wrap
' their work in SetEventStart and SetEventEnd. Most handlers open a new DbAccess in the shared
' ScreenParameter.DbAcc and close and clear it in Finally. Data lives in ScreenParameter.GmnInfo,
' selected per country by _bnriCountryCd: PutGmnData is called before leaving or switching, and
' reflectionGmnData followed by reflectionGmnMode redraws the screen. Option Compare Text makes
' this file's string comparisons case-insensitive.
Option Compare Text

Imports Common
Imports Controller
Imports GHS
Imports InfoInterface
Imports Phrase
Partial Public Class PRD005
    Inherits Controller.Task

    ''' <summary>
    ''' Country whose classification data the screen shows. It is empty until reflectionGmn picks
    ''' the first country, and it survives while the form is hidden, so coming back to the form
    ''' reopens the same country.
    ''' </summary>
    Private _bnriCountryCd As String = String.Empty     '国コード
    ''' <summary>
    ''' Backing field for GmnReturn; this file only stores and returns it through that property.
    ''' </summary>
    Private _gmnReturn As Boolean = False               '取込画面から戻って来た

    ''' <summary>
    ''' 分類種別制御初期化
    ''' </summary>
    ''' <remarks>コンストラクタ</remarks>
    Public Sub New()
        ' GmnCode is set after InitializeComponent. The class combo and button handlers are
        ' attached here because cmbGhsKbn_SelectedIndexChanged and btnGhsKbn_Click have no Handles
        ' clause.
        LogOutPut.ProcStartWrtLog()
        '画面部品の初期化
        Me.InitializeComponent()
        '画面ID設定
        Me.GmnCode = "PRD005"
        'GHS分類区分のコンボボックスのイベントハンドラを設定
        SetGhsKbnComboBoxHandles()
        'GHS分類区分ボタンのイベントハンドラを設定
        SetGhsKbnButtonHandles()
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 製品基本情報へ遷移ボタン クリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>製品基本情報へ処理実行</remarks>
    Private Sub btnProductBasic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductBasic.Click
        ' A click arriving while another event is in progress is dropped before SetEventStart, so
        ' it neither starts nor ends the event state.
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()

        Try
            ' The new connection is placed in the shared ScreenParameter.DbAcc so the code called
            ' below shares it. Finally closes it and sets it to Nothing whichever way the Try
            ' block ends.
            ScreenParameter.DbAcc = New DbAccess()
            ScreenParameter.DbAcc.SqlConnect()

            ' When IsTrans finds a check error it has already shown the warning. Exit Try then
            ' skips the move but still runs Finally and SetEventEnd, leaving the user on this
            ' screen.
            If Not IsTrans(sender, e) Then
                Exit Try
            End If

            '表示項目設定
            PutGmnData()
            'ValueChanged呼ぶと後が困るのでHideにする
            Me.Hide()
            '製品基本情報表示
            PRD002.reflectionGmn()
            ' Hiding rather than closing keeps this form instance and its _bnriCountryCd, so a
            ' later reflectionGmn on it resumes the same country.
            PRD002.Show()

        Catch ex As Exception
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        ' The end log and SetEventEnd sit after the Try block, so they run only when no exception
        ' is rethrown; the other handlers follow the same layout.
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 製品組成情報へ遷移ボタン クリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>製品組成情報へ処理実行</remarks>
    Private Sub btnProductSosei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductSosei.Click
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            ScreenParameter.DbAcc = New DbAccess()
            ScreenParameter.DbAcc.SqlConnect()

            ' Same sequence as the basic-information button, except that PRD004 is refreshed
            ' before this form is hidden.
            If Not IsTrans(sender, e) Then
                Exit Try
            End If

            '表示項目設定
            PutGmnData()
            '製品組成情報表示
            PRD004.reflectionGmn()
            'ValueChanged呼ぶと後が困るのでHideにする
            Me.Hide()
            PRD004.Show()

        Catch ex As Exception
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' ラベル要素へ遷移ボタン クリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>ラベル要素へ処理実行</remarks>
    Private Sub btnLabelElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelElement.Click
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            ScreenParameter.DbAcc = New DbAccess()
            ScreenParameter.DbAcc.SqlConnect()
            If Not IsTrans(sender, e) Then
                Exit Try
            End If
            ' In preview and multiple-preview modes the screen values are not written back and
            ' phrases are not fetched again, so PRD006 works from the data already held.
            If ScreenParameter.GmnMode <> ScreenParameter.GMN_MODE.previewMode And _
               ScreenParameter.GmnMode <> ScreenParameter.GMN_MODE.multiplePreviewMode Then
                '表示項目設定
                PutGmnData()
                'フレーズ情報を再取得
                GetPhraseData()
            End If
            'ラベル要素情報表示
            PRD006.reflectionGmn()
            'ValueChanged呼ぶと後が困るのでHideにする
            Me.Hide()
            PRD006.Show()

        Catch ex As Exception
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' GHS分類実行ボタン クリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>GHS分類実行ボタン処理実行</remarks>
    Private Sub btnBunruiZikkou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBunruiZikkou.Click
        If HoaldEvent = True Then
            Exit Sub
        End If
        ' Declared outside Try and initialised to Nothing so Finally can tell whether the dialog
        ' exists; a No answer exits before it is created.
        Dim progress As ProgressDialogControl = Nothing
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Dim messageMng As MessageManager
        Dim ghsView As New GhsManager()
        Dim kakuninMsg As String = String.Empty
        Dim msg As String
        Dim caption As String
        Dim selectedCountry As New List(Of String)
        Dim sendFlg As Boolean
        Try
            ScreenParameter.DbAcc = New DbAccess()
            messageMng = New MessageManager(ScreenParameter.DbAcc)

            ScreenParameter.DbAcc.SqlConnect()
            'GHS分類実行の確認メッセージ
            kakuninMsg = messageMng.GetMessage("I", "0035", ScreenParameter.LangCode)
            If MessageDialogControl.ShowYesNoInformation(kakuninMsg) = System.Windows.Forms.DialogResult.No Then
                Exit Try
            End If
            msg = messageMng.GetMessage("I", "0034", ScreenParameter.LangCode)
            caption = messageMng.GetMessage("I", "0008", ScreenParameter.LangCode)
            progress = New ProgressDialogControl
            progress.Show(msg, caption)     '進捗ダイアログ表示
            ' The form is disabled and repainted before the long classification call so no input
            ' reaches it meanwhile. Finally re-enables and activates it even if GhsAssistance
            ' throws.
            Me.Enabled = False              '操作不可に
            Me.Refresh()
            ' Every country code returned by GetBnriCountryList for the current language is
            ' passed, not only the one selected in cmbBnriCountry.
            For Each dr As CodeMst In GetBnriCountryList(ScreenParameter.LangCode)
                selectedCountry.Add(dr.Code)
            Next

            sendFlg = ghsView.GhsAssistance(selectedCountry, _
                                            IoPathManager.BlockConfigXmlPath, _
                                            IoPathManager.ZoukiSummaryXmlPath, _
                                            ScreenParameter.DbAcc, _
                                            ScreenParameter.GmnInfo)

            ' The screen is redrawn only when GhsAssistance returns True; on False the displayed
            ' data stays as it was.
            If sendFlg Then
                '画面情報の反映とGHS分類モード設定
                reflectionGmnData()
                reflectionGmnMode()
            End If
        Catch ex As Exception
            Throw
        Finally
            If Not progress Is Nothing Then
                progress.Close()
            End If
            'ガードの解除
            Me.Enabled = True
            Me.Activate()
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 製品名一覧セルクリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>製品分類詳細へ処理実行</remarks>
    Private Sub dgvSoseiItiran_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSoseiItiran.CellContentClick
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        Common.LogOutPut.ProcStartWrtLog()

        Dim changeFlg As Boolean = False
        Try

            Dim dataCheck As New Common.DataCheck()
            ' Header clicks have RowIndex -1 and are ignored, as are clicks in any column other
            ' than chemicalData.
            If e.RowIndex >= 0 AndAlso Me.dgvSoseiItiran.Columns(e.ColumnIndex) Is Me.chemicalData Then

                '製品詳細ボタン押下時
                '全入力コントロールの使用不可
                SetControlEnabled(False)
                ' DataBoundItem is cast to DataRowView, so the grid must be bound to a DataView or
                ' DataTable. BST_NO and SYUTEN_CD are read through ConvDBNull.
                Dim rowData As DataRow = CType(dgvSoseiItiran.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                Dim bstNo As String = dataCheck.ConvDBNull(rowData.Item("BST_NO"))
                Dim cdnSyutenCd As String = dataCheck.ConvDBNull(rowData.Item("SYUTEN_CD"))

                Dim chemicalApp As New Process
                With chemicalApp.StartInfo
                    .FileName = IoPathManager.ChemicalExePath
                    ' The parts are joined with spaces: for BST_NO "A1" and SYUTEN_CD "X" the
                    ' argument line is "CHEMICAL_MULTIPLE_PRE_MODE A1 X".
                    .Arguments = "CHEMICAL_MULTIPLE_PRE_MODE " & bstNo & " " & cdnSyutenCd
                End With

                ' SynchronizingObject raises Exited on this form's UI thread, and
                ' EnableRaisingEvents is required for Exited to be raised at all; CloseChemicalApp
                ' then undoes SetControlEnabled(False).
                chemicalApp.SynchronizingObject = Me
                chemicalApp.EnableRaisingEvents = True
                AddHandler chemicalApp.Exited, AddressOf CloseChemicalApp

                ' With changeFlg True, SetEventEnd is skipped below and left to CloseChemicalApp,
                ' so the event stays open until the external program exits.
                changeFlg = True

                chemicalApp.Start()

            End If
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()

        'メニュー以外のイベントを起こして画面を変更した場合で、画面が変更されないときのみ
        'イベントフラグの制御
        If Not changeFlg Then
            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 爆発物へ遷移ボタン クリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>爆発物へ処理実行</remarks>
    Private Sub btnBakuro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTankaiBakuro.Click, btnHanpukuBakuro.Click
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            ScreenParameter.DbAcc = New DbAccess()
            ScreenParameter.DbAcc.SqlConnect()

            '表示項目設定
            PutGmnData()
            ' One handler serves both explosive buttons: the clicked button's Name picks the GHS
            ' class code from _gmnList. Both values are assigned before PRD007.reflectionGmn runs.
            ' Unlike the other navigation buttons, no IsTrans check comes first.
            PRD007.GhsClassCd = GetGhsClassCd(_gmnList, DirectCast(sender, Button).Name)
            PRD007.BnriCountryCd = Me._bnriCountryCd
            '爆発物画面表示
            PRD007.reflectionGmn()
            'ValueChanged呼ぶと後が困るのでHideにする
            Me.Hide()
            PRD007.Show()

        Catch ex As Exception
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 随意追加コンボの選択変更時
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>随意追加コンボ選択変更処理</remarks>
    Private Sub cmbGhsKbn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With no Handles clause, this handler runs only for combos attached with AddHandler; the
        ' combo's Name selects the class code.
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Dim kbn As String = String.Empty
        Dim ghsInfo As GmnSihnGhsInfo.SihnGhsInfo
        Dim clsCd As String 'GHS分類コード
        Dim cmb As ComboBox
        Dim ctrlMang As New GmnControlManager
        Try
            ScreenParameter.DbAcc = New DbAccess()
            ScreenParameter.DbAcc.SqlConnect()
            cmb = DirectCast(sender, ComboBox)
            clsCd = GetGhsClassCd(_gmnList, cmb.Name)
            'GHS分類情報を取得
            ghsInfo = GetGhsInfo(ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsInf, _bnriCountryCd, clsCd)
            'コンボの値が前回と同じ場合は何もしない。
            If Not IsNothing(cmb.SelectedValue) AndAlso cmb.SelectedValue = ghsInfo.kbnCd Then
                Exit Try
            End If

            ' When IsThzReSetErr reports True, message I/0027 asks for confirmation. Any answer
            ' other than Yes puts the combo back to the stored code and stops.
            If IsThzReSetErr(_bnriCountryCd, cmb) Then
                If MessageDialogControl.ShowYesNoInformation(New MessageManager(ScreenParameter.DbAcc).GetMessage("I", "0027", ScreenParameter.LangCode)) <> System.Windows.Forms.DialogResult.Yes Then
                    ctrlMang.SetComboSelectedValue(cmb, ghsInfo.kbnCd)
                    Exit Try
                End If
                'GHS分類項目の削除
                Dim thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) = ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf.ToList
                DelThsList(thzList, Me._bnriCountryCd, cmb)
                ScreenParameter.GmnInfo.gmnSihnGhsInfo.ghsThzInf = thzList.ToArray
            End If

            GetKnkyoInfo(ScreenParameter.GmnInfo.gmnSihnGhsInfo.knkyoInf.ToList, _bnriCountryCd, clsCd)
            'GHS分類画面を格納している左第1階層の値を画面情報に付け替え
            ghsInfo.kbnCd = cmb.SelectedValue

        Catch ex As Exception
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' GHS分類画面起動ボタン クリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>GHS分類画面起動処理実行</remarks>
    Private Sub btnGhsKbn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            ScreenParameter.DbAcc = New DbAccess()
            ScreenParameter.DbAcc.SqlConnect()

            '表示項目設定
            PRD008.GhsClassCd = GetGhsClassCd(_gmnList, DirectCast(sender, Button).Name)
            PRD008.BnriCountryCd = Me._bnriCountryCd
            PRD008.reflectionGmn()
            'ValueChanged呼ぶと後が困るのでHideにする
            Me.Hide()
            PRD008.Show()

        Catch ex As Exception
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' ヘルプクリック
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>ヘルプファイルを開く</remarks>
    Private Sub tsmiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            Dim hlp As String
            'パス取得
            If "1" = ScreenParameter.LangCode Then
                hlp = IoPathManager.GidPathJp
            Else
                hlp = IoPathManager.GidPathEng
            End If
            'プロセス実行
            Process.Start(hlp)
        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 分類実施国コンボ変更時
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>画面データ取得、分類実施国情報取得</remarks>
    Private Sub cmbBnriCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBnriCountry.SelectedIndexChanged
        If HoaldEvent = True Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            'DB接続
            ScreenParameter.DbAcc = New Common.DbAccess()

            Dim cmb As ComboBox = DirectCast(sender, ComboBox)
            'ドロップダウン非表示
            cmb.Enabled = False

            ScreenParameter.DbAcc.SqlConnect()

            '現在の分類実施国情報を格納
            Me.PutGmnData(Me._bnriCountryCd)
            '分類実施国コードを格納
            Me._bnriCountryCd = Me.cmbBnriCountry.SelectedValue
            '保持している分類実施国情報を画面に反映
            Me.reflectionGmnData()
            Me.reflectionGmnMode()
            'ドロップダウン表示
            cmb.Enabled = True
            Me.ActiveControl = Me.tbcGhsBunrui

        Catch ex As Exception
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        Common.LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 画面クロース実行時
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>一時保存確認</remarks>
    Private Sub PRD005_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' While an event is running or the application is exiting, no prompt is shown. The close
        ' is cancelled only when an event is running, AutoFormClose is False and the application
        ' is not exiting.
        If HoaldEvent = True Or IsApplicationExit = True Then
            If HoaldEvent = True And AutoFormClose = False And IsApplicationExit = False Then
                e.Cancel = True
            End If
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()       '実行ログ ログ開始
        Try
            'DB接続開始
            ScreenParameter.DbAcc = New DbAccess()
            'DB接続
            ScreenParameter.DbAcc.SqlConnect()

            '複写モード、プレビューモードの場合は確認無しで終了
            If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.copyMode Or _
                ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or _
                ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Then
                ' Copy, preview and multiple-preview modes exit without asking and without saving.
                ApplicationExit()
                Exit Try
            End If

            '確認メッセージ
            Dim msgKbn As DialogResult
            ' Yes saves temporarily and exits, Cancel keeps the form open, and No falls to Case
            ' Else and exits without saving.
            msgKbn = MessageDialogControl.ShowYesNoCancelInformation(New Common.MessageManager(ScreenParameter.DbAcc).GetMessage("I", "0002", ScreenParameter.LangCode))

            'はい選択時、一時保存
            Select Case msgKbn
                Case DialogResult.Yes
                    ' PutGmnData and InsertTemporary share one ReadCommitted transaction, which
                    ' commits only after both succeed; the Catch rolls it back.
                    ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)

                    '表示項目設定
                    PutGmnData()
                    '一時保存
                    InsertTemporary(ScreenParameter.GmnInfo, ScreenParameter.LangCode)

                    ScreenParameter.DbAcc.Commit()
                    '終了
                    ApplicationExit()
                Case DialogResult.Cancel
                    e.Cancel = True
                Case Else
                    ApplicationExit()
            End Select
        Catch ex As Exception
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        LogOutPut.ProcEndWrtLog()       '実行ログ ログ終了
        SetEventEnd()

    End Sub

    ''' <summary>
    ''' 化学物質アプリ終了時
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub CloseChemicalApp(ByVal sender As Object, ByVal e As System.EventArgs)

        LogOutPut.ProcStartWrtLog()

        Try

            ' The sender is the exited Process: its handler is removed and it is disposed before
            ' the controls are enabled again.
            Dim exitedApp As Process = TryCast(sender, Process)
            If exitedApp IsNot Nothing Then
                RemoveHandler exitedApp.Exited, AddressOf CloseChemicalApp
                exitedApp.Dispose()
            End If
            ' SetControlEnabled(True) enables every input, so reflectionGmnMode runs afterwards to
            ' apply the current mode's restrictions again.
            SetControlEnabled(True)

            'モードにあったコントロールの使用、不使用を制御
            reflectionGmnMode()

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

        ' Ends the event started in dgvSoseiItiran_CellContentClick, which skipped SetEventEnd;
        ' that is also why this handler has no HoaldEvent check.
        SetEventEnd()
    End Sub

    '↓他の画面から表示されるとき用
    ''' <summary>
    ''' 画面表示時(親画面またはコントロールで表示される際はコールされません)
    ''' </summary>
    ''' <remarks>画面表示時</remarks>
    Friend Sub reflectionGmn()
        LogOutPut.ProcStartWrtLog()       '実行ログ ログ開始

        '分類実施国コンボで最初に設定する国コードを取得
        If _bnriCountryCd = String.Empty Then
            ' The first country is chosen only while none is held, so showing the screen again
            ' keeps the last chosen country.
            _bnriCountryCd = GetFirstBnriCountryCd(ScreenParameter.LangCode)
        End If
        '表示言語を反映する
        Me.reflectionGmnLanguage()
        ' Redraws in a fixed order: language first, then the held data, then mode-dependent
        ' enabling, and focus last.
        Me.reflectionGmnData()
        Me.reflectionGmnMode()
        Me.SetActiveControl()

        LogOutPut.ProcEndWrtLog()       '実行ログ ログ終了
    End Sub
    ''' <summary>
    ''' 画面表示時(親画面またはコントロールで表示される際はコールされません)
    ''' </summary>
    ''' <remarks>画面表示時</remarks>
    Friend Sub reflectionControl()
        LogOutPut.ProcStartWrtLog()

        Try
            ' Only focus is reset here; data and mode are left as they are.
            Me.SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()       '実行ログ ログ終了
    End Sub

    ''' <summary>
    ''' 取込完了時の戻り先を設定
    ''' </summary>
    Friend Property GmnReturn() As Boolean
        Get
            Return _gmnReturn
        End Get
        Set(ByVal value As Boolean)
            _gmnReturn = value
        End Set
    End Property

    ''' <summary>
    ''' データ登録判定を行う
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>データの確認を行い、問題がなければTrueを返す  </remarks>
    Protected Overloads Overrides Function IsTrans(ByVal sender As System.Object, ByVal e As System.EventArgs) As Boolean

        LogOutPut.ProcStartWrtLog()      '実行ログ ログ開始

        Dim msg As String = ""
        Dim isTran As Boolean = True

        'チェックエラーがあればメッセージを表示
        If ChkData(sender, e, msg) Then
            MessageDialogControl.ShowWarning(msg)
            isTran = False
        End If

        LogOutPut.ProcEndWrtLog()       '実行ログ ログ終了

        Return isTran
    End Function
End Class
