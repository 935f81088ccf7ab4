''' <summary>
''' 画面基底フォーム
''' The base Form of every screen: screen code, item names, the event guard and the exit flags.
''' </summary>
''' <remarks>
''' The event guard and the two close flags are shared by all screens of the program: while one
''' handler runs, every screen sees HoaldEvent = True, so events raised by the work itself (combo
''' changes, closes of other screens) are skipped.
''' </remarks>
Public Class Task
    Inherits Form

#Region "定数"
    ''' <summary>
    ''' 画面項目名称の区分コード（通常のテキスト）
    ''' KBN_CD of the plain text of a control in GMN_NAME_MST.
    ''' </summary>
    Private Const KBN_CD_TEXT As String = "0"
#End Region

#Region "メンバ"
    ''' <summary>画面コード</summary>
    Private _gmnCode As String = String.Empty
    ''' <summary>画面項目名称（GMN_NAME_MST の行）</summary>
    Private _koumokuTable As DataTable = Nothing
    ''' <summary>言語設定済みフラグ</summary>
    Private _isLangSet As Boolean = False

    ''' <summary>イベント処理中フラグ（全画面共通）</summary>
    Private Shared _isEvent As Boolean = False
    ''' <summary>自動クローズフラグ（全画面共通）</summary>
    Private Shared _autoFormClose As Boolean = False
    ''' <summary>アプリケーション終了フラグ（全画面共通）</summary>
    Private Shared _isApplicationExit As Boolean = False
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' 画面コード（例: "CCA001"）
    ''' The key of this screen's rows in GMN_NAME_MST. Each screen sets it in New.
    ''' </summary>
    Public Property GmnCode() As String
        Get
            Return _gmnCode
        End Get
        Set(ByVal value As String)
            _gmnCode = value
        End Set
    End Property

    ''' <summary>
    ''' 画面項目名称（LanguageData.GetKoumokuData / GetGmnName の結果）
    ''' The GMN_NAME_MST rows of this screen and language; doLoad reads them.
    ''' </summary>
    Public Property KoumokuTable() As DataTable
        Get
            Return _koumokuTable
        End Get
        Set(ByVal value As DataTable)
            _koumokuTable = value
        End Set
    End Property

    ''' <summary>
    ''' 言語設定済みフラグ
    ''' True once the screen has set its texts; the screens set it themselves.
    ''' </summary>
    Public Property IsLangSet() As Boolean
        Get
            Return _isLangSet
        End Get
        Set(ByVal value As Boolean)
            _isLangSet = value
        End Set
    End Property

    ''' <summary>
    ''' 自動クローズフラグ
    ''' True while screens are closed by the program (screen change), so FormClosing lets the
    ''' close through without asking. Shared by all screens.
    ''' </summary>
    Public Property AutoFormClose() As Boolean
        Get
            Return _autoFormClose
        End Get
        Set(ByVal value As Boolean)
            _autoFormClose = value
        End Set
    End Property

    ''' <summary>
    ''' アプリケーション終了フラグ
    ''' True once the program is ending (ApplicationExit), so FormClosing neither cancels nor
    ''' asks. Shared by all screens.
    ''' </summary>
    Public Property IsApplicationExit() As Boolean
        Get
            Return _isApplicationExit
        End Get
        Set(ByVal value As Boolean)
            _isApplicationExit = value
        End Set
    End Property
#End Region

#Region "イベント制御"
    ''' <summary>
    ''' イベント処理中か判定する
    ''' </summary>
    ''' <returns>True: 他のイベント処理中（このイベントは処理しない）</returns>
    Public Function HoaldEvent() As Boolean
        Return _isEvent
    End Function

    ''' <summary>
    ''' イベント処理開始（二重実行・画面クローズの抑止）
    ''' Sets the guard and shows the wait cursor.
    ''' </summary>
    Public Sub SetEventStart()
        _isEvent = True
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' イベント処理終了（Idle時に抑止を解除）
    ''' The guard is released at the next Application.Idle, after the clicks queued during the
    ''' work have been discarded.
    ''' </summary>
    Public Sub SetEventEnd()
        AddHandler Application.Idle, AddressOf EventEndIdle
    End Sub

    ''' <summary>
    ''' イベント処理終了（即時に抑止を解除）
    ''' Releases the guard at once and restores the cursor.
    ''' </summary>
    Public Sub SetEventEndNoneIdle()
        _isEvent = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Idle時のイベント処理終了
    ''' </summary>
    Private Shared Sub EventEndIdle(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler Application.Idle, AddressOf EventEndIdle
        _isEvent = False
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "画面処理"
    ''' <summary>
    ''' 画面項目名称の反映
    ''' Sets the Text of every control (and nested control) whose Name is a CTL_ID of
    ''' KoumokuTable with KBN_CD "0" to its KMK_NAME.
    ''' </summary>
    Protected Sub doLoad()
        Common.LogOutPut.ProcStartWrtLog()

        Try
            If Not IsNothing(KoumokuTable) Then
                Dim names As New Dictionary(Of String, String)
                For Each row As DataRow In KoumokuTable.Rows
                    If Convert.ToString(row("KBN_CD")) = KBN_CD_TEXT AndAlso Not names.ContainsKey(Convert.ToString(row("CTL_ID"))) Then
                        names.Add(Convert.ToString(row("CTL_ID")), Convert.ToString(row("KMK_NAME")))
                    End If
                Next

                SetControlText(Me.Controls, names)
            End If
        Catch ex As Exception
            Throw
        End Try

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コントロールに項目名称をセットする（子コントロールも含む）
    ''' </summary>
    ''' <param name="ctls">コントロール</param>
    ''' <param name="names">コントロール名と名称</param>
    Private Sub SetControlText(ByVal ctls As Control.ControlCollection, ByVal names As Dictionary(Of String, String))
        For Each ctl As Control In ctls
            If names.ContainsKey(ctl.Name) Then
                ctl.Text = names(ctl.Name)
            End If
            If ctl.HasChildren Then
                SetControlText(ctl.Controls, names)
            End If
        Next
    End Sub

    ''' <summary>
    ''' アプリケーション終了
    ''' Sets IsApplicationExit and ends the program: every open screen is closed.
    ''' </summary>
    Public Sub ApplicationExit()
        Common.LogOutPut.ProcStartWrtLog()

        IsApplicationExit = True
        Application.Exit()

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 入力チェック（各画面で実装）
    ''' </summary>
    ''' <returns>True: 処理を続行できる</returns>
    Protected Overridable Function IsTrans() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' 入力チェック（各画面で実装）
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <returns>True: 処理を続行できる</returns>
    Protected Overridable Function IsTrans(ByVal sender As Object, ByVal e As EventArgs) As Boolean
        Return True
    End Function
#End Region

End Class
