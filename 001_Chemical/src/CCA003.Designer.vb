Partial Class CCA003
    Inherits Controller.Task

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbxCas As System.Windows.Forms.GroupBox
    Friend WithEvents txtChemicalName As System.Windows.Forms.TextBox
    Friend WithEvents lblChemicalName As System.Windows.Forms.Label
    Friend WithEvents txtCasNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCasNo As System.Windows.Forms.Label
    Friend WithEvents gbxGhsBunrui As System.Windows.Forms.GroupBox
    Friend WithEvents tbcGhsBunrui As System.Windows.Forms.TabControl
    Friend WithEvents Kikensei As System.Windows.Forms.TabPage
    Friend WithEvents kenkou As System.Windows.Forms.TabPage
    Friend WithEvents kankyou As System.Windows.Forms.TabPage
End Class
