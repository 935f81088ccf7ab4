' Shows the classification-basis text for one entry of the screen's GHS basis list, chosen by the
' BnriCountryCd and GhsClassCd properties, next to the product number, product name and class
' name. The entry lets that text be edited or only viewed, depending on the screen mode. PRD005
' sets the two properties and then calls reflectionGmn, which loads language data, fills the
' fields, applies the mode and sets focus, in that order. Close writes the text back to the entry
' and returns to PRD005. Cancel and the window's close box return to PRD005 without writing
' anything. PhraseBindData is a separate plain holder of a code and name pair.
Option Compare Text

Imports System.Data
Imports Common
Imports Controller
Imports InfoInterface
Imports InfoInterface.GmnSihnGhsInfo
Imports Product.ProductModule

Public Class PRD008
    Inherits Controller.Task

    ''' <summary>
    ''' FORM, HELP and DEF_BTN_CANCEL share "0" but are used as keys for different controls in
    ''' GetKbnData, so each lookup is told apart by control name as well as by this value.
    ''' </summary>
    Private Const FORM As String = "0"
    Private Const HELP As String = "0"
    Private Const DEF_BTN_CANCEL As String = "0"
    ''' <summary>
    ''' Used both as the cancel-button key in view-only modes and as the LangCode value that the
    ''' branches below treat as Japanese.
    ''' </summary>
    Private Const PRE_MODE_BTN_CANCEL As String = "1"

    Private _bnriCountryCd As String
    Private _ghsClassCd As String
    ''' <summary>
    ''' Code-to-name table of GHS classes for the current language. It is filled once in
    ''' reflectionGmnLanguage and must be loaded before GetKbnName runs.
    ''' </summary>
    Private _dtGhsKbnName As DataTable

    '*********************************
    '* コンストラクタ
    '*********************************
    Public Sub New()

        LogOutPut.ProcStartWrtLog()

        InitializeComponent()

        Me.GmnCode = "PRD008"

        LogOutPut.ProcEndWrtLog()

    End Sub

#Region " 表示ロジック "

    '*********************************
    '* 言語反映
    '*********************************
    Private Sub reflectionGmnLanguage()

        LogOutPut.ProcStartWrtLog()

        ' IsLangSet makes the labels, the form title and the class-name table load only on the
        ' first reflectionGmn call. Later returns to this screen reuse them.
        If (Not Me.IsLangSet) Then

            Me.SetFormName()
            Me.SetToolStripMenu()

            Dim cls As LanguageData
            cls = New LanguageData(ScreenParameter.DbAcc)

            Me.KoumokuTable = cls.GetGmnName(ScreenParameter.LangCode, Me.GmnCode)

            ' Loaded here so that reflectionGmnData, which runs right after in reflectionGmn, can
            ' look up class names.
            _dtGhsKbnName = cls.GetGhsKbnName(ScreenParameter.LangCode)

            Me.doLoad()

            Me.IsLangSet = True

        End If

        LogOutPut.ProcEndWrtLog()

    End Sub

    '*********************************
    '* データ反映
    '*********************************
    Private Sub reflectionGmnData()

        LogOutPut.ProcStartWrtLog()

        '国ごとの混合物分類ツールの分類区分・분류근거
        Dim knkyoInf As SihnKnkyoInfo = ProductModule.GetKnkyoInfo(ScreenParameter.GmnInfo.gmnSihnGhsInfo.knkyoInf.ToList, _
                                                                   Me.BnriCountryCd, _
                                                                   Me.GhsClassCd)

        '製品番号・상품번호
        Me.txtProductNum.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodNo
        '品名(製品名)・품명(상품명)
        Me.txtProductName.Text = ScreenParameter.GmnInfo.gmnSihnInfo.prodName

        ' Because of Option Compare Text, a code that differs only in letter case still finds its
        ' name.
        Me.txtCategories.Text = Me.GetKbnName(Me.GhsClassCd)

        '分類根拠・분류근거
        If IsNothing(knkyoInf) = False Then
            Me.txtProductClassificationBasis.Text = knkyoInf.konkyoNaiyo
        Else
            Me.txtProductClassificationBasis.Text = String.Empty
        End If

        LogOutPut.ProcEndWrtLog()

    End Sub

    '*********************************
    '* 画面モードごとの表示制御
    '*********************************
    Private Sub reflectionGmnMode()

        LogOutPut.ProcStartWrtLog()

        Dim cls As Common.LanguageData
        cls = New Common.LanguageData(ScreenParameter.DbAcc)

        '言語設定
        If (ScreenParameter.LangCode = PRE_MODE_BTN_CANCEL) Then
            '日本語
            Me.txtProductClassificationBasis.ImeMode = Windows.Forms.ImeMode.[On]
        Else
            '英語
            Me.txtProductClassificationBasis.ImeMode = Windows.Forms.ImeMode.[Off]
        End If

        Dim knkyoGmn As GmnNameMst
        ' Register, update and copy modes make the basis editable and show Close. The two
        ' confirmation modes make it read-only and hide Close. Any other mode leaves both controls
        ' unchanged.
        Select Case ScreenParameter.GmnMode
            Case Controller.ScreenParameter.GMN_MODE.TOUROKU, Controller.ScreenParameter.GMN_MODE.KOUSIN, Controller.ScreenParameter.GMN_MODE.FUKUSEI
                Me.txtProductClassificationBasis.ReadOnly = False
                Me.btnClose.Visible = True

            Case Controller.ScreenParameter.GMN_MODE.KAKUNIN, Controller.ScreenParameter.GMN_MODE.DAIRI_KAKUNIN
                Me.txtProductClassificationBasis.ReadOnly = True
                Me.btnClose.Visible = False
        End Select

        'ボタンカスタマイズ
        Select Case ScreenParameter.GmnMode
            ' The cancel caption is read with key "0" in editable modes and "1" in view-only
            ' modes. If no row is found, the existing caption stays.
            Case Controller.ScreenParameter.GMN_MODE.TOUROKU, Controller.ScreenParameter.GMN_MODE.KOUSIN, Controller.ScreenParameter.GMN_MODE.FUKUSEI
                'キャンセル
                knkyoGmn = cls.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.btnCancel.Name, DEF_BTN_CANCEL)
                If Not IsNothing(knkyoGmn) Then
                    Me.btnCancel.Text = knkyoGmn.KmkName
                End If
            Case Controller.ScreenParameter.GMN_MODE.KAKUNIN, Controller.ScreenParameter.GMN_MODE.DAIRI_KAKUNIN

                'キャンセル
                knkyoGmn = cls.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.btnCancel.Name, PRE_MODE_BTN_CANCEL)
                If Not IsNothing(knkyoGmn) Then
                    Me.btnCancel.Text = knkyoGmn.KmkName
                End If
        End Select

        LogOutPut.ProcEndWrtLog()

    End Sub

    '*********************************
    '* アクティブコントロール
    '*********************************
    Private Sub SetActiveControl()

        LogOutPut.ProcStartWrtLog()

        ' Editable modes put focus in the basis box with no text selected, so typing does not
        ' overwrite the old text. View-only modes focus Cancel instead.
        Select Case ScreenParameter.GmnMode
            Case Controller.ScreenParameter.GMN_MODE.TOUROKU, Controller.ScreenParameter.GMN_MODE.KOUSIN, Controller.ScreenParameter.GMN_MODE.FUKUSEI
                Me.ActiveControl = Me.txtProductClassificationBasis

                '入力欄の全選択状態を解除
                Me.txtProductClassificationBasis.SelectionStart = 0
                Me.txtProductClassificationBasis.SelectionLength = 0

            Case Controller.ScreenParameter.GMN_MODE.KAKUNIN, Controller.ScreenParameter.GMN_MODE.DAIRI_KAKUNIN
                Me.ActiveControl = Me.btnCancel
        End Select

        LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region " 共通処理 "
    '***************************************
    'Inherits処理（フォーム名）
    '***************************************
    Private Sub SetFormName()

        LogOutPut.ProcStartWrtLog()

        ' Exceptions are rethrown unchanged. When one occurs, the end-of-process log line is
        ' skipped.
        Try

            Dim cls As LanguageData
            cls = New LanguageData(ScreenParameter.DbAcc)

            'Inheritsで使用するフォーム名
            Dim m As GmnControlManager
            m = New GmnControlManager

            Dim GmnKbnName As GmnNameMst
            ' Looks up the title row by the form's own Name and key "0", and GmnControlManager
            ' applies it as the form text.
            GmnKbnName = cls.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.Name, FORM)

            m.SetFormText(GmnKbnName, Me)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

    End Sub

    '***************************************
    'Inherites処理(ツールバー)
    '***************************************
    Private Sub SetToolStripMenu()

        LogOutPut.ProcStartWrtLog()

        Try

            Dim cls As LanguageData
            cls = New LanguageData(ScreenParameter.DbAcc)

            Dim tsm As GmnControlManager
            tsm = New GmnControlManager

            Dim GmnKbnName As GmnNameMst
            GmnKbnName = cls.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.tsmiHelp.Name, HELP)

            tsm.SetToolStripMenuItemText(GmnKbnName, Me.tsmiHelp)

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

    End Sub

    '*********************************
    '* データ取得
    '*********************************
    Private Sub PutGmnData()

        LogOutPut.ProcStartWrtLog()

        ' Uses the same lookup as reflectionGmnData, so the text is written to the entry that was
        ' displayed. If no entry matches, the edit is dropped without error.
        Try
            '国ごとの混合物分類ツールの分類区分・분류근거
            Dim knkyoInf As SihnKnkyoInfo = ProductModule.GetKnkyoInfo(ScreenParameter.GmnInfo.gmnSihnGhsInfo.knkyoInf.ToList, _
                                                                       Me.BnriCountryCd, _
                                                                       Me.GhsClassCd)

            '分類根拠・분류근거
            If IsNothing(knkyoInf) = False Then
                knkyoInf.konkyoNaiyo = Me.txtProductClassificationBasis.Text
            End If

            ' Sits inside Try, so it is not logged when the lookup or the assignment throws.
            LogOutPut.ProcEndWrtLog()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the NAME of the first row whose CODE equals classCd, or an empty string when none
    ''' matches. For example, classCd "h2" finds a row coded "H2" because of Option Compare Text.
    ''' LongCount walks every row, and First then runs the query again from the start.
    ''' </summary>
    Private Function GetKbnName(ByVal classCd As String) As String

        Dim name As String = String.Empty

        Dim rows = From order As DataRow In _dtGhsKbnName _
                   Where order.Field(Of String)("CODE") = classCd _
                   Select order
        If rows.LongCount = 0 Then
            name = String.Empty
        Else
            name = rows.First.Item("NAME")
        End If

        Return name

    End Function

#End Region

#Region " 画面イベント "

    '***************************************
    '分類根拠を登録して前画面へ
    '***************************************
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

        ' HoaldEvent blocks a second click while an event is still being handled. SetEventStart
        ' and SetEventEnd bracket the work.
        If (Me.HoaldEvent = False) Then

            ' イベント開始状態をセット
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()

            Try
                ' When IsTrans is False, the click does nothing apart from logging.
                If Me.IsTrans = True Then
                    ' The text is written back before PRD005.reflectionGmn, so the previous screen
                    ' is redrawn with the edited basis.
                    Me.PutGmnData()

                    PRD005.GmnReturn = True
                    PRD005.reflectionGmn()

                    Me.Hide()
                    PRD005.Show()
                End If

            Catch ex As Exception
                Throw

            End Try

            LogOutPut.ProcEndWrtLog()

            ' イベント終了状態をリセット
            Me.SetEventEnd()

        End If

    End Sub

    '***************************************
    '分類根拠は変更せずに前画面へ
    '***************************************
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        If (Me.HoaldEvent = False) Then

            ' イベント開始状態をセット
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()

            Try

                ' Unlike Close, nothing is written back. PRD005 only gets reflectionControl, which
                ' leaves its data as it was.
                PRD005.GmnReturn = True
                PRD005.reflectionControl()

                Me.Hide()
                PRD005.Show()

            Catch ex As Exception
                Throw
            End Try

            LogOutPut.ProcEndWrtLog()

            ' イベント終了状態をリセット
            Me.SetEventEnd()

        End If

    End Sub

    '***************************************
    'ヘルプマニュアル
    '***************************************
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiHelp.Click

        If (Me.HoaldEvent = False) Then

            ' イベント開始状態をセット
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()

            Try

                Dim GidPath As String
                ' Picks the Japanese or English help path using the same LangCode test as the IME
                ' setting, then opens it with the shell via Process.Start.
                If PRE_MODE_BTN_CANCEL = ScreenParameter.LangCode Then
                    '日本語
                    GidPath = IoPathManager.GidPathJp
                Else
                    '英語
                    GidPath = IoPathManager.GidPathEng
                End If

                Process.Start(GidPath)

            Catch ex As Exception
                Throw
            End Try

            LogOutPut.ProcEndWrtLog()

            ' イベント終了状態をリセット
            Me.SetEventEnd()

        End If

    End Sub

    '*********************************************************
    '　フォームクロース（×ボタン押下）
    '*********************************************************
    Private Sub PRD008_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        ' While another event is running, the close is cancelled unless AutoFormClose or
        ' application exit allows it. On application exit, the form closes without returning to
        ' PRD005.
        If (Me.HoaldEvent = True Or Me.IsApplicationExit = True) Then
            If (Me.HoaldEvent = True And Me.AutoFormClose = False And Me.IsApplicationExit = False) Then
                e.Cancel = True
            End If
        Else

            ' イベント開始状態をセット
            Me.SetEventStart()

            LogOutPut.ProcStartWrtLog()

            ' Otherwise closing the window acts like Cancel: PRD005 is shown again with its data
            ' untouched.
            Try

                '分類根拠は変更せずに前画面へ
                PRD005.GmnReturn = True
                PRD005.reflectionControl()

                Me.Hide()
                PRD005.Show()

            Catch ex As Exception
                Throw

            End Try

            LogOutPut.ProcEndWrtLog()

            ' イベント終了状態をリセット
            Me.SetEventEnd()

        End If

    End Sub

#End Region

#Region " 外部公開 "

    '***************************************
    '表示データのセット
    '***************************************
    Friend Sub reflectionGmn()

        LogOutPut.ProcStartWrtLog()

        '言語反映
        Me.reflectionGmnLanguage()
        '画面データ反映処理
        Me.reflectionGmnData()
        '画面制御処理
        Me.reflectionGmnMode()
        '初期フォーカス設定
        Me.SetActiveControl()

        LogOutPut.ProcEndWrtLog()

    End Sub

    '***************************************
    '表示データのセット(画面制御)
    '***************************************
    Friend Sub reflectionControl()

        LogOutPut.ProcStartWrtLog()

        Try
            '初期フォーカス設定
            Me.SetActiveControl()

        Catch ex As Exception
            Throw
        End Try

        LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region " Property "

    ''' <summary>
    ''' This property and GhsClassCd are the two keys used to choose the basis entry in both
    ''' reflectionGmnData and PutGmnData. Changing either between display and Close makes the edit
    ''' land on a different entry.
    ''' </summary>
    Friend Property BnriCountryCd() As String
        Get
            Return _bnriCountryCd
        End Get
        Set(ByVal value As String)
            _bnriCountryCd = value
        End Set
    End Property

    Friend Property GhsClassCd() As String
        Get
            Return _ghsClassCd
        End Get
        Set(ByVal value As String)
            _ghsClassCd = value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Holds one code and name pair. The two properties are plain auto-properties with no checks.
''' </summary>
Public Class PhraseBindData

#Region " Properties "
    Public Property PhraseCd As String
    Public Property PhraseName As String
#End Region

#Region " 定数定義 "

    ''' <summary>
    ''' The constants equal the property names above, so code that names a member by string can
    ''' refer to PhraseCd and PhraseName without literal text.
    ''' </summary>
    Public Class Columns

        Public Const PHRASE_CD As String = "PhraseCd"
        Public Const PHRASE_NAME As String = "PhraseName"

    End Class

#End Region


End Class
