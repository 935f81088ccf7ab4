''' <summary>
''' メッセージダイアログ
''' Message boxes of the screens, all with the same title (Caption).
''' </summary>
''' <remarks>A Module, so that "Imports Controller" alone makes ShowWarning etc. callable unqualified.</remarks>
Public Module MessageDialogControl

#Region "メンバ"
    ''' <summary>ダイアログのタイトル</summary>
    Private _caption As String = String.Empty
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' ダイアログのタイトル
    ''' </summary>
    Public Property Caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property
#End Region

#Region "表示"
    ''' <summary>
    ''' エラーメッセージを表示する（OK、エラーアイコン）
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    Public Sub ShowExc(ByVal message As String)
        Common.LogOutPut.ProcStartWrtLog()
        MessageBox.Show(message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 警告メッセージを表示する（OK、警告アイコン）
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    Public Sub ShowWarning(ByVal message As String)
        Common.LogOutPut.ProcStartWrtLog()
        MessageBox.Show(message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 情報メッセージを表示する（OK、情報アイコン）
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    Public Sub ShowOkInformation(ByVal message As String)
        Common.LogOutPut.ProcStartWrtLog()
        MessageBox.Show(message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 確認メッセージを表示する（はい・いいえ）
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    ''' <returns>DialogResult.Yes / DialogResult.No</returns>
    Public Function ShowYesNoInformation(ByVal message As String) As DialogResult
        Common.LogOutPut.ProcStartWrtLog()
        Dim result As DialogResult = MessageBox.Show(message, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        Common.LogOutPut.ProcEndWrtLog()
        Return result
    End Function

    ''' <summary>
    ''' 確認メッセージを表示する（はい・いいえ・キャンセル）
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    ''' <returns>DialogResult.Yes / DialogResult.No / DialogResult.Cancel</returns>
    Public Function ShowYesNoCancelInformation(ByVal message As String) As DialogResult
        Common.LogOutPut.ProcStartWrtLog()
        Dim result As DialogResult = MessageBox.Show(message, Caption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
        Common.LogOutPut.ProcEndWrtLog()
        Return result
    End Function
#End Region

End Module
