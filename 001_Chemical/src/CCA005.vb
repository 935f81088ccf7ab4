' GHS mixture classification sub-screen that shows one substance's number, CAS number, name,
' classification item name and classification basis text, and lets the user edit that basis text
' before returning to CCA003. reflectionGmn fills the screen in a fixed order: language and lookup
' tables (loaded once), then data, then mode-dependent locking, then focus. The record shown and
' edited is the BstKnkyoInfo in ScreenParameter.GmnInfo that matches both
' ScreenParameter.gmnSyutenCd and ScreenParameter.GhsClassCd. The close button writes the text
' back into that record and calls CCA003.reflectionGmn. Cancel and the window close box both call
' CCA003.reflectionControl and do not save the text.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Common
Imports Common.IoPathManager
Imports Controller
Imports Controller.GmnControlManager
Imports Controller.Task
Imports Common.LogOutPut
Imports Common.ObjectClone
Imports Common.DataInfo
Imports Common.InfoManager
Imports InfoInterface
''' <summary>
''' GHS混合物分類ツール
''' </summary>
''' <remarks></remarks>
Public Class CCA005

    ''' <summary>
    ''' Category key passed to GetKbnData when reading the form caption; HELP has the same value but
    ''' is used for the help menu item lookup.
    ''' </summary>
    Private Const FORM As String = "0"
    Private Const HELP As String = "0"
    'デフォルトボタン
    Private Const DEF_BTN_CANCEL As String = "0"
    ''' <summary>
    ''' Cancel caption key used when the screen is read-only; DEF_BTN_CANCEL is used in the editable
    ''' modes (see reflectionGmnMode).
    ''' </summary>
    Private Const PRE_MODE_BTN_CANCEL As String = "1"

    ''' <summary>
    ''' GHS区分情報テーブル
    ''' </summary>
    ''' <remarks></remarks>
    Private _dtGhsKbnName As DataTable

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>構造：処理開始ログ、コンポーネント初期化処理、画面コード設定、終了ログ</remarks>
    Public Sub New()
        '処理開始ログ
        ProcStartWrtLog()

        'コンポーネント初期化処理
        InitializeComponent()

        '画面コード設定
        MyBase.GmnCode = "CCA005"

        '終了ログ
        ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 閉じるボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Ignores the click while another handler is in progress, as flagged by HoaldEvent;
        ' SetEventStart and SetEventEnd bracket the work.
        If MyBase.HoaldEvent = True Then Exit Sub
        SetEventStart()

        '処理開始ログ
        ProcStartWrtLog()

        Try
            ' ScreenParameter.DbAcc is created here and closed and cleared in Finally, so this
            ' connection lasts only for this handler.
            ScreenParameter.DbAcc = New DbAccess
            ScreenParameter.DbAcc.SqlConnect()

            ' Only when IsTrans returns True are the edits saved and the form swapped for CCA003;
            ' otherwise this form stays shown.
            If IsTrans() = True Then
                PutGmnData()

                ' GmnReturn is set before CCA003 refreshes its screen from the updated
                ' ScreenParameter data.
                CCA003.GmnReturn = True
                CCA003.reflectionGmn()

                Me.Hide()
                CCA003.Show()
            End If

        Catch ex As Exception
            ' Rethrows as a plain Exception whose message carries the original message and stack
            ' trace.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        Finally
            If ScreenParameter.DbAcc.IsNullSqlCon() = False Then
                ScreenParameter.DbAcc.SqlClose()
                ScreenParameter.DbAcc = Nothing
            End If
        End Try
        '終了ログ
        ProcEndWrtLog()

        SetEventEnd()
    End Sub

    ''' <summary>
    ''' 取消ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If MyBase.HoaldEvent = True Then Exit Sub
        SetEventStart()

        '処理開始ログ
        ProcStartWrtLog()

        Try
            ' Cancel returns without calling PutGmnData, so text typed in txtkonkyo is not written
            ' back; CCA003 only restores its control state.
            CCA003.GmnReturn = True
            CCA003.reflectionControl()

            Me.Hide()
            CCA003.Show()

        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        ProcEndWrtLog()

        SetEventEnd()

    End Sub

    ''' <summary>
    ''' フォームイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CCA005_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles MyBase.FormClosing

        ' While a handler is running or the application is exiting, the normal return path is
        ' skipped; for example HoaldEvent True, AutoFormClose False, IsApplicationExit False
        ' cancels the close, while any exit state lets it proceed.
        If MyBase.HoaldEvent = True Or MyBase.IsApplicationExit = True Then
            If MyBase.HoaldEvent = True And MyBase.AutoFormClose = False And MyBase.IsApplicationExit = False Then
                e.Cancel = True
            End If
            Exit Sub
        End If

        SetEventStart()

        '処理開始ログ
        ProcStartWrtLog()

        Try
            ' Otherwise closing behaves like Cancel: edits are discarded and CCA003 is shown
            ' again.
            CCA003.GmnReturn = True
            CCA003.reflectionControl()

            Me.Hide()
            CCA003.Show()

        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        ProcEndWrtLog()

        SetEventEnd()

    End Sub

    ''' <summary>
    ''' ヘルプメニュークリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click

        If MyBase.HoaldEvent = True Then Return
        SetEventStart()

        '処理開始ログ
        ProcStartWrtLog()

        Try

            Dim strHelpPath As String

            '日本語表示の場合
            If ScreenParameter.LangCode = "1" Then
                strHelpPath = GidPathJp
            Else
                strHelpPath = GidPathEng
            End If

            ' Opens the help path with the program associated with it by the shell.
            System.Diagnostics.Process.Start(strHelpPath)

        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        ProcEndWrtLog()

        SetEventEnd()

    End Sub

    ''' <summary>
    ''' 画面表示データの設定
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()
        '処理開始ログ
        ProcStartWrtLog()

        '言語の設定
        reflectionGmnLanguage()

        'データの設定
        reflectionGmnData()

        'モードの設定
        reflectionGmnMode()

        'コントロールのロック解除
        Me.SetActiveControl()

        '終了ログ
        ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' 再表示データの設定
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        '処理開始ログ
        ProcStartWrtLog()

        Try
            'コントロールのロック解除
            Me.SetActiveControl()

        Catch ex As Exception
            Throw
        End Try

        '終了ログ
        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 言語の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()
        '処理開始ログ
        ProcStartWrtLog()

        ' IsLangSet makes the captions, item table, classification name table and doLoad run only
        ' on the first display; later displays reuse them.
        If MyBase.IsLangSet = False Then
            'フォーム表示名の設定
            SetFormName()

            'メニュー表示名の設定
            SetToolStripMenu()

            '項目の言語情報を設定する
            Dim objLang As New LanguageData(ScreenParameter.DbAcc)
            MyBase.KoumokuTable = objLang.GetKoumokuData(ScreenParameter.LangCode, MyBase.GmnCode)

            ' Must be loaded before reflectionGmnData calls GetKbnName, which is why language
            ' setup comes first in reflectionGmn.
            _dtGhsKbnName = objLang.GetGhsKbnName(ScreenParameter.LangCode)

            doLoad()
            MyBase.IsLangSet = True

        End If

        '終了ログ
        ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' データの設定
    ''' </summary>
    ''' <remarks>物質情報と分類根拠を取得して表示する</remarks>
    Private Sub reflectionGmnData()
        ProcStartWrtLog()

        ' Looks up the basis record by source code and class code; when none matches, the text box
        ' is cleared instead of showing stale text.
        Dim konkyoInfo As BstKnkyoInfo = GetKnkyoInfo(ScreenParameter.GmnInfo.gmnBstKnkyoInfo.ToList(), _
                                            ScreenParameter.gmnSyutenCd, _
                                            ScreenParameter.GhsClassCd)
        txtbstNo.Text = ScreenParameter.GmnInfo.gmnBstInfo.bstNo
        txtCasNo.Text = ScreenParameter.GmnInfo.gmnBstInfo.casNo
        txtChemicalName.Text = ScreenParameter.GmnInfo.gmnBstInfo.bstName

        ' Shows the display name for the current class code, or an empty string when the code is
        ' not in the name table.
        txtBunruiKoumoku.Text = GetKbnName(ScreenParameter.GhsClassCd)

        If IsNothing(konkyoInfo) = False Then
            txtkonkyo.Text = konkyoInfo.konkyoNaiyo
        Else
            txtkonkyo.Text = String.Empty
        End If

        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コントロールのアクティブ処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        '処理開始ログ
        ProcStartWrtLog()

        ' The same read-only conditions as in reflectionGmnMode; when the text is locked, focus
        ' goes to the cancel button, which is then the only way back.
        If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or _
           ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Or _
           ScreenParameter.SystemFlag = True Or _
           ScreenParameter.SyutenGhsExistsFlag = True Then

            Me.ActiveControl = btnCancel

        Else
            Me.ActiveControl = txtkonkyo
            ' Places the caret at the start with nothing selected, so typing does not replace
            ' existing text.
            Me.txtkonkyo.SelectionStart = 0
            Me.txtkonkyo.SelectionLength = 0
        End If
        '終了ログ
        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 区分名称の取得
    ''' </summary>
    ''' <param name="classCd">分類コード</param>
    ''' <returns>区分名称</returns>
    ''' <remarks></remarks>
    Private Function GetKbnName(ByVal classCd As String) As String
        Dim strKbnName As String = String.Empty
        ' Filters the DataTable rows by the CODE column; it assumes _dtGhsKbnName has been loaded.
        Dim selectResult = _
            From order In _dtGhsKbnName _
            Where order.Field(Of String)("CODE") = classCd _
            Select order

        ' No match returns an empty string; if several rows share the code, the first row's NAME
        ' is used.
        If selectResult.LongCount = 0 Then
            strKbnName = String.Empty
        Else
            strKbnName = selectResult.First()("NAME")
        End If

        Return strKbnName

    End Function

    ''' <summary>
    ''' 各コントロールの設定を行う（フォーム名）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        '処理開始ログ
        ProcStartWrtLog()

        Try
            Dim LangData As New LanguageData(ScreenParameter.DbAcc)
            Dim controlManager As GmnControlManager = New Controller.GmnControlManager()
            Dim formNameMstData As GmnNameMst = _
                LangData.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, MyBase.Name, FORM)
            controlManager.SetFormText(formNameMstData, Me)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
        '終了ログ
        ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' ToolStripMenuのテキストを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        '処理開始ログ
        ProcStartWrtLog()

        Try

            Dim LangData As New LanguageData(ScreenParameter.DbAcc)
            Dim controlManager As GmnControlManager = New Controller.GmnControlManager()

            Dim mnuData As GmnNameMst = _
                LangData.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, tsmiHelp.Name, HELP)
            controlManager.SetToolStripMenuItemText(mnuData, tsmiHelp)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
        '終了ログ
        ProcEndWrtLog()
    End Sub


    ''' <summary>
    ''' モードの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()
        '処理開始ログ
        ProcStartWrtLog()

        Dim LangData As New LanguageData(ScreenParameter.DbAcc)

        ' IME is switched on for Japanese display (code "1") so Japanese can be typed into the
        ' basis text, and off for other languages.
        If ScreenParameter.LangCode = "1" Then
            'IMEモード　Onをセット
            txtkonkyo.ImeMode = ImeMode.On
        Else
            'IMEモード　Offをセット
            txtkonkyo.ImeMode = ImeMode.Off
        End If

        ' Preview modes, SystemFlag or SyutenGhsExistsFlag make the text read-only and hide the
        ' close button, so no save path is offered.
        If ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.previewMode Or _
            ScreenParameter.GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode Or _
            ScreenParameter.SystemFlag = True Or _
            ScreenParameter.SyutenGhsExistsFlag = True Then
            txtkonkyo.ReadOnly = True
            btnClose.Visible = False
        Else
            txtkonkyo.ReadOnly = False
            btnClose.Visible = True
        End If

        ' Picks the cancel caption: insertMode with SystemFlag True uses key "1" like the preview
        ' modes, while insertMode with both flags False uses key "0". Modes not listed keep the
        ' current caption.
        Select Case ScreenParameter.GmnMode
            Case ScreenParameter.GMN_MODE.insertMode, ScreenParameter.GMN_MODE.updateMode, _
                 ScreenParameter.GMN_MODE.addSyutenMode, ScreenParameter.GMN_MODE.multipleInsertMode
                Dim gmnData As GmnNameMst
                If ScreenParameter.SystemFlag = True Or _
                   ScreenParameter.SyutenGhsExistsFlag = True Then

                    gmnData = LangData.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, btnCancel.Name, PRE_MODE_BTN_CANCEL)
                Else
                    gmnData = LangData.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, btnCancel.Name, DEF_BTN_CANCEL)
                End If
                ' When no caption row is found, the button keeps its designer text.
                If IsNothing(gmnData) = False Then
                    btnCancel.Text = gmnData.KmkName
                End If
            Case ScreenParameter.GMN_MODE.previewMode, ScreenParameter.GMN_MODE.multiplePreviewMode
                Dim gmnData As GmnNameMst = _
                    LangData.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, btnCancel.Name, PRE_MODE_BTN_CANCEL)
                If IsNothing(gmnData) = False Then
                    btnCancel.Text = gmnData.KmkName
                End If
        End Select

        '終了ログ
        ProcEndWrtLog()
    End Sub


    ''' <summary>
    ''' データの設定(画面項目退避)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()
        ProcStartWrtLog()
        Try
            ' Overwrites konkyoNaiyo of the matching record with the edited text; when no record
            ' matches the source and class codes, the edit is dropped.
            Dim konkyoInfo As BstKnkyoInfo = GetKnkyoInfo(ScreenParameter.GmnInfo.gmnBstKnkyoInfo.ToList(), _
                                                          ScreenParameter.gmnSyutenCd, _
                                                          ScreenParameter.GhsClassCd)
            If IsNothing(konkyoInfo) = False Then
                konkyoInfo.konkyoNaiyo = txtkonkyo.Text
            End If

            ProcEndWrtLog()

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' 分類根拠情報の取得
    ''' </summary>
    ''' <param name="knkyoList">分類根拠一覧</param>
    ''' <param name="syutenCd">出典コード</param>
    ''' <param name="classCd">分類コード</param>
    ''' <returns>分類根拠情報</returns>
    ''' <remarks></remarks>
    Private Function GetKnkyoInfo(ByVal knkyoList As List(Of BstKnkyoInfo), ByVal syutenCd As String, _
                                  ByVal classCd As String) As BstKnkyoInfo
        ' A record is selected only when both the source code and the class code match.
        Dim selectKnkyo = From knkyo In knkyoList _
                            Where knkyo.syutenCd = syutenCd _
                            And knkyo.classCd = classCd _
                            Select knkyo

        Dim retKnkyo As BstKnkyoInfo

        ' No match returns Nothing; if several records match, the first one in list order is
        ' returned.
        If selectKnkyo.LongCount = 0 Then
            retKnkyo = Nothing
        Else
            retKnkyo = selectKnkyo.First
        End If

        Return retKnkyo
    End Function
End Class
