' A Windows Forms screen that searches info-provided substances by comma-separated CAS numbers,
' name, source and match type, and lists them in a grid whose first column is a tick box. Each
' handler runs only when HoaldEvent returns False, brackets its work with
' SetEventStart/SetEventEnd and start/end log calls, and opens a DbAccess in the shared
' ScreenParameter.DbAcc that its Finally block closes and clears. The update, copy and new-record
' paths share one decision on leftover temporary-table data that picks insert, update or
' add-source mode, deletes that data, then hides this form and shows CCA002 or CCA003. The
' hand-off to other screens goes through ScreenParameter (GmnMode, GmnInfo, gmnSyutenCd, LangCode)
' and ChemicalModule.ExportChami, each set before the target's reflectionGmn is called.
' reflectionGmn and the language menu rebuild captions, combos, columns and an empty grid for the
' current language, and CloseGmn defers closing the other screens to Application.Idle.
Imports Common
Imports Common.DataController
Imports Controller
Imports InfoInterface
''' <summary>
''' CCA001 情報提供物質一覧 フォーム
''' </summary>
''' <remarks></remarks>
Public Class CCA001
    Inherits Controller.Task


    ''' <summary>
    ''' 一覧での選択可能数
    ''' </summary>
    ''' <remarks></remarks>
    Const MAX_BST_SELECT_COUNT_SIN As Integer = 1

    ''' <summary>
    ''' 言語アイテム識別値
    ''' </summary>
    ''' <remarks></remarks>
    Const LANG_ITEM As String = "0"

    ''' <summary>
    ''' ヘルプ識別値
    ''' </summary>
    ''' <remarks></remarks>
    Const HELP As String = "0"


    ''' <summary>
    ''' Index 0 of cmbReference is the blank SyutenData that MakeCmb inserts at the head of the
    ''' source list, so clearing to this index means no source is chosen.
    ''' </summary>
    Const REFERENCE_CLEAR As Integer = 0
    ''' <summary>
    ''' Clear sets cmbSearchCondition.SelectedValue to this value, and GetSearchConditionType maps
    ''' "1" to SEARCH_CONDITION.bubun, so a cleared form searches with that condition type.
    ''' </summary>
    Const SEARCHCONDITION_CLEAR As String = "1"

    ''' <summary>
    ''' DataGridView に表示する情報提供物質のリスト情報を保持する。
    ''' </summary>
    ''' <remarks></remarks>
    Private _dtChemicalList As DataTable

    ''' <summary>
    ''' 画面項目情報決定用FORM識別値
    ''' </summary>
    ''' <remarks></remarks>
    Const FORM As String = "0"

    ''' <summary>
    ''' 画面項目情報決定用LIST_HEADER識別値
    ''' </summary>
    ''' <remarks></remarks>
    Const LIST_HEADER As String = "0"

    ''' <summary>
    ''' 画面項目情報決定用LIST_DATA識別値
    ''' </summary>
    ''' <remarks></remarks>
    Const LIST_DATA As String = "1"

    ''' <summary>
    '''  初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Common.LogOutPut.ProcStartWrtLog()
        InitializeComponent()

        ' GmnCode is the key that SetFormName, SetToolStripMenu, SetColumn and the KoumokuTable
        ' lookup pass to LanguageData, so every caption on this form is resolved under "CCA001".
        ' It is set after InitializeComponent and before any of those lookups run.
        GmnCode = "CCA001"
        Common.LogOutPut.ProcEndWrtLog()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' (メニューへ)ボタン、クローズボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try

                ' The close button takes the same ApplicationExit path that CCA001_FormClosing
                ' uses when no other handler is running.
                Call ApplicationExit()

            Catch ex As Exception

                ' When an exception is rethrown here, the handler leaves before the end log and
                ' SetEventEnd run.
                Throw

            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' クリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try


                ' Both criteria boxes are emptied, so the next search starts with no CAS list and
                ' no name filter.
                txtCasSikibetuNum.Text = ""

                txtChemicalName.Text = ""

                ' Index 0 is the blank entry that MakeCmb puts first.
                cmbReference.SelectedIndex = REFERENCE_CLEAR

                ' Detaching the source empties the grid at once. _dtChemicalList keeps the last
                ' result table but is no longer shown.
                dgvSelectReselt.DataSource = Nothing

                ' Together with the reference reset, this returns both combos to the positions a
                ' freshly built form would use for a search.
                cmbSearchCondition.SelectedValue = SEARCHCONDITION_CLEAR

                ' The grid is now empty, so select-all, release, update, delete, copy and export
                ' are turned off. Search, add and import stay usable.
                SetEnabledButton(False)


                ' Focus returns to the CAS box. The grid cell step inside SetActiveControl is
                ' skipped because the grid now has no rows.
                Call SetActiveControl()

            Catch ex As Exception

                Throw

            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 検索(押下時に条件に応じた情報提供物質をデータベースから取得し、DataGridViewに表示する)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try

                ' One ChemicalSelect instance does both the count query and the table fetch, and
                ' both receive the same search key.
                Dim updateData As New ChemicalSelect

                ' The search key collects the CAS list, source code, substance name and match type
                ' from the form before the queries run.
                Dim outData As New ChemicalSelect.SearchKeyBstInfo

                Dim message As String = ""
                Dim checker As New Common.DataCheck

                Dim separate As Char() = {","c} '区切り文字

                ' The connection is opened before the MessageManager is built on it, because the
                ' warnings below read their text through that manager. The Finally block closes it
                ' on every exit from the Try.
                ScreenParameter.DbAcc = New DbAccess()
                ScreenParameter.DbAcc.SqlConnect()

                Dim msgManager As New Common.MessageManager(ScreenParameter.DbAcc)

                ' RemoveEmptyEntries drops blank pieces but does not trim spaces. For example
                ' "50-00-0,,64-17-5," yields two entries, and " 64-17-5" keeps its leading space
                ' into the digit check. Text such as ",," yields zero entries.
                Dim valueCasNoList As String() = txtCasSikibetuNum.Text.Split(separate, StringSplitOptions.RemoveEmptyEntries)

                ' The checks run only when the text is non-empty. Text made only of commas passes
                ' both checks with an empty list, which is still sent to the search as CasNoList.
                If txtCasSikibetuNum.Text <> "" Then

                    '20以上検索したら
                    If valueCasNoList.Count > 20 Then
                        ' The limit is strict: twenty entries pass and twenty-one raise warning
                        ' 0241. Exit Sub from inside the Try still runs the Finally that closes
                        ' the connection, so only the end log and SetEventEnd need calling by hand
                        ' first.
                        message = msgManager.GetMessage("W", "0241", LangCode)
                        MessageDialogControl.ShowWarning(message)
                        '****処理終了ログを出力する****************************************************************'
                        Common.LogOutPut.ProcEndWrtLog()
                        '*******************************************************************************************'
                        SetEventEnd()
                        Exit Sub
                    End If

                    ' The entries are checked in order, and the first one that fails IsCheckDigit
                    ' raises warning 0011 and leaves the handler. No query runs and the grid keeps
                    ' its previous contents.
                    For Each value As String In valueCasNoList
                        'CAS桁チェック
                        If checker.IsCheckDigit(value) = False Then
                            message = msgManager.GetMessage("W", "0011", LangCode)
                            MessageDialogControl.ShowWarning(message)

                            '****処理終了ログを出力する****************************************************************'
                            Common.LogOutPut.ProcEndWrtLog()
                            '*******************************************************************************************'
                            SetEventEnd()
                            Exit Sub
                        End If

                    Next

                End If

                ' When the text box is empty, this is an empty array from Split, not Nothing.
                outData.CasNoList = valueCasNoList
                outData.syutenCd = cmbReference.SelectedValue
                outData.BstName = txtChemicalName.Text
                ' The combo value goes through GetSearchConditionType. Values other than "1", "2"
                ' and "3" give the enum's zero value.
                outData.SearchConditionType = GetSearchConditionType(cmbSearchCondition.SelectedValue)

                ' The rows are counted first, so an oversized result is rejected before any table
                ' is loaded into memory.
                Dim searchCount As Integer = updateData.GetBstDataCount(outData)

                Dim outMessage As String

                ' Only a count strictly above the configured limit is rejected. With a limit of
                ' 500, a count of 500 loads and a count of 501 shows warning 0002.
                If searchCount > CommonVar.GetSystemConfigValue("BST_GMN_SERCH_MAX") Then

                    Dim errList As New List(Of String)
                    ' The limit itself is passed as the message parameter, so the warning can show
                    ' the number the user exceeded.
                    errList.Add(CommonVar.GetSystemConfigValue("BST_GMN_SERCH_MAX"))
                    outMessage = msgManager.GetMessage("W", "0002", errList, LangCode)
                    MessageDialogControl.ShowWarning(outMessage)
                    ' Exit Try skips the table load and goes straight to the Finally. The grid and
                    ' the button states are left as they were before this search.
                    Exit Try

                End If

                ' A search with no hits shows warning 0001 and also leaves the previous grid
                ' contents in place.
                If searchCount = 0 Then
                    outMessage = msgManager.GetMessage("W", "0001", LangCode)
                    MessageDialogControl.ShowWarning(outMessage)
                    Exit Try
                End If

                ' At this point the count is between 1 and the configured limit. GetBstInfo later
                ' reads SYSTEM_FLAG and SYUTEN_CD from these rows, so the fetched table must carry
                ' those columns even though no grid column is bound to them.
                _dtChemicalList = updateData.GetBstDataTable(outData)

                dgvSelectReselt.DataSource = _dtChemicalList

                ' outMessage is assigned only on the warning paths, which leave through Exit Try.
                ' Here it is still Nothing, which Visual Basic treats as equal to "", so the row
                ' buttons are enabled after every load that reaches this point.
                If outMessage = "" Then
                    SetEnabledButton(True)
                End If

            Catch ex As Exception

                Throw

            Finally


                ' IsNullSqlCon is checked before closing. The shared reference is then set to
                ' Nothing, so no later code sees this closed connection in ScreenParameter.
                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub


    ''' <summary>
    ''' 一覧ダブルクリック（詳細ボタン押下）時に詳細画面に遷移する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvSelectReselt_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectReselt.CellContentClick

        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try
                ' The DbAccess object is created before the column test so that the Finally block
                ' always has an instance to call IsNullSqlCon on, even for clicks that open no
                ' connection.
                ScreenParameter.DbAcc = New DbAccess()

                'ディテールボタンアクション
                If e.RowIndex >= 0 AndAlso dgvSelectReselt.Columns(e.ColumnIndex) Is chemicalDetail Then

                    ' Header clicks (RowIndex -1) and clicks in any column other than
                    ' chemicalDetail skip this block, so ticking the select box never navigates.
                    ScreenParameter.DbAcc.SqlConnect()
                    ' GetBstInfo fills syutenCd only when the row's SYSTEM_FLAG is non-empty, so
                    ' for other rows the source code passed on below is left at its default.
                    Dim bst As InfoInterface.BstInfo = GetBstInfo(ChemicalModule.GetDataGridViewRow(dgvSelectReselt, e.RowIndex))

                    ' 現在の作業情報に詳細ボタン押下時の物質No,詳細ボタン押下時の情報提供元、操作モードを（プレビュー）を設定する。
                    ScreenParameter.gmnSyutenCd = bst.syutenCd

                    ' Mode, source code and GmnInfo are all written to ScreenParameter before
                    ' CCA002.reflectionGmn is called.
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode
                    ' 化学物質画面(CCA-002)に受け渡す 物質No,詳細ボタン押下時の情報提供元を持った物質情報クラスのインスタンスを返す。
                    ScreenParameter.GmnInfo = ChemicalModule.GetChemicalGmnInfo(bst.bstNo, bst.syutenCd)
                    ' ＧＨＳ分類結果IDを　初期状態の分類結果リスト番号として登録する。
                    ChemicalModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                    'CCA002_Reflectionへ遷移
                    CCA002.reflectionGmn()
                    ' The list form is hidden rather than closed, so its grid, criteria and
                    ' current language stay intact for when the user comes back.
                    Me.Hide()
                    ' Show comes after reflectionGmn, so CCA002 is refreshed before it becomes
                    ' visible.
                    CCA002.Show()

                End If



            Catch ex As Exception

                Throw

            Finally


                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 新規作成ボタン押下時に新規登録画面に遷移する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try

                ' This ChemicalSelect is used only for the source count that gates creating a new
                ' record.
                Dim searchData As New ChemicalSelect
                ScreenParameter.DbAcc = New DbAccess()

                ScreenParameter.DbAcc.SqlConnect()
                ' The temporary-table reads and the delete below share this ReadCommitted
                ' transaction. It is committed only after the next screen has been shown, and
                ' rolled back if anything throws.
                ScreenParameter.DbAcc.StartTransaction(System.Data.IsolationLevel.ReadCommitted)

                Dim msgManager As New Common.MessageManager(ScreenParameter.DbAcc)

                ' A source count of zero shows warning 0198. Exit Try then skips the
                ' temporary-data handling and the commit.
                Dim dataCnt = searchData.GetSyutenCount()

                If dataCnt = 0 Then
                    MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0198", LangCode))
                    Exit Try
                End If

                ' ニーズに応じて作る変数だが、ここでは最終手段の前フラグは常に「false」
                Dim useTmpFlag As Boolean = False
                ' The source code for a new record is created before the temporary-data question,
                ' so it stays in ScreenParameter even when saved temporary data is resumed.
                ScreenParameter.gmnSyutenCd = ChemicalModule.CreateAddUserSyutenCd(LangCode)

                ' 一時テーブル存在チェック
                If ChemicalModule.IsExistsTemporary() Then
                    ' A fresh MessageManager on the same connection is used for the resume
                    ' question.
                    msgManager = New MessageManager(ScreenParameter.DbAcc)
                    ' 確認メッセージ表示
                    If MessageDialogControl.ShowYesNoInformation(msgManager.GetMessage("I", "0001", LangCode)) = System.Windows.Forms.DialogResult.Yes Then
                        ' YESを押下した場合の処理
                        useTmpFlag = True
                    End If
                End If


                ' The temporary data is deleted after both branches. If the user declines to
                ' resume, any saved temporary data is discarded and an empty record is opened in
                ' insert mode.
                If useTmpFlag = False Then
                    ' 操作モードを「新規作成」に設定する。
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode
                    ScreenParameter.GmnInfo = ChemicalModule.CreateChemicalGmnInfo(ScreenParameter.LangCode)
                Else
                    ' From here on the temporary record takes precedence: tmpBstNo and its source
                    ' group, not anything in the grid, decide the mode and the data shown.
                    Dim tmpBstNo As String = ChemicalModule.GetTemporaryBstNo()
                    Dim syutenList As List(Of String) = ChemicalModule.GetTemporarySyutenGroup()

                    ' If the substance number is not in the chemical table, the mode is insert
                    ' whatever the number of sources in syutenList. Otherwise one source gives
                    ' update mode and two or more give add-source mode; for example, an existing
                    ' substance with two temporary sources opens CCA003.
                    If ChemicalModule.IsExistsChemical(tmpBstNo) = False Then
                        ' 下記以外の場合、つまり
                        ' 化学物質テーブルに該当レコードが存在しない場合
                        ' かつ　一時テーブル内に複数の情報提供元の該当レコードが存在する場合

                        ' 操作モードを「新規作成」に設定する。
                        ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode
                    Else
                        If syutenList.Count() = 1 Then
                            ' 化学物質テーブルに該当レコードが存在する場合
                            ' かつ　一時テーブル内の情報提供元の該当レコード数が　１　の場合
                            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode
                        Else
                            ' 化学物質テーブルに該当レコードが存在する場合
                            ' かつ　一時テーブル内の情報提供元の該当レコード数が　複数　の場合

                            ' 操作モードを「情報提供元追加」に設定する。
                            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode
                        End If
                    End If

                    ' The screen data is rebuilt from the temporary tables for tmpBstNo.
                    ' AddDefGhsData then records the initial GHS classification entries for the
                    ' current language.
                    ScreenParameter.GmnInfo = ChemicalModule.GetTemporaryaChemicalInfo(tmpBstNo)
                    ' ＧＨＳ分類結果IDを　初期状態の分類結果リスト番号として登録する。
                    ChemicalModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                End If

                ' 一時テーブル内使用済レコード物理削除
                ChemicalModule.DeleteTemporary()

                ' Only add-source mode goes to CCA003. Insert and update modes both go to CCA002.
                If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Then
                    'CAC003へ遷移
                    CCA003.reflectionGmn()
                    Me.Hide()
                    CCA003.Show()
                Else
                    'CAC002へ遷移
                    CCA002.reflectionGmn()
                    Me.Hide()
                    CCA002.Show()
                End If


                ' The commit comes after the next screen is shown, so the temporary-table delete
                ' is kept only if navigation did not throw.
                ScreenParameter.DbAcc.Commit()

            Catch ex As Exception

                ' On any exception, including one raised by the target screen's reflectionGmn, the
                ' temporary-table delete is rolled back.
                ScreenParameter.DbAcc.Rollback()
                Throw

            Finally


                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 選択された一つのレコードを変更ボタン押下時に変更画面に遷移する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try
                ScreenParameter.DbAcc = New DbAccess()
                Dim msgManager As New Common.MessageManager(ScreenParameter.DbAcc)

                ScreenParameter.DbAcc.SqlConnect()
                ScreenParameter.DbAcc.StartTransaction(System.Data.IsolationLevel.ReadCommitted)

                ' GetBstList reads the tick-box column. Exactly one row must be ticked: none gives
                ' warning 0003 and two or more give warning 0004.
                Dim bstSelectList As List(Of InfoInterface.BstInfo) = GetBstList()

                If bstSelectList.Count() = 0 Then
                    Controller.MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0003", LangCode))
                    Exit Try
                End If

                If bstSelectList.Count() > 1 Then
                    Controller.MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0004", LangCode))
                    Exit Try
                End If

                ' After the two checks above the list holds exactly one element.
                Dim bst As InfoInterface.BstInfo = ListManager.GetFirstListData(bstSelectList)

                Dim ghsData As ChemicalSelect = New ChemicalSelect()
                ' ニーズに応じて作る変数だが、ここでは最終手段の前フラグは常に「false」
                Dim useTmpFlag As Boolean = False
                ' The row's syutenCd is set only when its SYSTEM_FLAG is non-empty, as GetBstInfo
                ' shows.
                ScreenParameter.gmnSyutenCd = bst.syutenCd
                ' 一時テーブル存在チェック
                If ChemicalModule.IsExistsTemporary() Then
                    If MessageDialogControl.ShowYesNoInformation(msgManager.GetMessage("I", "0001", LangCode)) = System.Windows.Forms.DialogResult.Yes Then
                        useTmpFlag = True
                    End If
                End If

                ' Without resumed temporary data, the ticked substance opens in update mode from
                ' its stored data under the row's source code.
                If useTmpFlag = False Then
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode
                    ScreenParameter.GmnInfo = ChemicalModule.GetChemicalGmnInfo(bst.bstNo, bst.syutenCd)
                    ChemicalModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                Else
                    ' When resuming, the same three-way decision as for a new record applies, and
                    ' the ticked row is ignored in favour of tmpBstNo.
                    Dim tmpBstNo As String = ChemicalModule.GetTemporaryBstNo()
                    Dim syutenList As List(Of String) = ChemicalModule.GetTemporarySyutenGroup()

                    If ChemicalModule.IsExistsChemical(tmpBstNo) = False Then
                        ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode
                    Else
                        If syutenList.Count() = 1 Then
                            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode
                        Else
                            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode
                        End If
                    End If
                    ScreenParameter.GmnInfo = ChemicalModule.GetTemporaryaChemicalInfo(tmpBstNo)
                    ChemicalModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                End If

                ' This runs on both branches, so answering No to the resume question discards the
                ' saved temporary data.
                ChemicalModule.DeleteTemporary()

                If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Then
                    'CAC003へ遷移
                    CCA003.reflectionGmn()
                    Me.Hide()
                    CCA003.Show()
                Else
                    'CCA002へ遷移
                    CCA002.reflectionGmn()
                    Me.Hide()
                    CCA002.Show()
                End If

                ' The commit runs only after CCA002 or CCA003 has been refreshed and shown.
                ScreenParameter.DbAcc.Commit()

            Catch ex As Exception

                ScreenParameter.DbAcc.Rollback()
                Throw

            Finally


                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 選択された一つのレコードを元に新規作成ボタン押下時に登録画面を表示する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try

                Dim searchData As New ChemicalSelect


                ScreenParameter.DbAcc = New DbAccess()

                Dim msgManager As New Common.MessageManager(ScreenParameter.DbAcc)
                ScreenParameter.DbAcc.SqlConnect()
                ScreenParameter.DbAcc.StartTransaction(System.Data.IsolationLevel.ReadCommitted)


                ' Selected rows are read from the tick-box column. The copy source must be exactly
                ' one of them.
                Dim bstSelectList As List(Of InfoInterface.BstInfo) = GetBstList()

                Dim bst As InfoInterface.BstInfo = ListManager.GetFirstListData(bstSelectList)


                ' No ticked row gives warning 0008, and more than one gives warning 0009.
                If bstSelectList.Count() = 0 Then
                    MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0008", LangCode))
                    Exit Try
                End If

                If bstSelectList.Count() > 1 Then
                    MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0009", LangCode))
                    Exit Try
                End If


                ' Only a difference of exactly zero blocks the copy. With 5 sources in total and 5
                ' returned by GetGhsSyutenCount for the substance, warning 0195 is shown; with 5
                ' and 3 the copy proceeds.
                Dim dataCnt = searchData.GetSyutenCount() - searchData.GetGhsSyutenCount(bst.bstNo)

                If dataCnt = 0 Then
                    MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0195", LangCode))
                    Exit Try
                End If

                ' ニーズに応じて作る変数だが、ここでは最終手段の前フラグは常に「false」
                Dim useTmpFlag As Boolean = False
                ScreenParameter.gmnSyutenCd = bst.syutenCd
                ' 一時テーブル存在チェック
                If ChemicalModule.IsExistsTemporary() Then
                    If MessageDialogControl.ShowYesNoInformation(msgManager.GetMessage("I", "0001", LangCode)) = System.Windows.Forms.DialogResult.Yes Then
                        useTmpFlag = True
                    End If
                End If
                If useTmpFlag = False Then
                    ' Without resumed temporary data, a copy always runs in add-source mode on
                    ' data from GetCopyChemicalGmnInfo, so this branch always goes to CCA003.
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode
                    ScreenParameter.GmnInfo = ChemicalModule.GetCopyChemicalGmnInfo(bst.bstNo, bst.syutenCd)
                    ChemicalModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)

                Else
                    ' Resumed temporary data overrides the copy request, and the mode is decided
                    ' from tmpBstNo exactly as in the add and update handlers.
                    Dim tmpBstNo As String = ChemicalModule.GetTemporaryBstNo()
                    Dim syutenList As List(Of String) = ChemicalModule.GetTemporarySyutenGroup()

                    If ChemicalModule.IsExistsChemical(tmpBstNo) = False Then
                        ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode
                    Else
                        If syutenList.Count() = 1 Then
                            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode
                        Else
                            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode
                        End If
                    End If
                    ScreenParameter.GmnInfo = ChemicalModule.GetTemporaryaChemicalInfo(tmpBstNo)
                    ChemicalModule.AddDefGhsData(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                End If


                ' The delete runs on both branches, so declining to resume also clears the
                ' temporary tables.
                ChemicalModule.DeleteTemporary()

                If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Then
                    'CCA003へ遷移
                    CCA003.reflectionGmn()
                    Me.Hide()
                    CCA003.Show()
                Else
                    'CCA002へ遷移
                    CCA002.reflectionGmn()
                    Me.Hide()
                    CCA002.Show()
                End If

                ' The commit comes only after the target screen has been shown.
                ScreenParameter.DbAcc.Commit()


            Catch ex As Exception

                ScreenParameter.DbAcc.Rollback()
                Throw

            Finally


                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 削除ボタン押下時にデータ一覧から選択された物質を削除する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try

                Dim searchData As New ChemicalSelect

                Dim bstList As List(Of InfoInterface.BstInfo) = Nothing
                Dim chamiDeletedList As New List(Of InfoInterface.BstInfo)
                Dim fileName As String = Nothing
                Dim outMsg As String = Nothing
                ScreenParameter.DbAcc = New DbAccess()
                Dim msgManager As New Common.MessageManager(ScreenParameter.DbAcc)

                ScreenParameter.DbAcc.SqlConnect()
                ' The blocking checks, the optional export and every DeleteChemical call share
                ' this one transaction. It is rolled back together if any step throws.
                ScreenParameter.DbAcc.StartTransaction(System.Data.IsolationLevel.ReadCommitted)

                ' After a search the grid source is _dtChemicalList. Rows removed from this table
                ' disappear from the grid through data binding.
                Dim gridTable As DataTable = CType(dgvSelectReselt.DataSource, DataTable)

                ' ToList takes a fixed snapshot of the ticked rows. This matters because the final
                ' loop removes rows from the bound table, which would change the grid rows that
                ' the lazy iterator walks.
                Dim bstSelectRow As List(Of DataRow) = GetBstSelectRow().ToList()

                ' With no ticked rows, warning 0006 is shown and nothing is checked or deleted.
                If bstSelectRow.Count() = 0 Then
                    MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0006", LangCode))
                    Exit Try

                End If
                ' 2013/05　安全データシート作成ツール作成用に修正 mod start
                ' 変更提供元が変更されるとおかしくなるため変更
                searchData.TargetTableMode = TargetTable.Resalt
                ' In the first pass every ticked row is checked with TargetTableMode set to
                ' Resalt. Any non-zero GetSsiCount blocks the whole delete with warning 0197
                ' before anything is removed.
                For Each dataRowWk As DataRow In bstSelectRow
                    Dim bst As InfoInterface.BstInfo = GetBstInfo(dataRowWk)

                    If searchData.GetSsiCount(bst.bstNo, bst.syutenCd) <> 0 Then
                        MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0197", LangCode))
                        Exit Try
                    End If
                Next

                ' The second pass repeats the check with SdsResalt and warning 0225. Both passes
                ' finish before the confirmation, so a blocked delete never removes part of the
                ' selection.
                searchData.TargetTableMode = TargetTable.SdsResalt
                For Each dataRowWk As DataRow In bstSelectRow
                    Dim bst As InfoInterface.BstInfo = GetBstInfo(dataRowWk)

                    If searchData.GetSsiCount(bst.bstNo, bst.syutenCd) <> 0 Then
                        MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0225", LangCode))
                        Exit Try
                    End If
                Next
                ' 2013/05　安全データシート作成ツール作成用に修正 mod end

                If MessageDialogControl.ShowYesNoInformation(msgManager.GetMessage("I", "0018", LangCode)) = System.Windows.Forms.DialogResult.Yes Then

                    ' After confirmation 0018 this loop looks for the first ticked row with a
                    ' non-zero systemCdFlag. Rows with an empty flag count as 0 in GetBstInfo.
                    For Each dataRowWk As DataRow In bstSelectRow
                        Dim bst As InfoInterface.BstInfo = GetBstInfo(dataRowWk)

                        If bst.systemCdFlag <> 0 Then
                            If MessageDialogControl.ShowYesNoInformation(msgManager.GetMessage("I", "0031", LangCode)) = System.Windows.Forms.DialogResult.Yes Then
                                ' bstList is rebuilt from the grid's ticked rows, which is the
                                ' same set as the snapshot above.
                                bstList = GetBstList()

                                ' 選択された情報提供物質中システム提供の情報提供物質にレコードを絞る。
                                For Each bstDeleted As InfoInterface.BstInfo In bstList
                                    If bstDeleted.systemCdFlag <> 0 Then
                                        ' Only the rows with a non-zero flag go into the export
                                        ' list. Rows with flag 0 are deleted without being
                                        ' exported.
                                        chamiDeletedList.Add(bstDeleted)
                                    End If
                                Next

                                ' 削除する情報提供物質がシステム提供の情報提供物質のレコードである場合、
                                ' 削除してよいか質問し、「はい」なら、ファイル名を用意する
                                fileName = CommonVar.GetSystemConfigValue("FILE_EXP_PATH") _
                                    & "\" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".tsv"

                                ' ファイル名チェック
                                If ChemicalModule.CheckFilePath(fileName, outMsg) = False Then
                                    ' The export file is named after the FILE_EXP_PATH setting
                                    ' plus a 14-digit timestamp and ".tsv". When CheckFilePath
                                    ' rejects the name, the identifier it returns in outMsg
                                    ' selects the warning, and the delete is abandoned.
                                    MessageDialogControl.ShowWarning(msgManager.GetMessage("W", outMsg, LangCode))
                                    Exit Try
                                End If

                                ' 選択されたデータを保持する
                                ChemicalModule.ExportChami = chamiDeletedList
                                ' エクスポートメソッド呼出し
                                ChemicalModule.outptChemiDataToTsv(fileName)
                                ' The export runs once for all flagged rows, so the loop ends at
                                ' the first flagged row found.
                                Exit For
                            Else
                                ' Declining the 0031 question abandons the whole delete, including
                                ' the rows without the flag.
                                Exit Try
                            End If
                        End If
                    Next

                    ' Each row is deleted in the database first and then removed from the grid's
                    ' table, in snapshot order.
                    For Each deleteData As DataRow In bstSelectRow

                        Dim bst As InfoInterface.BstInfo = GetBstInfo(deleteData)

                        ChemicalModule.DeleteChemical(bst.bstNo, bst.syutenCd)

                        gridTable.Rows().Remove(deleteData)

                    Next

                End If

                ' The commit is also reached when the 0018 confirmation was declined, in which
                ' case no data was changed.
                ScreenParameter.DbAcc.Commit()

                ' Focus returns to the CAS box, and the current cell moves to the first remaining
                ' row if there is one.
                Call SetActiveControl()

            Catch ex As Exception

                ScreenParameter.DbAcc.Rollback()
                Throw

            Finally
                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' インポートボタン押下時にインポート画面に遷移する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try

                ScreenParameter.DbAcc = New DbAccess()
                Dim msgManager As New MessageManager(ScreenParameter.DbAcc)

                ScreenParameter.DbAcc.SqlConnect()

                ' Leftover temporary data has to be dealt with before import. Declining
                ' confirmation 0011 leaves the user on this screen.
                If ChemicalModule.IsExistsTemporary() Then
                    If MessageDialogControl.ShowYesNoInformation(msgManager.GetMessage("I", "0011", LangCode)) <> System.Windows.Forms.DialogResult.Yes Then
                        Exit Try
                    End If

                    ChemicalModule.DeleteTemporary()
                End If

                ScreenParameter.DbAcc.Commit()

                'CAC006へ遷移
                CCA006.reflectionGmn()
                ' This point is reached only when there was no temporary data, or after it has
                ' been deleted.
                Me.Hide()
                CCA006.Show()

            Catch ex As Exception

                Throw

            Finally

                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub


    ''' <summary>
    ''' エクスポートボタン押下時にエクスポートダイアログに遷移する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'
            Try

                ScreenParameter.DbAcc = New DbAccess()
                Dim msgManager As New Common.MessageManager(ScreenParameter.DbAcc)

                ScreenParameter.DbAcc.SqlConnect()

                ' Export accepts any number of ticked rows from one upward. No ticked row gives
                ' warning 0010.
                Dim bstSelectList As List(Of InfoInterface.BstInfo) = GetBstList()

                If bstSelectList.Count() = 0 Then
                    MessageDialogControl.ShowWarning(msgManager.GetMessage("W", "0010", LangCode))
                    Exit Try
                End If

                ' ExportChami is the same hand-off that the delete path fills before writing its
                ' TSV file. CCA008 is refreshed and shown after it is set.
                ChemicalModule.ExportChami = bstSelectList

                'CAC008へ遷移
                CCA008.reflectionGmn()
                Me.Hide()
                CCA008.Show()

            Catch ex As Exception

                Throw

            Finally

                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' Idle時に各画面を終了する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CloseGmn(ByVal sender As Object, ByVal e As EventArgs)


        ' The handler removes itself first, because Application.Idle is raised repeatedly. Each
        ' AddHandler made by CloseGmn() therefore leads to a single run.
        RemoveHandler Application.Idle, AddressOf CloseGmn

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try
            ' 自動クローズフラグを設定
            AutoFormClose = True
            ' CCA002の終了処理実行
            CCA002.Close()
            ' AutoFormClose is True while the other screens close. This form's FormClosing checks
            ' the same flag.
            CCA003.Close()
            CCA004.Close()
            CCA005.Close()
            CCA006.Close()
            CCA007.Close()
            CCA008.Close()
            ' 自動クローズフラグをもどす
            AutoFormClose = False
            ' The shared screen data and source code are cleared after the other screens close, so
            ' the next navigation starts with no data left from them.
            ScreenParameter.GmnInfo = Nothing
            ScreenParameter.gmnSyutenCd = String.Empty
        Catch ex As Exception
            Throw
        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'

    End Sub

    ''' <summary>
    ''' Closing is cancelled only while another handler is running and neither AutoFormClose nor
    ''' IsApplicationExit is set. An idle form starts ApplicationExit, and a form that is already
    ''' exiting closes without further work.
    ''' </summary>
    Private Sub CCA001_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' 画面クローズを抑止中　かつ　自動クローズフラグが成立の場合
        If HoaldEvent() Or IsApplicationExit() Then
            If HoaldEvent() And AutoFormClose() = False And IsApplicationExit() = False Then
                e.Cancel = True
            End If
        Else
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try

                Call ApplicationExit()

            Catch ex As Exception

                Throw

            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If

    End Sub

    ''' <summary>
    ''' Select-all writes to column index 0, while GetBstSelectRow reads the column named
    ''' chemicalSelect. The tick-box column must therefore stay first.
    ''' </summary>
    Private Sub btnAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllSelect.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try
                ' AllowUserToAddRows is False, so RowCount counts only data rows. With an empty
                ' grid the loop runs from 0 to -1 and does nothing.
                Dim rowCnt As Integer = dgvSelectReselt.RowCount - 1

                For i As Integer = 0 To rowCnt

                    dgvSelectReselt(0, i).Value = True

                Next

            Catch ex As Exception

                Throw


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub


    ''' <summary>
    ''' Release clears the same index-0 tick-box column that select-all sets.
    ''' </summary>
    Private Sub btnAllRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllRelease.Click
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try
                ' An empty grid gives a loop range of 0 to -1, so no cell is touched.
                Dim rowCnt As Integer = dgvSelectReselt.RowCount - 1

                For i As Integer = 0 To rowCnt

                    dgvSelectReselt(0, i).Value = False

                Next

            Catch ex As Exception

                Throw

            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub



    ''' <summary>
    ''' 言語選択メニュークリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LanguageMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'

            Try
                ScreenParameter.DbAcc = New Common.DbAccess()
                ScreenParameter.DbAcc.SqlConnect()

                Dim optManager As Common.OptionManager = New Common.OptionManager(ScreenParameter.DbAcc)
                Dim optionData As Common.TemporaryManager
                ' This handler is attached only by AddLanguageStripMenuItem, so the sender is
                ' always a LanguageMenuItem carrying its CodeData.
                Dim langMenuItem As LanguageMenuItem = CType(sender, LanguageMenuItem)

                ' Choosing the language already in use does nothing, and no question is asked.
                If ScreenParameter.LangCode = langMenuItem.CodeData.Code Then
                    Exit Try
                End If

                Dim messageManager1 As Common.MessageManager = New Common.MessageManager(ScreenParameter.DbAcc)

                ' Declining confirmation 0012 leaves the handler before any transaction is
                ' started.
                If MessageDialogControl.ShowYesNoInformation(messageManager1.GetMessage("I", "0012", LangCode)) = Windows.Forms.DialogResult.No Then
                    Exit Try
                End If

                ScreenParameter.DbAcc.StartTransaction(System.Data.IsolationLevel.ReadCommitted)
                optionData = New Common.TemporaryManager(ScreenParameter.DbAcc)

                ' When temporary data exists, changing language requires confirmation 0015.
                ' Answering No keeps the old language and leaves the temporary data in place.
                If optionData.isExistsTemporary = True Then

                    Dim messageManager2 As Common.MessageManager = New Common.MessageManager(ScreenParameter.DbAcc)

                    If MessageDialogControl.ShowYesNoInformation(messageManager2.GetMessage("I", "0015", LangCode)) = Windows.Forms.DialogResult.No Then
                        Exit Try
                    End If

                    optionData.DeleteTemporary()

                End If

                ' The language code is switched only after the temporary data has been dealt with,
                ' and before anything is rebuilt for the new language.
                ScreenParameter.LangCode = langMenuItem.CodeData.Code

                ChemicalModule.SetMessageDialogTitle()

                optManager.NowSystemDate = DateTime.Now

                ' NowSystemDate is set just before the new language code is stored through
                ' OptionManager.
                optManager.UpdateLangCd(ScreenParameter.LangCode)

                ' The rebuild reads ScreenParameter.LangCode, which already holds the new code. It
                ' also resets the grid and clears both text boxes through MakeDgvSelectReselt.
                Call reflectionGmnLanguage()

                ' The commit covers the temporary-data delete and the stored language change, and
                ' it comes after the screen has been rebuilt.
                ScreenParameter.DbAcc.Commit()

                ' The grid was emptied by the rebuild, so the row buttons are disabled again.
                Call SetEnabledButton(False)

                Call reflectionControl()

            Catch ex As Exception

                ScreenParameter.DbAcc.Rollback()
                Throw

            Finally


                If (ScreenParameter.DbAcc.IsNullSqlCon() = False) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing

                End If


            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'

            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' ヘルプメニュークリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click

        '　二重クリックチェック
        If HoaldEvent() = False Then
            '　画面クローズ抑止
            SetEventStart()

            '****処理開始ログを出力する****************************************************************'
            Common.LogOutPut.ProcStartWrtLog()
            '*******************************************************************************************'


            Try

                Dim iFilePath As String

                ' 英語・日本語で異なるヘルプファイルを開く
                If ("1" = ScreenParameter.LangCode) Then
                    iFilePath = Common.IoPathManager.GidPathJp
                Else
                    iFilePath = Common.IoPathManager.GidPathEng
                End If
                ' Process.Start opens the path with whatever program the system associates with
                ' that file type.
                System.Diagnostics.Process.Start(iFilePath)

            Catch ex As Exception

                Throw

            End Try

            '****処理終了ログを出力する****************************************************************'
            Common.LogOutPut.ProcEndWrtLog()
            '*******************************************************************************************'
            SetEventEnd()
        End If
    End Sub

#Region "内部処理"


    ''' <summary>
    ''' 呼び出し元より呼ばれる処理
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try
            ' Other screens call this when control returns here. The rebuild clears any earlier
            ' search results and criteria and uses whatever connection ScreenParameter.DbAcc holds
            ' at that moment.
            Activate()
            SetEnabledButton(False)
            Call reflectionGmnLanguage()

            Call SetActiveControl()


        Catch ex As Exception

            Throw

        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub

    ''' <summary>
    ''' 呼び出し元より呼ばれる処理(言語選択時に言語以外の画面内コントロールを更新時に呼び出し　データグリッドクリア後再設定（データ未取得時)
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try

            SetActiveControl()

        Catch ex As Exception

            Throw

        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub


    ''' <summary>
    ''' CCA002を終了するための処理、このGMNの処理を終了させるイベントを発生させる
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub CloseGmn()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        ' CCA002クローズ時のイベントを追加する
        Try
            ' The actual closing is deferred to the Application.Idle handler, so the other screens
            ' close only after the current event has finished.
            AddHandler Application.Idle, AddressOf CloseGmn
        Catch ex As Exception
            Throw
        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'

    End Sub

    Friend Function GetInstance() As CCA001
        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try
            ' The form returns itself, and no new instance is created.
            Return Me

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' 選択言語による画面への言語反映処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Call SetFormName()

        ' The steps run in a fixed order: form title, menus, combos, column headers, and then an
        ' empty grid.
        Call SetToolStripMenu()

        Call MakeCmb()

        Call SetColumn()

        Call MakeDgvSelectReselt()

        Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)

        ' KoumokuTable is loaded for this screen code before doLoad runs.
        KoumokuTable = langData.GetKoumokuData(ScreenParameter.LangCode, GmnCode)

        doLoad()

        ' Code "1" turns the name box's IME on, and any other language turns it off. The same test
        ' also chooses the help file.
        If ScreenParameter.LangCode = "1" Then
            txtChemicalName.ImeMode = System.Windows.Forms.ImeMode.On
        Else
            txtChemicalName.ImeMode = System.Windows.Forms.ImeMode.Off
        End If


        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'

    End Sub

    ''' <summary>
    ''' CAS識別番号テキストボックスにカーソルをセットし、
    ''' 先頭文字までスクロールさせる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        ' CAS識別番号テキストにカーソルを合わせる
        ActiveControl = txtCasSikibetuNum
        ' CAS番号テキストの文字列を先頭文字までスクロールする
        txtCasSikibetuNum.SelectionStart = 0
        ' テキストボックス内の文字が全選択中の場合の選択を解除する
        txtCasSikibetuNum.SelectionLength = 0

        ' The first cell is in the tick-box column. The check avoids indexing into an empty grid.
        If dgvSelectReselt.RowCount > 0 Then
            ' グリッドにレコードがある場合、先頭行の先頭項目にカーソルする
            dgvSelectReselt.CurrentCell = dgvSelectReselt(0, 0)
        End If

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'

    End Sub

    ''' <summary>
    ''' コントロールにフォーム名をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim controlManager As New Controller.GmnControlManager
            ' The form's own Name and kind "0" select the title text for the current language.
            Dim dataGmnName As InfoInterface.GmnNameMst = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, Name, FORM)
            'フォーム名をセットする
            controlManager.SetFormText(dataGmnName, Me)

        Catch ex As Exception

            Throw

        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub

    ''' <summary>
    ''' コントロールにツールストリップメニューをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try

            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim optManager As New Common.OptionManager(ScreenParameter.DbAcc)
            Dim controlManager As New Controller.GmnControlManager()
            Dim languageDataList As List(Of InfoInterface.CodeMst)
            Dim dataGmnName As InfoInterface.GmnNameMst


            '言語メニューセット
            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, tsmiLang.Name, FORM)
            controlManager.SetToolStripMenuItemText(dataGmnName, tsmiLang)

            ' Kind "2" lists the languages offered in the menu.
            languageDataList = langData.GetKbnDataList(ScreenParameter.LangCode, "2")

            ' The old items are cleared first, so repeated rebuilds do not pile up duplicate
            ' language entries.
            tsmiLang.DropDownItems.Clear()

            'ツールストリップメニューに項目を追加する
            AddLanguageStripMenuItem(ScreenParameter.LangCode, languageDataList)

            'ヘルプメニューセット
            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, tsmiHelp.Name, FORM)
            controlManager.SetToolStripMenuItemText(dataGmnName, tsmiHelp)

        Catch ex As Exception

            Throw

        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub

    ''' <summary>
    ''' 言語選択メニューに指定した言語コードの内容を追加し、指定された言語にチェックをつける
    ''' </summary>
    ''' <param name="langCd">言語コード</param>
    ''' <param name="codeList">言語コード内容(CM01_CODE_MST 言語コードデータの内容)</param>
    ''' <remarks></remarks>
    Private Sub AddLanguageStripMenuItem(ByVal langCd As String, ByVal codeList As Collections.Generic.List(Of InfoInterface.CodeMst))

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        For Each codeItem As InfoInterface.CodeMst In codeList
            Dim item As New Controller.LanguageMenuItem
            item.Text = codeItem.Name
            ' Only the item whose code matches the current language is ticked.
            If langCd = codeItem.Code Then
                item.Checked = True
            End If
            item.CodeData = codeItem
            ' Every new item routes its click to LanguageMenuClick.
            AddHandler item.Click, AddressOf LanguageMenuClick
            tsmiLang.DropDownItems.Add(item)
        Next

        ' 注意言語依存のコントロール名のツールストリップにアイテムを追加しないこと。

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'

    End Sub

    ''' <summary>
    ''' コンボボックスを作る
    '''  (検索対象選択コンボボックス、検索条件選択コンボボックス作成）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try

            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim controlManager As New Controller.GmnControlManager
            Dim data As List(Of InfoInterface.SyutenData) = Nothing
            Dim emptySyutenData As InfoInterface.SyutenData = New SyutenData()

            data = langData.GetSyutenListAll(ScreenParameter.LangCode)

            ' A blank source is inserted at index 0, which is the position REFERENCE_CLEAR
            ' selects.
            data.Insert(0, New SyutenData())

            controlManager.SetCmbAll(data, cmbReference)

            ' Kind "16" fills the match-type combo. GetSearchConditionType recognises the values
            ' "1", "2" and "3".
            controlManager.SetCmbAll(langData.GetKbnData(ScreenParameter.LangCode, "16"), cmbSearchCondition)

        Catch ex As Exception

            Throw

        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub

    ''' <summary>
    ''' カラム名をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Try
            Dim langData As New Common.LanguageData(ScreenParameter.DbAcc)
            Dim controlManager As New Controller.GmnControlManager
            Dim dataGmnName As InfoInterface.GmnNameMst

            ' Headers use kind "0". The detail column also takes button text of kind "1" for its
            ' cells.
            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, chemicalSelect.Name, LIST_HEADER)
            controlManager.SetColumnHeaderText(dataGmnName, chemicalSelect)

            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, chemicalDetail.Name, LIST_HEADER)
            controlManager.SetColumnHeaderText(dataGmnName, chemicalDetail)

            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, chemicalDetail.Name, LIST_DATA)
            controlManager.SetColumnCellText(dataGmnName, chemicalDetail)

            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, chemicalbstNo.Name, LIST_HEADER)
            controlManager.SetColumnHeaderText(dataGmnName, chemicalbstNo)

            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, syuten.Name, LIST_HEADER)
            controlManager.SetColumnHeaderText(dataGmnName, syuten)

            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, casSikibetuNum.Name, LIST_HEADER)
            controlManager.SetColumnHeaderText(dataGmnName, casSikibetuNum)

            dataGmnName = langData.GetKbnData(ScreenParameter.LangCode, GmnCode, chemicalName.Name, LIST_HEADER)
            controlManager.SetColumnHeaderText(dataGmnName, chemicalName)

        Catch ex As Exception

            Throw

        End Try

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub

    ''' <summary>
    ''' dgvChemicalSelect(DataGridViewコントロール)の列の設定等の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvSelectReselt()

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        _dtChemicalList = New DataTable()


        dgvSelectReselt.AllowUserToAddRows = False
        dgvSelectReselt.AllowUserToDeleteRows = False
        dgvSelectReselt.AllowUserToOrderColumns = False
        ' With automatic column generation off, only the four bound columns appear, even when the
        ' search table holds more columns.
        dgvSelectReselt.AutoGenerateColumns = False

        txtCasSikibetuNum.Text = ""
        txtChemicalName.Text = ""

        ' These property names tie each grid column to a column name that both this empty table
        ' and the search result are expected to carry.
        chemicalbstNo.DataPropertyName = "BST_NO"
        casSikibetuNum.DataPropertyName = "CAS_NO"
        chemicalName.DataPropertyName = "BST_NAME"
        syuten.DataPropertyName = "SYUTEN_NAME"

        ' Binding an empty four-column table gives a grid with headers and no rows until a search
        ' replaces it.
        _dtChemicalList.Columns.Add("BST_NO", Type.GetType("System.String"))
        _dtChemicalList.Columns.Add("CAS_NO", Type.GetType("System.String"))
        _dtChemicalList.Columns.Add("BST_NAME", Type.GetType("System.String"))
        _dtChemicalList.Columns.Add("SYUTEN_NAME", Type.GetType("System.String"))

        dgvSelectReselt.DataSource = _dtChemicalList

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub


    ''' <summary>
    ''' 検索条件選択コンボボックス選択値の変換処理
    ''' </summary>
    ''' <param name="value">検索条件選択コンボボックス選択値</param>
    ''' <returns>検索条件区分データ</returns>
    ''' <remarks>引数が任意条件選択コンボボックス選択値であること</remarks>
    Private Function GetSearchConditionType(ByVal value As Object) As ChemicalSelect.SEARCH_CONDITION
        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Dim sControlAddition As ChemicalSelect.SEARCH_CONDITION = Nothing

        ' Nothing or any unlisted value falls through, and the function returns the enum's zero
        ' value.
        Select Case CType(value, String)

            Case "1"

                sControlAddition = Chemical.ChemicalSelect.SEARCH_CONDITION.bubun

            Case "2"

                sControlAddition = Chemical.ChemicalSelect.SEARCH_CONDITION.zenpou

            Case "3"

                sControlAddition = Chemical.ChemicalSelect.SEARCH_CONDITION.kanzen

        End Select

        Return sControlAddition

    End Function


    ''' <summary>
    ''' データグリッドの選択されたレコード情報をすべて取得し返す処理
    ''' </summary>
    ''' <returns>選択されたレコードのリスト</returns>
    ''' <remarks></remarks>
    Private Function GetBstList() As List(Of InfoInterface.BstInfo)

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        Dim bstList As List(Of InfoInterface.BstInfo) = New List(Of InfoInterface.BstInfo)

        ' The order of the list follows the grid's row order.
        For Each dr As DataRow In GetBstSelectRow()

            bstList.Add(GetBstInfo(dr))

        Next

        Return bstList

    End Function

    ''' <summary>
    ''' データグリッドのレコード情報を 情報提供物質情報クラス に変換する処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetBstInfo(ByVal dr As DataRow) As InfoInterface.BstInfo

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'
        Dim info As New InfoInterface.BstInfo()

        info.bstNo = dr("BST_NO")
        ' DBNull.ToString returns an empty string, so a null SYSTEM_FLAG is also treated as 0. In
        ' that case syutenCd is left at its default.
        If dr("SYSTEM_FLAG") Is Nothing OrElse dr("SYSTEM_FLAG").ToString.Length = 0 Then
            info.systemCdFlag = 0
        Else
            ' The source code is read only on this branch, so it is set only for rows whose flag
            ' is non-empty.
            info.systemCdFlag = dr("SYSTEM_FLAG")
            ' 選択された物質の作業中の情報提供元を設定する。
            info.syutenCd = dr("SYUTEN_CD")
        End If

        Return info

    End Function

    ''' <summary>
    ''' 選択ボタンと解除ボタンの有効非有効を切り替える処理
    ''' </summary>
    ''' <param name="isEnabled">有効の場合True、無効の場合False</param>
    ''' <remarks>引数が"True"また"False"であること</remarks>
    Private Sub SetEnabledButton(ByVal isEnabled As Boolean)

        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        btnAllSelect.Enabled = isEnabled
        ' These are the buttons that need rows in the grid. Search, clear, add and import are
        ' never switched here.
        btnAllRelease.Enabled = isEnabled
        btnUpdate.Enabled = isEnabled
        btnDelete.Enabled = isEnabled
        btnCopy.Enabled = isEnabled
        btnExport.Enabled = isEnabled
        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Sub

    ' 2013/05　安全データシート作成ツール作成用に修正 start
    ''' <summary>
    ''' データグリッドの選択されたレコード情報をすべて取得し返す処理
    ''' </summary>
    ''' <returns>選択されたレコードのリスト</returns>
    ''' <remarks></remarks>
    Private Iterator Function GetBstSelectRow() As IEnumerable(Of DataRow)
        '****処理開始ログを出力する****************************************************************'
        Common.LogOutPut.ProcStartWrtLog()
        '*******************************************************************************************'

        For Each dgvRow As DataGridViewRow In dgvSelectReselt.Rows()
            ' This cast requires the grid to be bound to a DataTable, as both MakeDgvSelectReselt
            ' and the search do.
            Dim targetRow As DataRow = CType(dgvRow.DataBoundItem, DataRowView).Row
            ' Cells that were never ticked hold Nothing, which compares as False, so those rows
            ' are skipped.
            If CType(dgvRow.Cells(Me.chemicalSelect.Name), DataGridViewCheckBoxCell).Value = True Then
                ' The iterator is lazy, so callers see the tick states as they are while
                ' enumeration runs. The delete handler snapshots them with ToList for that reason.
                Yield targetRow
            End If
        Next

        '****処理終了ログを出力する****************************************************************'
        Common.LogOutPut.ProcEndWrtLog()
        '*******************************************************************************************'
    End Function
    ' 2013/05　安全データシート作成ツール作成用に修正 mod end
#End Region

End Class
