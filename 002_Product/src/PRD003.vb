' Lets the user look up a four-digit KOKUREN number, lists the matching rows in dgvSearchResult
' with at most one row checked, and hands the checked row back to PRD002 through GmnInfo. PRD002
' drives the screen by calling reflectionGmn: it builds the grid and translations once, restores
' any earlier selection from GmnInfo.gmnSihnInfo, and then applies GmnMode. Confirm writes the
' selection into GmnInfo and refreshes PRD002 with reflectionGmn, while Cancel and closing the
' window only hide this form and call PRD002.reflectionControl, leaving GmnInfo as it was. Each
' event handler first checks HoaldEvent and brackets its work with SetEventStart and SetEventEnd.
' Search and Confirm open DbAcc themselves and close it in Finally, while the reflection methods
' use whatever DbAcc is current. Option Compare Text makes every string = in the file a
' case-insensitive text comparison.
Option Compare Text

Imports Controller
Imports Common
Imports InfoInterface

Public Class PRD003
    Inherits Controller.Task

    ''' <summary>
    ''' Name of the Boolean column that holds each row's check state; the sentaku grid column binds
    ''' to it, and every table shown in the grid gets it added.
    ''' </summary>
    Public Const KOKUREN_CHECK As String = "KOKUREN_CHECK"
    ''' <summary>
    ''' Selector values passed as the last argument of GetKbnData, choosing which translation entry
    ''' to read for a control: FORM for the window title, HELP for the menu item, LIST_HEADER for
    ''' column headers and LIST_DATA for the sentaku cell text.
    ''' </summary>
    Const FORM As String = "0"
    Const HELP As String = "0"
    Const LIST_HEADER As String = "0"
    Const LIST_DATA As String = "1"
    ''' <summary>
    ''' Selects the Cancel caption: "0" in the editable modes and "1" in the preview modes, as
    ''' chosen in reflectionGmnMode.
    ''' </summary>
    Const DEF_BTN_CANCEL As String = "0"
    Const PRE_MODE_BTN_CANCEL As String = "1"

#Region "handleEvent"

    Public Sub New()
        LogOutPut.ProcStartWrtLog()
        InitializeComponent()

        ' Task管理用のコードをセットする
        Me.GmnCode = "PRD003"
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' [検索]ボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnKokurenNumSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKokurenNumSearch.Click

        ' The checks run in a fixed order, and each failure shows its own warning and returns:
        ' empty text gives W0184, text rejected by IsNumericChr gives W0134, a length other than 4
        ' gives W0135, and an empty result gives W0001.
        If Not (Me.HoaldEvent) Then
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()
            Try
                Dim dataChk As New Common.DataCheck
                DbAcc = New DbAccess
                Dim kokurenSlct As KokurenSelect = New KokurenSelect
                Dim msgMgr As New MessageManager(DbAcc)
                DbAcc.SqlConnect()

                If txtKokurenNum.Text = String.Empty Then
                    '該当データなし
                    MessageDialogControl.ShowWarning(msgMgr.GetMessage("W", "0184", LangCode))
                    ' Early exits skip the closing calls at the end of the method, so each one
                    ' logs and calls SetEventEnd itself; the Finally block still closes DbAcc.
                    LogOutPut.ProcEndWrtLog()
                    Me.SetEventEnd()
                    Exit Sub
                End If
                If Not dataChk.IsNumericChr(txtKokurenNum.Text) Then
                    MessageDialogControl.ShowWarning(msgMgr.GetMessage("W", "0134", LangCode))
                    LogOutPut.ProcEndWrtLog()
                    Me.SetEventEnd()
                    Exit Sub
                Else
                    ' Example: "123" that passes IsNumericChr is still rejected here because its
                    ' Length is 3.
                    If txtKokurenNum.Text.Length <> 4 Then
                        MessageDialogControl.ShowWarning(msgMgr.GetMessage("W", "0135", LangCode))
                        LogOutPut.ProcEndWrtLog()
                        Me.SetEventEnd()
                        Exit Sub
                    End If
                End If

                Dim unNoTable As DataTable = kokurenSlct.GetKokurenTable(txtKokurenNum.Text)

                ' On no rows the grid keeps the previous result rather than being emptied.
                If unNoTable.Rows.Count = 0 Then
                    MessageDialogControl.ShowWarning(msgMgr.GetMessage("W", "0001", LangCode))
                    LogOutPut.ProcEndWrtLog()
                    Me.SetEventEnd()
                    Exit Sub
                End If

                ' The check column is added so that sentaku, bound to KOKUREN_CHECK in
                ' MakeDgvSearchResult, has a field; its values start as DBNull, which the checks
                ' on cell.Value allow for.
                unNoTable.Columns.Add(KOKUREN_CHECK, Type.GetType("System.Boolean"))

                dgvSearchResult.DataSource = unNoTable

            Catch ex As Exception
                Throw

            Finally
                ' DbAcc is a shared field and is released only when a connection exists, so a
                ' failed SqlConnect does not lead to SqlClose.
                If Not DbAcc.IsNullSqlCon Then
                    DbAcc.SqlClose()
                    DbAcc = Nothing
                End If
            End Try

            LogOutPut.ProcEndWrtLog()
            Me.SetEventEnd()
        End If

    End Sub

    ''' <summary>
    ''' [クリア]ボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnKokurenNumClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKokurenNumClear.Click

        If Not (Me.HoaldEvent) Then
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()
            Try
                txtKokurenNum.Text = String.Empty
                ' The DataSource is always a DataTable here, either the empty one from
                ' MakeDgvSearchResult or a search result; Clear removes the rows but keeps the
                ' columns, so the grid bindings remain valid.
                Dim unNoTable As DataTable = dgvSearchResult.DataSource
                unNoTable.Clear()
            Catch ex As Exception
                Throw
            End Try
            LogOutPut.ProcEndWrtLog()
            Me.SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' [確定]ボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        If Not (Me.HoaldEvent) Then
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()
            Try
                DbAcc = New DbAccess
                DbAcc.SqlConnect()
                ' When IsTrans returns False nothing happens and the form stays open.
                If IsTrans() Then
                    ' 画面データをグローバルに保持
                    PutGmnData()

                    ' 検索画面をすぐ閉じる場合必要
                    PRD002.GmnReturn = True
                    ' 画面に戻る
                    PRD002.reflectionGmn()
                    Me.Hide()
                    PRD002.Show()
                End If
            Catch ex As Exception
                Throw
            Finally
                If Not DbAcc.IsNullSqlCon Then
                    DbAcc.SqlClose()
                    DbAcc = Nothing
                End If
            End Try
            LogOutPut.ProcEndWrtLog()
            Me.SetEventEnd()
        End If

    End Sub

    ''' <summary>
    ''' [キャンセル]ボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If Not (Me.HoaldEvent) Then
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()
            Try
                ' Unlike Confirm, GmnInfo is not written, and PRD002 is only refreshed through
                ' reflectionControl, so the caller keeps its earlier selection.
                Me.Hide()
                PRD002.GmnReturn = True
                PRD002.reflectionControl()
                PRD002.Show()
            Catch ex As Exception
                Throw
            End Try
            LogOutPut.ProcEndWrtLog()
            Me.SetEventEnd()
        End If

    End Sub

    ''' <summary>
    ''' GHS画面のヘルプクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click

        If Not (Me.HoaldEvent) Then
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()
            Try
                Dim strHelpPath As String
                ' LangCode "1" selects the Japanese guide and any other value the English one;
                ' Process.Start opens the path with the program the system associates with it.
                If "1" = LangCode Then
                    strHelpPath = IoPathManager.GidPathJp
                Else
                    strHelpPath = IoPathManager.GidPathEng
                End If

                System.Diagnostics.Process.Start(strHelpPath)


            Catch ex As Exception
                Throw
            End Try
            LogOutPut.ProcEndWrtLog()
            Me.SetEventEnd()
        End If

    End Sub


    ''' <summary>
    ''' 検索結果一覧のチェックボックスで値が確定された時に発生</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvSearchResult_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSearchResult.CurrentCellDirtyStateChanged
        If Not (Me.HoaldEvent) Then
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()
            Try
                ' 一覧のチェックがオフからオンに変更した時、他の行のチェックをすべてオフにする処理
                Dim cell As DataGridViewCheckBoxCell
                Dim i As Integer = 0

                ' A checkbox cell normally commits its value only when the user leaves the cell;
                ' committing here makes cell.Value show the new state at once. Only edits in the
                ' sentaku column are handled.
                If dgvSearchResult.Columns(dgvSearchResult.CurrentCellAddress.X) Is sentaku AndAlso dgvSearchResult.IsCurrentCellDirty Then
                    dgvSearchResult.CommitEdit(DataGridViewDataErrorContexts.Commit)

                    cell = dgvSearchResult.Rows(dgvSearchResult.CurrentCellAddress.Y).Cells(sentaku.Name)
                    ' Only a change to checked clears the other rows, which keeps at most one row
                    ' checked. Example: with rows 0 to 2 and row 1 checked, rows 0 and 2 are set
                    ' False. Unchecking a row leaves no row checked.
                    If Not IsDBNull(cell.Value) AndAlso cell.Value = True Then

                        For i = 0 To dgvSearchResult.Rows.Count() - 1
                            If dgvSearchResult.CurrentCellAddress.Y <> i Then
                                cell = dgvSearchResult.Rows(i).Cells(sentaku.Name)
                                cell.Value = False
                            End If
                        Next
                    End If
                End If

            Catch ex As Exception
                Throw
            End Try
            LogOutPut.ProcEndWrtLog()
            Me.SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 検索画面が閉じる時前に発生する</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PRD003_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' イベントホールド中 or すぐクローズする場合、処理しない
        If Me.HoaldEvent Or Me.IsApplicationExit Then
            'すぐ閉じないの場合（画面ホールドより、すぐ閉じができない場合）
            If Me.HoaldEvent And Not Me.AutoFormClose And Not Me.IsApplicationExit Then
                e.Cancel = True
                Exit Sub
            End If
        Else
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()
            Try
                ' Closing the window acts like Cancel: PRD002 is shown again with GmnInfo
                ' unchanged. e.Cancel is not set on this path.
                Me.Hide()
                PRD002.GmnReturn = True
                PRD002.reflectionControl()
                PRD002.Show()
            Catch ex As Exception
                Throw
            End Try
            LogOutPut.ProcEndWrtLog()

            Me.SetEventEnd()
        End If
    End Sub

#End Region

#Region "reflection"

    ''' <summary>
    ''' グローバル変数の値を画面に反映する処理</summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()
        ' The order matters: reflectionGmnLanguage builds the grid's DataTable, which the Else
        ' branch of reflectionGmnData then clears. Focus is set last, after reflectionGmnMode has
        ' enabled or disabled the controls.
        LogOutPut.ProcStartWrtLog()
        reflectionGmnLanguage()
        reflectionGmnData()
        reflectionGmnMode()
        SetActiveControl()
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面のコントロールの値が変更された時に値を反映していく処理</summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        ' Used when returning without new data, so only the focus is reset and the grid and mode
        ' settings stay as they are.
        LogOutPut.ProcStartWrtLog()
        Try
            SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' グローバル変数に設定されている言語【1:日本語、2:英語】に画面項目を翻訳する処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()
        LogOutPut.ProcStartWrtLog()
        ' IsLangSet makes this block run once, on the first reflectionGmn. The grid columns, the
        ' translation table KoumokuTable and doLoad are therefore set up only the first time.
        If Me.IsLangSet = False Then
            ' 画面項目へ表示する言語の反映処理をここに記述する

            '画面名称をグローバル変数の言語情報にあわせて変更する
            SetFormName()

            'toolMenuをグローバル変数の言語情報にあわせて変更する
            SetToolStripMenu()

            ' カラム名称を変更する
            SetColumn()

            'dgvを作成する
            MakeDgvSearchResult()

            '起動時もしくは言語変更時に翻訳する。
            Dim lngDataTable As LanguageData = New LanguageData(DbAcc)
            ' KoumokuTable is loaded through DbAcc, so a connection must already be open when
            ' reflectionGmn is first called.
            KoumokuTable = lngDataTable.GetGmnName(LangCode, GmnCode)

            'ロード時処理を行う。
            doLoad()

            Me.IsLangSet = True
        End If
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' グローバル変数の値を画面に反映する処理</summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()
        LogOutPut.ProcStartWrtLog()
        Dim gmnCtrlManager As New GmnControlManager

        ' The text box always shows the saved number, even when the list is emptied below.
        txtKokurenNum.Text = GmnInfo.gmnSihnInfo.kokurenNo
        Dim kokurenTable As DataTable
        ' Both keys must be non-empty to rebuild the list. Example: kokurenNo "1234" with an empty
        ' kokurenNoId clears the grid while the box still shows "1234". Since And does not
        ' short-circuit, both comparisons are always evaluated.
        If GmnInfo.gmnSihnInfo.kokurenNo <> String.Empty And GmnInfo.gmnSihnInfo.kokurenNoId <> String.Empty Then
            Dim kokurenSelect As KokurenSelect = New KokurenSelect
            ' The query runs again on each reflectionGmn, so the list reflects current data rather
            ' than a stored copy, and the saved row is checked again afterwards.
            kokurenTable = kokurenSelect.GetKokurenTable(GmnInfo.gmnSihnInfo.kokurenNo)
            kokurenTable.Columns.Add(KOKUREN_CHECK, Type.GetType("System.Boolean"))
            dgvSearchResult.DataSource = kokurenTable

            SetSearchIchiranSelect(GmnInfo.gmnSihnInfo)
        Else
            ' 何も検索しない場合、空のテーブルを一覧に設定する
            kokurenTable = dgvSearchResult.DataSource
            kokurenTable.Clear()
        End If
        LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' グローバル変数に設定されている画面モード【1:新規、2:修正】に画面の制御を行う</summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()
        LogOutPut.ProcStartWrtLog()

        Dim lngDataTable As LanguageData = New LanguageData(DbAcc)
        Dim nameDao As GmnNameMst
        ' Insert, update and copy are editable. The preview modes make the screen read-only
        ' and hide Confirm so the link cannot change. Other modes leave the controls as they are.
        Select Case GmnMode

            Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.copyMode
                txtKokurenNum.ReadOnly = False
                dgvSearchResult.Enabled = True
                btnKokurenNumClear.Enabled = True
                btnKokurenNumSearch.Enabled = True
                btnClose.Visible = True

            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                txtKokurenNum.ReadOnly = True
                dgvSearchResult.Enabled = False
                btnKokurenNumClear.Enabled = False
                btnKokurenNumSearch.Enabled = False
                btnClose.Visible = False
        End Select
        ' 画面モードに応じて翻訳設定を変える
        Select Case GmnMode
            Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.copyMode
                nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, btnCancel.Name, DEF_BTN_CANCEL)
                If IsNothing(nameDao) Then
                    Exit Select
                End If
                btnCancel.Text = nameDao.KmkName
                Exit Select
            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, btnCancel.Name, PRE_MODE_BTN_CANCEL)
                If IsNothing(nameDao) Then
                    Exit Select
                End If
                btnCancel.Text = nameDao.KmkName
                Exit Select
        End Select
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 画面がロードされた時のフォーカス位置を設定する</summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        LogOutPut.ProcStartWrtLog()
        ' The editable modes put the caret at the start of the number box. The preview modes focus
        ' Cancel because the other controls are disabled. Other modes leave the focus where it is.
        Select Case GmnMode
            Case GMN_MODE.insertMode, GMN_MODE.updateMode, GMN_MODE.copyMode
                Me.ActiveControl = txtKokurenNum
                txtKokurenNum.SelectionStart = 0
                txtKokurenNum.SelectionLength = 0
            Case GMN_MODE.previewMode, GMN_MODE.multiplePreviewMode
                Me.ActiveControl = btnCancel
        End Select
        LogOutPut.ProcEndWrtLog()
    End Sub


#End Region


#Region "Subroutine"

    ''' <summary>
    ''' グローバル変数に設定されている言語【1:日本語、2:英語】に画面名称を翻訳する処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        LogOutPut.ProcStartWrtLog()
        Try
            Dim lngDataTable As LanguageData = New LanguageData(DbAcc)
            Dim suiMa As New GmnControlManager
            ' 翻訳情報をDB参照してくる
            Dim nameDao As GmnNameMst = lngDataTable.GetKbnData(LangCode, GmnCode, Me.Name, FORM)
            ' The translation lookup is keyed by language, screen code, control name and the FORM
            ' selector, so renaming the form breaks the lookup.
            suiMa.SetFormText(nameDao, Me)

        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' グローバル変数に設定されている言語【1:日本語、2:英語】にメニュー項目を翻訳する処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        LogOutPut.ProcStartWrtLog()
        Try
            Dim lngDataTable As LanguageData = New LanguageData(DbAcc)
            Dim suiMa As New GmnControlManager
            ' 翻訳情報をDB参照してくる
            Dim nameDao As GmnNameMst = lngDataTable.GetKbnData(LangCode, GmnCode, tsmiHelp.Name, HELP)
            suiMa.SetToolStripMenuItemText(nameDao, tsmiHelp)
        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' グローバル変数に設定されている言語【1:日本語、2:英語】にカラム名称を翻訳する処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()
        LogOutPut.ProcStartWrtLog()
        Try
            Dim lngDataTable As LanguageData = New LanguageData(DbAcc)
            Dim suiMa As New GmnControlManager

            Dim nameDao As GmnNameMst
            '選択
            nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, sentaku.Name, LIST_DATA)
            suiMa.SetColumnCellText(nameDao, sentaku)

            ' 翻訳情報をDB参照してくる
            '品名
            nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, hinmei.Name, LIST_HEADER)
            suiMa.SetColumnHeaderText(nameDao, hinmei)

            '国連分類
            nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, kokurenBunrui.Name, LIST_HEADER)
            suiMa.SetColumnHeaderText(nameDao, kokurenBunrui)

            '副次危険
            nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, fukugiKiken.Name, LIST_HEADER)
            suiMa.SetColumnHeaderText(nameDao, fukugiKiken)

            '容器等級
            nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, youkiToukyuu.Name, LIST_HEADER)
            suiMa.SetColumnHeaderText(nameDao, youkiToukyuu)

            '指針番号
            nameDao = lngDataTable.GetKbnData(LangCode, GmnCode, sisinBangou.Name, LIST_HEADER)
            suiMa.SetColumnHeaderText(nameDao, sisinBangou)

        Catch ex As Exception
            Throw
        End Try
        LogOutPut.ProcEndWrtLog()
    End Sub

    Private Sub MakeDgvSearchResult()
        Dim table As New DataTable

        dgvSearchResult.AllowUserToAddRows = False
        dgvSearchResult.AllowUserToDeleteRows = False
        dgvSearchResult.AllowUserToOrderColumns = False
        ' With AutoGenerateColumns off, only the designer columns appear. KOKUREN_NO and
        ' KOKUREN_NO_RENBN have no grid column but stay in the bound rows, where GetSihnUnNoInfo
        ' and SetSearchIchiranSelect read them.
        dgvSearchResult.AutoGenerateColumns = False

        ' These DataPropertyName values must match the column names of the table returned by
        ' GetKokurenTable, or those grid columns stay empty.
        sentaku.DataPropertyName = KOKUREN_CHECK
        hinmei.DataPropertyName = "HINMEI"
        kokurenBunrui.DataPropertyName = "KOKUREN_BUNRUI"
        fukugiKiken.DataPropertyName = "FUKUJI_KIKEN"
        youkiToukyuu.DataPropertyName = "YOUKI_TOUKYU"
        sisinBangou.DataPropertyName = "ERG_NO"

        table.Columns.Add(KOKUREN_CHECK, Type.GetType("System.Boolean"))
        table.Columns.Add("KOKUREN_NO", Type.GetType("System.String"))
        table.Columns.Add("KOKUREN_NO_RENBN", Type.GetType("System.Int32"))
        table.Columns.Add("HINMEI", Type.GetType("System.String"))
        table.Columns.Add("KOKUREN_BUNRUI", Type.GetType("System.String"))
        table.Columns.Add("FUKUJI_KIKEN", Type.GetType("System.String"))
        table.Columns.Add("YOUKI_TOUKYU", Type.GetType("System.String"))
        table.Columns.Add("ERG_NO", Type.GetType("System.String"))

        ' This empty table gives the Clear paths a DataTable to cast before any search has run.
        dgvSearchResult.DataSource = table
    End Sub

    ''' <summary>
    ''' GMN情報に画面データを設定する</summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()
        LogOutPut.ProcStartWrtLog()
        Try
            '検索画面で選択された国連情報を取得
            Dim unInfo As InfoInterface.SihnUnNoInfo = ListManager.GetFirstListData(Of SihnUnNoInfo)(GetSihnUnNoInfo)

            If (IsNothing(unInfo)) Then
                '検索結果が無ければ、キーコードをクリアしておく
                GmnInfo.gmnSihnInfo.kokurenNo = String.Empty
                GmnInfo.gmnSihnInfo.kokurenNoId = String.Empty
                GmnInfo.gmnSihnUnNoInfo = Nothing
            Else
                GmnInfo.gmnSihnInfo.kokurenNo = unInfo.unNo
                ' The id is stored as a string. SetSearchIchiranSelect compares it back against
                ' the Int32 KOKUREN_NO_RENBN value.
                GmnInfo.gmnSihnInfo.kokurenNoId = CType(unInfo.id, String)
                '検索結果があれば、反映
                '紐付用国連情報(UnInfo)を作成し、GmnInfoのCopyプロパティにセットします
                GmnInfo.gmnSihnUnNoInfo = unInfo
            End If

            LogOutPut.ProcEndWrtLog()
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' 検索結果一覧にあるチェック状態の行の値を持つ、国連情報の一覧を取得する処理</summary>
    ''' <returns>検索結果情報一覧</returns>
    ''' <remarks></remarks>
    Private Function GetSihnUnNoInfo() As List(Of SihnUnNoInfo)
        Dim dataChk As New DataCheck
        Dim lstInfo As New List(Of SihnUnNoInfo)

        Dim row As DataRow
        Dim info As SihnUnNoInfo
        Dim cell As DataGridViewCheckBoxCell

        ' Each grid row is read through its bound DataRowView, so the hidden key columns can be
        ' read. ConvDBNull is applied to every field, and the sequence number is then passed
        ' through CInt.
        For Each r As DataGridViewRow In dgvSearchResult.Rows
            row = CType(r.DataBoundItem, DataRowView).Row
            cell = r.Cells(sentaku.Name)

            If Not IsDBNull(cell.Value) AndAlso cell.Value = True Then
                info = New SihnUnNoInfo
                info.unNo = dataChk.ConvDBNull(row("KOKUREN_NO"))
                info.id = CInt(dataChk.ConvDBNull(row("KOKUREN_NO_RENBN")))
                info.hinMei = dataChk.ConvDBNull(row("HINMEI"))
                info.engNo = dataChk.ConvDBNull(row("ERG_NO"))
                info.youkiTokyu = dataChk.ConvDBNull(row("YOUKI_TOUKYU"))
                info.kokurenBunrui = dataChk.ConvDBNull(row("KOKUREN_BUNRUI"))
                info.fukujiKiken = dataChk.ConvDBNull(row("FUKUJI_KIKEN"))

                lstInfo.Add(info)
            End If
        Next

        ' The list is empty when no row is checked; PutGmnData treats that case as having nothing
        ' to return.
        Return lstInfo
    End Function

    ''' <summary>
    ''' 検索結果一覧にある行、該当文の行をチェック状態にする設定処理</summary>
    ''' <param name="sihn"></param>
    ''' <remarks></remarks>
    Private Sub SetSearchIchiranSelect(ByVal sihn As InfoInterface.GmnSihnInfo)
        Dim row As DataRow
        Dim cell As DataGridViewCheckBoxCell

        ' Rows match only when both the number and the sequence number equal the saved keys.
        ' Example: kokurenNo "1234" with kokurenNoId "3" checks the row whose KOKUREN_NO is "1234"
        ' and KOKUREN_NO_RENBN is 3. Every matching row is checked, and cells that do not match
        ' are left as they are.
        For Each r As DataGridViewRow In dgvSearchResult.Rows
            row = CType(r.DataBoundItem, DataRowView).Row
            If row("KOKUREN_NO") = sihn.kokurenNo And _
               row("KOKUREN_NO_RENBN") = sihn.kokurenNoId Then
                cell = r.Cells(sentaku.Name)
                cell.Value = True
            End If
        Next
    End Sub


#End Region


End Class
