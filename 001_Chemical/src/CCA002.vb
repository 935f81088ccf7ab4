' Edits one chemical substance record held in ScreenParameter.GmnInfo.gmnBstInfo: CAS number,
' name, coefficients, pH, flammable gas range, acid/base flags, four category combos and a remark.
' reflectionGmn fills the form from that record. It sets the language texts once, then the values,
' then which fields can be edited in the current mode, then the focus. The chemical list button
' returns to CCA001, the GHS button validates and moves to CCA003, and closing the form ends the
' application; depending on ScreenParameter.GmnMode, the list button and closing may first ask
' whether to save the screen data through InsertTemporary. Every handler creates
' ScreenParameter.DbAcc, connects, and in Finally closes it and sets it to Nothing, so no
' connection outlives a handler. ScreenParameter.SystemFlag is set in reflectionGmnMode and read
' later by SetActiveControl, ChkData and CasNoCheck, so reflectionGmnMode must run before them.
Imports Common
Imports Controller
Imports InfoInterface
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Diagnostics

''' <summary>
''' A form screen built on Task; the GmnCode set in the constructor is the key for every language
''' and caption lookup below.
''' </summary>
Public Class CCA002
    Inherits Task

    '==========================================
    '定数定義
    '==========================================
    Private Const FORM As String = "0"          'KBN_MST.KBN_CD
    Private Const HELP As String = "0"          'KBN_MST.KBN_CD
    ''' <summary>
    ''' Flag text stored in gmnBstInfo.san and enki: PutGmnData writes "1" or "0", and
    ''' GetFlagChecked treats any value other than "1" as unchecked.
    ''' </summary>
    Private Const CHECKED As String = "1"       'チェックボックス「チェック有」
    Private Const NO_CHECKED As String = "0"    'チェックボックス「チェック無」
    ''' <summary>
    ''' Caption codes for btnChemicalList chosen in reflectionGmnMode: "0" for insert, update,
    ''' preview and addSyuten modes, "1" for multiplePreviewMode, "2" for multipleInsertMode.
    ''' </summary>
    Private Const DEF_MODE_BTN_CHEMICAL_LIST As String = "0" '<KBN_MST>通常モード時
    Private Const PRE_MODE_BTN_CHEMICAL_LIST As String = "1" '<KBN_MST>プレビューモード時、または物質選択リストモード時
    Private Const PRE_INS_MODE_BTN_CHEMICAL_LIST As String = "2" '<KBN_MST>(物質選択リストモード時)登録選択時

    ''' <summary>
    ''' GmnCode must be set here, after InitializeComponent, before any reflectionGmn call, because
    ''' every GetKbnData and GetKoumokuData lookup uses it.
    ''' </summary>
    Public Sub New()
        LogOutPut.ProcStartWrtLog()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' 画面コードを設定
        MyBase.GmnCode = "CCA002"

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 物質選択リストボタン押下時処理
    ''' </summary>
    ''' <param name="sender">呼び出し元ボタンオブジェクト</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub btnChemicalList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChemicalList.Click

        ' Returns at once while HoaldEvent is set; otherwise SetEventStart is called and
        ' SetEventEnd is called on the normal way out.
        If Me.HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()

        LogOutPut.ProcStartWrtLog()
        ' The new connection object replaces the shared ScreenParameter.DbAcc; the Finally block
        ' closes it and clears it again.
        ScreenParameter.DbAcc = New DbAccess()

        Try
            ScreenParameter.DbAcc.SqlConnect()
            If (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multipleInsertMode) Then
                Me.Hide()
                ApplicationExit()
                SetEventEnd()
                Exit Sub
            ElseIf ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.insertMode Or _
                ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.updateMode Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Then

                ' In insert, update and addSyuten modes message I0002 offers Yes/No/Cancel. Cancel
                ' uses Exit Try, which skips the return to CCA001, so the form stays open. Yes
                ' saves before returning, and No returns without saving.
                Dim msgMngr As New MessageManager(ScreenParameter.DbAcc)
                Dim DiagResult As DialogResult = MessageDialogControl.ShowYesNoCancelInformation(msgMngr.GetMessage("I", "0002", ScreenParameter.LangCode))

                If DiagResult = Windows.Forms.DialogResult.Cancel Then
                    Exit Try
                ElseIf DiagResult = Windows.Forms.DialogResult.Yes Then
                    'データをテンポラリに保存
                    ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                    ' PutGmnData must run before InsertTemporary, because it copies the control
                    ' values into GmnInfo, and GmnInfo is what gets saved; Commit makes the save
                    ' final only when both succeed.
                    PutGmnData()
                    InsertTemporary(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                    ScreenParameter.DbAcc.Commit()
                End If
            Else
                '何もしない
            End If

            ' Every mode that reaches here, previewMode included, hides this form, refreshes
            ' CCA001's focus state, shows CCA001 and then calls its CloseGmn.
            Me.Hide()
            CCA001.reflectionControl()
            CCA001.Show()
            CCA001.CloseGmn()

        Catch ex As Exception
            ' Rollback runs for any failure in the Try, then the exception is rethrown so the
            ' caller sees it; the connection is still closed in Finally.
            ScreenParameter.DbAcc.Rollback()
            Throw
        Finally
            If (Not ScreenParameter.DbAcc.IsNullSqlCon()) Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        LogOutPut.ProcEndWrtLog()

        SetEventEnd()

    End Sub

    ''' <summary>
    ''' GHS分類ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">呼び出し元ボタンオブジェクト</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub btnGhsBunrui_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGhsBunrui.Click
        'イベント連続クリックによる多重起動の内のDB処理を防ぐ
        If Me.HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Dim ghsbunruiFlg As Boolean = Nothing
        Dim bstData As BstInfo = Nothing

        Try
            ' Here the connection is created inside the Try, so a failure in the constructor also
            ' reaches the Finally block.
            ScreenParameter.DbAcc = New DbAccess()
            ScreenParameter.DbAcc.SqlConnect()
            Dim msgMngr As New MessageManager(ScreenParameter.DbAcc)

            'データチェック
            If IsTrans() = True Then
                'Casチェック
                If CasNoCheck() Then
                    ' This runs only when IsTrans finds no errors, and IsTrans itself shows the
                    ' warnings otherwise. When CasNoCheck is True, message I0030 asks for
                    ' confirmation, and No keeps the user on this form.
                    Dim DiagResult As DialogResult = MessageDialogControl.ShowYesNoInformation(msgMngr.GetMessage("I", "0030", ScreenParameter.LangCode))
                    If DiagResult = Windows.Forms.DialogResult.No Then
                        Exit Try
                    End If
                End If
                ' PutGmnData runs before CCA003.reflectionGmn so that CCA003 builds its display
                ' from the values just entered here.
                PutGmnData()
                CCA003.reflectionGmn()
                Me.Hide()
                CCA003.Show()
            End If

        Catch ex As Exception
            'ログ出力
            '<EXCEPTION>
            '*ログ出力処理を実行する前に発生した例外の為、ログ出力処理はしない
            Throw
        Finally
            '接続破棄
            If (Not ScreenParameter.DbAcc.IsNullSqlCon()) Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        'ログ出力
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' ヘルプメニュークリック時処理
    ''' </summary>
    ''' <param name="sender">呼び出し元メニューオブジェクト</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        'イベント連続クリックによる多重起動を防ぐ
        If Me.HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()
        LogOutPut.ProcStartWrtLog()
        Try
            Dim strHelpFilePath As String
            ' LangCode "1" selects the Japanese guide path and any other code the English one, the
            ' same test used for the IME setting in reflectionGmnMode.
            If "1" = ScreenParameter.LangCode Then
                strHelpFilePath = IoPathManager.GidPathJp
            Else
                strHelpFilePath = IoPathManager.GidPathEng
            End If
            ' Process.Start opens the path with the application the OS associates with it; a
            ' missing file raises an exception that is rethrown.
            Process.Start(strHelpFilePath)
        Catch ex As Exception
            'ログ出力
            '<EXCEPTION>
            Throw
        End Try

        'ログ出力
        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub

    ''' <summary>
    ''' フォームクローズイベント
    ''' ユーザ操作でのフォームクローズの場合テンポラリ更新を行う
    ''' </summary>
    ''' <param name="sender">呼び出しもとフォームオブジェクト</param>
    ''' <param name="e">FormClosingEventArgs</param>
    ''' <remarks></remarks>
    Private Sub CCA002_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' While another event is running or an application exit is in progress, no prompt is
        ' shown. The close is cancelled unless AutoFormClose or IsApplicationExit is True.
        ' Example: HoaldEvent True with both flags False gives e.Cancel = True.
        If (Me.HoaldEvent Or MyBase.IsApplicationExit) Then
            If MyBase.AutoFormClose = False And MyBase.IsApplicationExit = False Then
                e.Cancel = True
            End If
        Else
            SetEventStart()
            LogOutPut.ProcStartWrtLog()
            ScreenParameter.DbAcc = New DbAccess()

            Try
                ScreenParameter.DbAcc.SqlConnect()

                ' All preview modes end the application without asking, because nothing can be
                ' edited there; previewMode is included here, unlike in the chemical list handler.
                If (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or _
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Or _
                    ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multipleInsertMode) Then
                    ApplicationExit()
                Else
                    Dim msgMngr As New MessageManager(ScreenParameter.DbAcc)
                    ' Same I0002 prompt as the list button. Cancel keeps the form open by setting
                    ' e.Cancel. Yes saves inside a transaction and then exits, and No exits
                    ' without saving.
                    Dim DiagResult As DialogResult = MessageDialogControl.ShowYesNoCancelInformation(msgMngr.GetMessage("I", "0002", ScreenParameter.LangCode))

                    If DiagResult = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    ElseIf DiagResult = Windows.Forms.DialogResult.Yes Then
                        'データをテンポラリに保存
                        ScreenParameter.DbAcc.StartTransaction(IsolationLevel.ReadCommitted)
                        PutGmnData()
                        InsertTemporary(ScreenParameter.GmnInfo, ScreenParameter.LangCode)
                        ScreenParameter.DbAcc.Commit()
                        ApplicationExit()
                    Else
                        ApplicationExit()
                    End If

                End If
            Catch ex As Exception
                '<EXCEPTION>
                '例外が発生したら上に上げる
                Throw
            Finally
                If (Not ScreenParameter.DbAcc.IsNullSqlCon()) Then
                    ScreenParameter.DbAcc.SqlClose()
                    ScreenParameter.DbAcc = Nothing
                End If
            End Try

            LogOutPut.ProcEndWrtLog()
            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' 画面起動時処理
    ''' </summary>
    ''' <param name="sender">呼び出しもとフォームオブジェクト</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub CCA002_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LogOutPut.ProcStartWrtLog()

        Try
            ' The real start-up work is deferred to Application.Idle so it runs once the form has
            ' been shown and pending messages are processed.
            AddHandler Application.Idle, AddressOf CCA002_Idle_Shown
        Catch ex As Exception
            '<EXCEPTION>
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''<ADD START 2013/07/05 ユーザーマニュアル対応>
    ''' <summary>
    ''' 画面表示後のIdle時処理
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">呼び出し元イベント</param>
    ''' <remarks></remarks>
    Private Sub CCA002_Idle_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
        'Idle終了(一度処理を完了したらハンドラを外す)
        RemoveHandler Application.Idle, AddressOf CCA002_Idle_Shown

        ' The handler is removed before the guard, so it runs at most once per Shown even when the
        ' guard makes it return early.
        If Me.HoaldEvent Then
            Exit Sub
        End If
        SetEventStart()

        LogOutPut.ProcStartWrtLog()
        Dim msgMngr As MessageManager = Nothing

        Try
            ' A connection is opened and the Finally block closes it again, leaving
            ' ScreenParameter.DbAcc set to Nothing when this returns.
            ScreenParameter.DbAcc = New DbAccess()
            msgMngr = New MessageManager(ScreenParameter.DbAcc)

            ScreenParameter.DbAcc.SqlConnect()

        Catch ex As Exception
            ' 例外が発生した時の処理
            Throw
        Finally
            If (Not ScreenParameter.DbAcc.IsNullSqlCon()) Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try

        LogOutPut.ProcEndWrtLog()
        SetEventEnd()
    End Sub
    ''<ADD END 2013/07/05>

    ''' <summary>
    ''' GMN情報に応じてGMNを変更する
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()
        ' The order matters. Language setup builds the combo lists before reflectionGmnData
        ' selects values in them, and reflectionGmnMode sets SystemFlag before SetActiveControl
        ' reads it. All steps read through ScreenParameter.DbAcc, which the caller has to provide.
        LogOutPut.ProcStartWrtLog()

        '<ENTRY>

        '言語設定
        reflectionGmnLanguage()
        '値設定
        reflectionGmnData()
        'モードによる表示変更
        reflectionGmnMode()
        'コントロールの状態を設定
        SetActiveControl()

        '<EXIT>
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' GMN情報に応じてGMNのコントロールを変更する
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        ' Only resets the focus for the current mode and SystemFlag, without reloading values or
        ' editability.
        LogOutPut.ProcStartWrtLog()

        '<ENTRY>

        Try
            'コントロールの状態を設定
            SetActiveControl()

        Catch ex As Exception
            '<EXCEPTION>
            Throw
        End Try


        '<EXIT>
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' インスタンスを取得する
    ''' </summary>
    ''' <returns>インスタンス</returns>
    ''' <remarks></remarks>
    Friend Function GetInstance() As CCA002
        ' Returns the current instance itself.
        LogOutPut.ProcStartWrtLog()

        Try
            Return Me
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' データのチェックを行う
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function IsTrans() As Boolean
        ' ChkData returns True when it finds errors, so the result is inverted here. Errors show
        ' one warning with the combined text and give False, and no errors give True with nothing
        ' shown.
        LogOutPut.ProcStartWrtLog()

        Dim msg As String = ""
        Dim IsChk As Boolean = True

        '<CHECK：項目チェック>
        If ChkData(msg) Then
            MessageDialogControl.ShowWarning(msg)
            IsChk = False
        End If

        '<EXIT>
        LogOutPut.ProcEndWrtLog()

        Return IsChk

    End Function

    '== PRIVATEメソッド =====================================================================

    ''' <summary>
    ''' GMNの言語設定を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()
        LogOutPut.ProcStartWrtLog()

        ' IsLangSet makes this run once per form instance, so later reflectionGmn calls do not
        ' rebuild captions, menus or combo lists.
        If Not (IsLangSet) Then
            'フォーム名設定
            SetFormName()
            'ツールストリップメニュー名設定
            SetToolStripMenu()
            'コンボボックスを作る
            MakeCmb()

            ' KoumokuTable is loaded for the current language and GmnCode before doLoad runs.
            Dim langDa As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            KoumokuTable = langDa.GetKoumokuData(ScreenParameter.LangCode, GmnCode)

            'テキスト取得
            doLoad()
            IsLangSet = True
        End If

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' GMNデータ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()
        LogOutPut.ProcStartWrtLog()

        ' Values are copied as stored; the two flags go through GetFlagChecked, and the combos are
        ' matched by value, which needs the lists MakeCmb built.
        Dim GmnCon As New GmnControlManager

        'テキスト設定
        txtbstNo.Text = ScreenParameter.GmnInfo.gmnBstInfo.bstNo                                    '物質ID
        txtCasSikibetuNum.Text = ScreenParameter.GmnInfo.gmnBstInfo.casNo                           'CAS登録番号
        txtChemicalName.Text = ScreenParameter.GmnInfo.gmnBstInfo.bstName                           '物質名称
        txtToukaKeisuu.Text = ScreenParameter.GmnInfo.gmnBstInfo.toukaKeisu                         '当量係数
        txtSansoTouryouKeisuu.Text = ScreenParameter.GmnInfo.gmnBstInfo.sansoToryoKeisu             '酸素当量係数
        txtPh.Text = ScreenParameter.GmnInfo.gmnBstInfo.pH                                          'PH
        txtGasSaidaiNoudo.Text = ScreenParameter.GmnInfo.gmnBstInfo.knenInkaGasHigh                 '可燃性ガス(濃度[容量％])
        txtGasSaisyouNoudo.Text = ScreenParameter.GmnInfo.gmnBstInfo.knenInkaGasLow                 '可燃性ガス(濃度[容量％]) Low
        cbxSan.Checked = GetFlagChecked(ScreenParameter.GmnInfo.gmnBstInfo.san)                     '物質分類（酸）【有り】=1 【無し】=0
        cbxEnki.Checked = GetFlagChecked(ScreenParameter.GmnInfo.gmnBstInfo.enki)                   '物質分類（塩基）【有り】=1 【無し】=0

        '各コンボ選択値の設定
        GmnCon.SetComboSelectedValue(cmbMukienrui, ScreenParameter.GmnInfo.gmnBstInfo.muki)         '物質分類(無機塩類)
        GmnCon.SetComboSelectedValue(cmbAldehyde, ScreenParameter.GmnInfo.gmnBstInfo.arudehido)     '物質分類(アルデヒド)
        GmnCon.SetComboSelectedValue(cmbPhenol, ScreenParameter.GmnInfo.gmnBstInfo.fuenol)          '物質分類(フェノール類)
        GmnCon.SetComboSelectedValue(cmbKaimenkasseizai, ScreenParameter.GmnInfo.gmnBstInfo.kaimenSonota) '物質分類(界面活性剤類のその他物質)

        txtBikou.Text = ScreenParameter.GmnInfo.gmnBstInfo.bikou                                       '備考
        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' GMNのモードによる表示変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()
        LogOutPut.ProcStartWrtLog()


        Dim langDa As LanguageData = New LanguageData(ScreenParameter.DbAcc)
        Dim SyutenList As List(Of SyutenData) = Nothing

        ' SystemFlag is reset to False and then set True if any returned row has SystemFlag 1. An
        ' empty list leaves it False, so a value from an earlier substance cannot carry over.
        SyutenList = langDa.GetSyutenSystemList(ScreenParameter.LangCode, ScreenParameter.GmnInfo.gmnBstInfo.bstNo)

        ScreenParameter.SystemFlag = False

        For Each Syu As SyutenData In SyutenList
            If Syu.SystemFlag = 1 Then ScreenParameter.SystemFlag = True
        Next


        '言語に応じたIMEモード設定
        If ScreenParameter.LangCode = "1" Then
            txtChemicalName.ImeMode = ImeMode.On
            txtBikou.ImeMode = ImeMode.On
        Else
            txtChemicalName.ImeMode = ImeMode.Off
            txtBikou.ImeMode = ImeMode.Off
        End If

        'モードに応じて入力可否を設定
        If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Then
            'プレビューか複数プレビューの場合はユーザ入力項目を編集不可
            txtCasSikibetuNum.ReadOnly = True
            ' Preview modes lock every input. The checkboxes get AutoCheck False instead of being
            ' disabled, so clicks no longer toggle them.
            txtChemicalName.ReadOnly = True
            txtToukaKeisuu.ReadOnly = True
            txtSansoTouryouKeisuu.ReadOnly = True
            txtPh.ReadOnly = True
            txtGasSaidaiNoudo.ReadOnly = True
            txtGasSaisyouNoudo.ReadOnly = True
            cmbMukienrui.Enabled = False
            cmbAldehyde.Enabled = False
            cmbPhenol.Enabled = False
            cmbKaimenkasseizai.Enabled = False
            txtBikou.ReadOnly = True
            cbxSan.AutoCheck = False
            cbxEnki.AutoCheck = False

        ElseIf ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Or ScreenParameter.SystemFlag = True Then
            'システム物質の場合はCAS番号，物質名称のみ編集不可能
            txtCasSikibetuNum.ReadOnly = True
            txtChemicalName.ReadOnly = True

            ' Every field is set explicitly in each branch because the same form instance can be
            ' reused after a mode that locked them. Here only CAS and name stay locked.
            txtToukaKeisuu.ReadOnly = False
            txtSansoTouryouKeisuu.ReadOnly = False
            txtPh.ReadOnly = False
            txtGasSaidaiNoudo.ReadOnly = False
            txtGasSaisyouNoudo.ReadOnly = False

            cbxSan.AutoCheck = True
            cbxEnki.AutoCheck = True

            cmbMukienrui.Enabled = True
            cmbAldehyde.Enabled = True
            cmbPhenol.Enabled = True
            cmbKaimenkasseizai.Enabled = True
            txtBikou.ReadOnly = False
        Else
            ' Normal editing: everything is editable, including CAS number and name.
            txtCasSikibetuNum.ReadOnly = False
            txtChemicalName.ReadOnly = False

            txtToukaKeisuu.ReadOnly = False
            txtSansoTouryouKeisuu.ReadOnly = False
            txtPh.ReadOnly = False
            txtGasSaidaiNoudo.ReadOnly = False
            txtGasSaisyouNoudo.ReadOnly = False

            cbxSan.AutoCheck = True
            cbxEnki.AutoCheck = True

            cmbMukienrui.Enabled = True
            cmbAldehyde.Enabled = True
            cmbPhenol.Enabled = True
            cmbKaimenkasseizai.Enabled = True
            txtBikou.ReadOnly = False
        End If


        'ボタンのテキストを設定
        Dim kbnkmk As GmnNameMst = Nothing

        ' The button caption comes from the caption code matching the mode. Example:
        ' multipleInsertMode looks up code "2". When the lookup returns Nothing, the caption stays
        ' as it was.
        Select Case ScreenParameter.GmnMode

            Case ScreenParameter.GMN_MODE.insertMode, ScreenParameter.GMN_MODE.updateMode, _
                 ScreenParameter.GMN_MODE.previewMode, ScreenParameter.GMN_MODE.addSyutenMode

                '物質選択リストボタン
                kbnkmk = langDa.GetKbnData(ScreenParameter.LangCode, GmnCode, btnChemicalList.Name, DEF_MODE_BTN_CHEMICAL_LIST)
                If Not (IsNothing(kbnkmk)) Then
                    btnChemicalList.Text = kbnkmk.KmkName
                End If

            Case ScreenParameter.GMN_MODE.multiplePreviewMode
                '物質選択リストボタン
                kbnkmk = langDa.GetKbnData(ScreenParameter.LangCode, GmnCode, btnChemicalList.Name, PRE_MODE_BTN_CHEMICAL_LIST)
                If Not (IsNothing(kbnkmk)) Then
                    btnChemicalList.Text = kbnkmk.KmkName
                End If

            Case ScreenParameter.GMN_MODE.multipleInsertMode
                '物質選択リストボタン
                kbnkmk = langDa.GetKbnData(ScreenParameter.LangCode, GmnCode, btnChemicalList.Name, PRE_INS_MODE_BTN_CHEMICAL_LIST)
                If Not (IsNothing(kbnkmk)) Then
                    btnChemicalList.Text = kbnkmk.KmkName
                End If

        End Select

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コントロールの状態設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        LogOutPut.ProcStartWrtLog()

        ' Focus follows the editability rules: the list button in preview modes, the first
        ' editable field when CAS and name are locked, and otherwise the CAS field.
        If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Then
            'プレビュー、及び複数プレビューモードの場合は、「物質選択リスト」にカーソル
            Me.ActiveControl = btnChemicalList
        ElseIf ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Or ScreenParameter.SystemFlag = True Then
            '新たに入力に行く項目にカーソル
            Me.ActiveControl = txtToukaKeisuu
            ' A selection start and length of 0 put the caret at the beginning without selecting
            ' the existing text.
            txtToukaKeisuu.SelectionStart = 0
            txtToukaKeisuu.SelectionLength = 0
        Else
            'その他の場合は「CAS登録番号」にカーソル
            Me.ActiveControl = txtCasSikibetuNum
            txtCasSikibetuNum.SelectionStart = 0
            txtCasSikibetuNum.SelectionLength = 0
        End If

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' フォーム名称設定（title）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        ''<ENTRY>
        LogOutPut.ProcStartWrtLog()
        '処理開始ログ出力
        Try
            Dim langDa As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            Dim GmnCon As New GmnControlManager
            Dim kbnkmk As GmnNameMst

            'フォーム名称
            kbnkmk = langDa.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.Name, FORM)
            GmnCon.SetFormText(kbnkmk, Me)

        Catch ex As Exception
            '<EXCEPTION>
            '例外が発生したら上に上げる
            Throw
        End Try


        ''<EXIT>
        LogOutPut.ProcEndWrtLog()    '処理終了ログ出力
    End Sub

    ''' <summary>
    ''' ツールストリップメニュー名称設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        ''<ENTRY>
        LogOutPut.ProcStartWrtLog()
        '処理開始ログ出力
        Try
            Dim langDa As LanguageData = New LanguageData(ScreenParameter.DbAcc)
            Dim GmnCon As New GmnControlManager
            Dim kbnkmk As GmnNameMst

            ' Same lookup pattern as the title, keyed by the help menu item's name with code HELP.
            kbnkmk = langDa.GetKbnData(ScreenParameter.LangCode, GmnCode, Me.tsmiHelp.Name, HELP)
            GmnCon.SetToolStripMenuItemText(kbnkmk, Me.tsmiHelp)
        Catch ex As Exception
            '<EXCEPTION>
            '*例外が発生したら上に上げる
            Throw
        End Try


        ''<EXIT>
        LogOutPut.ProcEndWrtLog()    '処理終了ログ出力
    End Sub

    ''' <summary>
    ''' コンボボックスを作る
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()

        LogOutPut.ProcStartWrtLog()


        Try
            Dim langDa As LanguageData = New LanguageData(ScreenParameter.DbAcc)

            Dim gmnCon As New GmnControlManager
            ' All four category combos are filled from the same group "21", with a separate fetch
            ' for each call, so each combo gets its own list.
            gmnCon.SetCmbAll(langDa.GetKbnData(ScreenParameter.LangCode, "21"), cmbMukienrui)
            gmnCon.SetCmbAll(langDa.GetKbnData(ScreenParameter.LangCode, "21"), cmbAldehyde)
            gmnCon.SetCmbAll(langDa.GetKbnData(ScreenParameter.LangCode, "21"), cmbPhenol)
            gmnCon.SetCmbAll(langDa.GetKbnData(ScreenParameter.LangCode, "21"), cmbKaimenkasseizai)

        Catch ex As Exception
            '<EXCEPTION>
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' データのチェックを行う
    ''' </summary>
    ''' <param name="msg">チェックエラーメッセージ</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Private Function ChkData(ByRef msg As Object) As Boolean
        ' Returns True when any error was found, and msg then gets every message joined by
        ' GetAppendMsg. On no error it returns False.
        LogOutPut.ProcStartWrtLog()

        Dim dataCheckCls As New DataCheck
        Dim msgMngr As New MessageManager(ScreenParameter.DbAcc)
        Dim msgArray As New List(Of String)
        Dim BoolArray As Boolean = False
        Dim ChemicalSelect As New ChemicalSelect
        Dim liquid As Boolean = False

        Try
            '<CHECK：プレビュー、及び複数プレビュー時にはチェックを行わない>
            If (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode _
                Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode) Then
                ' Preview modes skip validation completely and return False with msg left as
                ' passed in.
                Return False
            End If

            ''<CHECK：必須入力項目未入力チェック>
            If Not (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Or ScreenParameter.SystemFlag = True) Then
                ' CAS and name are checked only when those fields are editable (not addSyuten and
                ' not a system substance). CAS may be left empty, but any text entered must pass
                ' IsCheckDigit.
                If (txtCasSikibetuNum.Text <> "") Then
                    'Cas番号形式チェック
                    If (dataCheckCls.IsCheckDigit(Me.txtCasSikibetuNum.Text) = False) And (txtCasSikibetuNum.Text <> "") Then
                        msg = msgMngr.GetMessage("W", "0011", ScreenParameter.LangCode)
                        msgArray.Add(msg)
                        BoolArray = True
                    End If
                End If

                '物質名称の未入力チェック
                If txtChemicalName.Text = "" Then
                    ' The name is required; only an exactly empty string is rejected here.
                    msg = msgMngr.GetMessage("W", "0199", ScreenParameter.LangCode)
                    msgArray.Add(msg)
                    BoolArray = True
                End If
            End If

            '<CHECK：整数チェック>
            If (dataCheckCls.IsUnsignedInteger(Me.txtToukaKeisuu.Text) = False) Then
                ' Each numeric field gets two independent checks, IsUnsignedInteger and
                ' IsDoubleByteLen, so one entry can add two messages.
                msg = msgMngr.GetMessage("W", "0012", ScreenParameter.LangCode)
                msgArray.Add(msg)
                BoolArray = True
            End If

            '<CHECK：文字数チェック>
            If (dataCheckCls.IsDoubleByteLen(Me.txtToukaKeisuu.Text, 9, 2) = False) Then
                msg = msgMngr.GetMessage("W", "0013", ScreenParameter.LangCode)
                msgArray.Add(msg)
                BoolArray = True
            End If

            '<CHECK：整数チェック>
            If (dataCheckCls.IsUnsignedInteger(Me.txtSansoTouryouKeisuu.Text) = False) Then
                msg = msgMngr.GetMessage("W", "0014", ScreenParameter.LangCode)
                msgArray.Add(msg)
                BoolArray = True
            End If

            '<CHECK：文字数チェック>
            If (dataCheckCls.IsDoubleByteLen(Me.txtSansoTouryouKeisuu.Text, 9, 2) = False) Then
                msg = msgMngr.GetMessage("W", "0015", ScreenParameter.LangCode)
                msgArray.Add(msg)
                BoolArray = True
            End If

            '<CHECK：整数チェック>
            If (dataCheckCls.IsUnsignedInteger(Me.txtPh.Text) = False) Then
                msg = msgMngr.GetMessage("W", "0016", ScreenParameter.LangCode)
                msgArray.Add(msg)
                BoolArray = True
            End If

            '<CHECK：文字数チェック>
            If (dataCheckCls.IsDoubleByteLen(Me.txtPh.Text, 9, 2) = False) Then
                msg = msgMngr.GetMessage("W", "0017", ScreenParameter.LangCode)
                msgArray.Add(msg)
                BoolArray = True
            End If

            'PHチェック
            If Not (BoolArray) Then
                ' The 0 to 14 range is checked only when no earlier check failed, so CDbl sees
                ' only text that passed the numeric checks. Example: "15" gives W0242, while "0"
                ' and "14" pass. Empty pH is skipped.
                If dataCheckCls.IsNotEmpty(Me.txtPh.Text) Then
                    If Not (CDbl(txtPh.Text) >= 0 And CDbl(txtPh.Text) <= 14) Then
                        'エラー(0～14の範囲内で入力してください。)
                        msg = msgMngr.GetMessage("W", "0242", ScreenParameter.LangCode)
                        msgArray.Add(msg)
                        BoolArray = True
                    End If
                End If
            End If

            ' The gas fields are optional. The ElseIf chain reports only the first failure per
            ' field, and liquid records that a gas field failed. Example: "101" passes the earlier
            ' checks and then fails on > 100, while "100" passes.
            If txtGasSaidaiNoudo.Text <> String.Empty Then
                'ガス性濃度上限
                If (dataCheckCls.IsUnsignedInteger(Me.txtGasSaidaiNoudo.Text) = False) Then
                    msg = msgMngr.GetMessage("W", "0018", ScreenParameter.LangCode)
                    msgArray.Add(msg)
                    BoolArray = True
                    liquid = True
                ElseIf (dataCheckCls.IsDoubleByteLen(Me.txtGasSaidaiNoudo.Text, 3, 2) = False) Then   '<CHECK：文字数チェック>
                    msg = msgMngr.GetMessage("W", "0236", ScreenParameter.LangCode)
                    msgArray.Add(msg)
                    BoolArray = True
                    liquid = True
                ElseIf (CDbl(Me.txtGasSaidaiNoudo.Text) > 100) Then  '<CHECK：入力範囲チェック>
                    msg = msgMngr.GetMessage("W", "0019", ScreenParameter.LangCode)
                    msgArray.Add(msg)
                    BoolArray = True
                    liquid = True
                End If
            End If

            ' Same chain for the lower limit, with its own message codes.
            If txtGasSaisyouNoudo.Text <> String.Empty Then
                'ガス性濃度下限
                If (dataCheckCls.IsUnsignedInteger(Me.txtGasSaisyouNoudo.Text) = False) Then
                    msg = msgMngr.GetMessage("W", "0192", ScreenParameter.LangCode)
                    msgArray.Add(msg)
                    BoolArray = True
                    liquid = True
                ElseIf (dataCheckCls.IsDoubleByteLen(Me.txtGasSaisyouNoudo.Text, 3, 2) = False) Then '<CHECK：文字数チェック>
                    msg = msgMngr.GetMessage("W", "0237", ScreenParameter.LangCode)
                    msgArray.Add(msg)
                    BoolArray = True
                    liquid = True
                ElseIf (CDbl(Me.txtGasSaisyouNoudo.Text) > 100) Then   '<CHECK：入力範囲チェック>
                    msg = msgMngr.GetMessage("W", "0193", ScreenParameter.LangCode)
                    msgArray.Add(msg)
                    BoolArray = True
                    liquid = True
                End If
            End If

            ' The two limits are compared only when both are filled and neither failed above.
            ' Example: upper 10 with lower 20 gives W0194, while equal values pass.
            If txtGasSaidaiNoudo.Text <> String.Empty And txtGasSaisyouNoudo.Text <> String.Empty Then
                '<CHECK：相関チェック>
                If Not liquid Then
                    If CDbl(Me.txtGasSaidaiNoudo.Text) < CDbl(Me.txtGasSaisyouNoudo.Text) Then
                        msg = msgMngr.GetMessage("W", "0194", ScreenParameter.LangCode)
                        msgArray.Add(msg)
                        BoolArray = True
                    End If
                End If
            End If

            ' msg is overwritten with the combined text even when the list is empty.
            msg = msgMngr.GetAppendMsg(msgArray)

            LogOutPut.ProcEndWrtLog()
            Return BoolArray

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' GMN情報にデータ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()
        ' The reverse of reflectionGmnData: control values go back into the shared GmnInfo. The
        ' checkboxes become "1" or "0", and the combos give their SelectedValue.
        LogOutPut.ProcStartWrtLog()

        Try
            ScreenParameter.GmnInfo.gmnBstInfo.casNo = txtCasSikibetuNum.Text           'CAS登録番号
            ScreenParameter.GmnInfo.gmnBstInfo.bstName = txtChemicalName.Text           '物質名称
            ScreenParameter.GmnInfo.gmnBstInfo.toukaKeisu = txtToukaKeisuu.Text         '当量係数
            ScreenParameter.GmnInfo.gmnBstInfo.sansoToryoKeisu = txtSansoTouryouKeisuu.Text '酸素当量係数
            ScreenParameter.GmnInfo.gmnBstInfo.pH = txtPh.Text                          'PH
            ScreenParameter.GmnInfo.gmnBstInfo.knenInkaGasHigh = txtGasSaidaiNoudo.Text '可燃性ガス(濃度[容量％])
            ScreenParameter.GmnInfo.gmnBstInfo.knenInkaGasLow = txtGasSaisyouNoudo.Text '可燃性ガス(濃度[容量％]) Low

            '物質分類（酸）【有り】=1 【無し】=0
            If cbxSan.Checked Then
                ScreenParameter.GmnInfo.gmnBstInfo.san = CHECKED
            Else
                ScreenParameter.GmnInfo.gmnBstInfo.san = NO_CHECKED
            End If

            '物質分類（塩基）【有り】=1 【無し】=0
            If cbxEnki.Checked Then
                ScreenParameter.GmnInfo.gmnBstInfo.enki = CHECKED
            Else
                ScreenParameter.GmnInfo.gmnBstInfo.enki = NO_CHECKED
            End If

            ScreenParameter.GmnInfo.gmnBstInfo.muki = cmbMukienrui.SelectedValue        '物質分類(無機塩類)
            ScreenParameter.GmnInfo.gmnBstInfo.arudehido = cmbAldehyde.SelectedValue    '物質分類(アルデヒド)
            ScreenParameter.GmnInfo.gmnBstInfo.fuenol = cmbPhenol.SelectedValue         '物質分類(フェノール類)
            ScreenParameter.GmnInfo.gmnBstInfo.kaimenSonota = cmbKaimenkasseizai.SelectedValue '物質分類(界面活性剤類のその他物質)
            ScreenParameter.GmnInfo.gmnBstInfo.bikou = txtBikou.Text                    '備考

            LogOutPut.ProcEndWrtLog()
        Catch ex As Exception
            ' The new exception carries the original message and stack trace as text, not the
            ' original exception object.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' CAS登録者存在チェック
    ''' </summary>
    ''' <returns>存在すればTrueを返す</returns>
    ''' <remarks></remarks>
    Private Function CasNoCheck() As Boolean

        Dim ChemicalSelect As New ChemicalSelect
        Dim bol As Boolean


        ' The check is skipped in preview, addSyuten and system-substance cases, where CAS cannot
        ' be edited.
        If (ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Or ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.addSyutenMode Or ScreenParameter.SystemFlag = True) Then
            bol = False
        ElseIf txtCasSikibetuNum.Text <> "" Then
            'CAS登録番号が入力されている場合は存在チェックする
            If ChemicalSelect.GetCasNoExistCount(txtCasSikibetuNum.Text) = "0" Then
                If ChemicalSelect.GetCasNoCount(txtCasSikibetuNum.Text) <> "0" Then
                    bol = True
                Else
                    bol = False
                End If

            Else
                bol = False
            End If

        Else
            bol = False
        End If
        Return bol
    End Function

    ''' <summary>
    ''' フラグの内容からチェック状態を返す
    ''' </summary>
    ''' <param name="value">フラグ</param>
    ''' <returns>主にTrue、Falseを返す</returns>
    ''' <remarks></remarks>
    Private Function GetFlagChecked(ByVal value As String) As Boolean

        ' Only exactly "1" gives True; "0", an empty string or any other value gives False.
        If value = CHECKED Then
            'チェック有の場合
            Return True
        Else
            'チェック無の場合
            Return False
        End If
    End Function

End Class
