''' <summary>
''' 処理中ダイアログ
''' A small window without buttons shown while a long job runs on the UI thread.
''' </summary>
Public Class ProgressDialogControl

#Region "メンバ"
    ''' <summary>ダイアログ</summary>
    Private _dialog As Form = Nothing
#End Region

#Region "表示"
    ''' <summary>
    ''' ダイアログを表示する（モードレス）
    ''' </summary>
    ''' <param name="message">メッセージ（1行目）</param>
    ''' <param name="subMessage">メッセージ（2行目）</param>
    ''' <remarks>The title is MessageDialogControl.Caption. Both texts are shown, one per line.</remarks>
    Public Sub Show(ByVal message As String, ByVal subMessage As String)
        Common.LogOutPut.ProcStartWrtLog()

        Dim lbl As New Label
        lbl.Dock = DockStyle.Fill
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Text = message & vbCrLf & subMessage

        _dialog = New Form
        _dialog.Text = MessageDialogControl.Caption
        _dialog.FormBorderStyle = FormBorderStyle.FixedDialog
        _dialog.ControlBox = False
        _dialog.ShowInTaskbar = False
        _dialog.StartPosition = FormStartPosition.CenterScreen
        _dialog.TopMost = True
        _dialog.ClientSize = New Size(360, 90)
        _dialog.Controls.Add(lbl)

        _dialog.Show()
        _dialog.Refresh()

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' ダイアログを閉じる
    ''' </summary>
    Public Sub Close()
        Common.LogOutPut.ProcStartWrtLog()

        If Not IsNothing(_dialog) Then
            _dialog.Close()
            _dialog.Dispose()
            _dialog = Nothing
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

End Class
