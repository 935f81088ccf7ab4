<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CCA005
    Inherits Controller.Task

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mspHelp = New System.Windows.Forms.MenuStrip
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.btnClose = New System.Windows.Forms.Button
        Me.gbxBunruiKonkyo = New System.Windows.Forms.GroupBox
        Me.txtbstNo = New System.Windows.Forms.TextBox
        Me.lblbstNo = New System.Windows.Forms.Label
        Me.txtkonkyo = New System.Windows.Forms.TextBox
        Me.txtBunruiKoumoku = New System.Windows.Forms.TextBox
        Me.lblBunruiKoumoku = New System.Windows.Forms.Label
        Me.txtChemicalName = New System.Windows.Forms.TextBox
        Me.lblChemicalName = New System.Windows.Forms.Label
        Me.txtCasNo = New System.Windows.Forms.TextBox
        Me.lblCasNo = New System.Windows.Forms.Label
        Me.lblChemicalBunruiKonkyo = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.mspHelp.SuspendLayout()
        Me.gbxBunruiKonkyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(784, 24)
        Me.mspHelp.TabIndex = 0
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(255, 380)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(255, 42)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "accrue"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'gbxBunruiKonkyo
        '
        Me.gbxBunruiKonkyo.Controls.Add(Me.txtbstNo)
        Me.gbxBunruiKonkyo.Controls.Add(Me.lblbstNo)
        Me.gbxBunruiKonkyo.Controls.Add(Me.txtkonkyo)
        Me.gbxBunruiKonkyo.Controls.Add(Me.txtBunruiKoumoku)
        Me.gbxBunruiKonkyo.Controls.Add(Me.lblBunruiKoumoku)
        Me.gbxBunruiKonkyo.Controls.Add(Me.txtChemicalName)
        Me.gbxBunruiKonkyo.Controls.Add(Me.lblChemicalName)
        Me.gbxBunruiKonkyo.Controls.Add(Me.txtCasNo)
        Me.gbxBunruiKonkyo.Controls.Add(Me.lblCasNo)
        Me.gbxBunruiKonkyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxBunruiKonkyo.Location = New System.Drawing.Point(10, 70)
        Me.gbxBunruiKonkyo.Name = "gbxBunruiKonkyo"
        Me.gbxBunruiKonkyo.Size = New System.Drawing.Size(760, 300)
        Me.gbxBunruiKonkyo.TabIndex = 0
        Me.gbxBunruiKonkyo.TabStop = False
        '
        'txtbstNo
        '
        Me.txtbstNo.Location = New System.Drawing.Point(140, 25)
        Me.txtbstNo.MaxLength = 11
        Me.txtbstNo.Name = "txtbstNo"
        Me.txtbstNo.ReadOnly = True
        Me.txtbstNo.Size = New System.Drawing.Size(95, 21)
        Me.txtbstNo.TabIndex = 6
        Me.txtbstNo.TabStop = False
        '
        'lblbstNo
        '
        Me.lblbstNo.AutoSize = True
        Me.lblbstNo.Location = New System.Drawing.Point(15, 28)
        Me.lblbstNo.Name = "lblbstNo"
        Me.lblbstNo.Size = New System.Drawing.Size(115, 14)
        Me.lblbstNo.TabIndex = 5
        Me.lblbstNo.Text = "Substance number"
        '
        'txtkonkyo
        '
        Me.txtkonkyo.Location = New System.Drawing.Point(15, 145)
        Me.txtkonkyo.MaxLength = 4000
        Me.txtkonkyo.Multiline = True
        Me.txtkonkyo.Name = "txtkonkyo"
        Me.txtkonkyo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtkonkyo.Size = New System.Drawing.Size(730, 140)
        Me.txtkonkyo.TabIndex = 4
        '
        'txtBunruiKoumoku
        '
        Me.txtBunruiKoumoku.Location = New System.Drawing.Point(140, 115)
        Me.txtBunruiKoumoku.Name = "txtBunruiKoumoku"
        Me.txtBunruiKoumoku.ReadOnly = True
        Me.txtBunruiKoumoku.Size = New System.Drawing.Size(605, 21)
        Me.txtBunruiKoumoku.TabIndex = 3
        Me.txtBunruiKoumoku.TabStop = False
        '
        'lblBunruiKoumoku
        '
        Me.lblBunruiKoumoku.AutoSize = True
        Me.lblBunruiKoumoku.Location = New System.Drawing.Point(15, 118)
        Me.lblBunruiKoumoku.Name = "lblBunruiKoumoku"
        Me.lblBunruiKoumoku.Size = New System.Drawing.Size(69, 14)
        Me.lblBunruiKoumoku.TabIndex = 0
        Me.lblBunruiKoumoku.Text = "Categories"
        '
        'txtChemicalName
        '
        Me.txtChemicalName.Location = New System.Drawing.Point(140, 85)
        Me.txtChemicalName.Name = "txtChemicalName"
        Me.txtChemicalName.ReadOnly = True
        Me.txtChemicalName.Size = New System.Drawing.Size(605, 21)
        Me.txtChemicalName.TabIndex = 2
        Me.txtChemicalName.TabStop = False
        '
        'lblChemicalName
        '
        Me.lblChemicalName.AutoSize = True
        Me.lblChemicalName.Location = New System.Drawing.Point(15, 88)
        Me.lblChemicalName.Name = "lblChemicalName"
        Me.lblChemicalName.Size = New System.Drawing.Size(95, 14)
        Me.lblChemicalName.TabIndex = 0
        Me.lblChemicalName.Text = "Chemical name"
        '
        'txtCasNo
        '
        Me.txtCasNo.Location = New System.Drawing.Point(140, 55)
        Me.txtCasNo.Name = "txtCasNo"
        Me.txtCasNo.ReadOnly = True
        Me.txtCasNo.Size = New System.Drawing.Size(110, 21)
        Me.txtCasNo.TabIndex = 1
        Me.txtCasNo.TabStop = False
        '
        'lblCasNo
        '
        Me.lblCasNo.AutoSize = True
        Me.lblCasNo.Location = New System.Drawing.Point(15, 58)
        Me.lblCasNo.Name = "lblCasNo"
        Me.lblCasNo.Size = New System.Drawing.Size(80, 14)
        Me.lblCasNo.TabIndex = 0
        Me.lblCasNo.Text = "CAS number"
        '
        'lblChemicalBunruiKonkyo
        '
        Me.lblChemicalBunruiKonkyo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChemicalBunruiKonkyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalBunruiKonkyo.Location = New System.Drawing.Point(150, 40)
        Me.lblChemicalBunruiKonkyo.Name = "lblChemicalBunruiKonkyo"
        Me.lblChemicalBunruiKonkyo.Size = New System.Drawing.Size(500, 24)
        Me.lblChemicalBunruiKonkyo.TabIndex = 0
        Me.lblChemicalBunruiKonkyo.Text = "Chemical information classification basis"
        Me.lblChemicalBunruiKonkyo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(515, 380)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(255, 42)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Chemical information GHS classification"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'CCA005
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 432)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblChemicalBunruiKonkyo)
        Me.Controls.Add(Me.mspHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.gbxBunruiKonkyo)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "CCA005"
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.gbxBunruiKonkyo.ResumeLayout(False)
        Me.gbxBunruiKonkyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents gbxBunruiKonkyo As System.Windows.Forms.GroupBox
    Friend WithEvents txtkonkyo As System.Windows.Forms.TextBox
    Friend WithEvents txtBunruiKoumoku As System.Windows.Forms.TextBox
    Friend WithEvents lblBunruiKoumoku As System.Windows.Forms.Label
    Friend WithEvents txtChemicalName As System.Windows.Forms.TextBox
    Friend WithEvents lblChemicalName As System.Windows.Forms.Label
    Friend WithEvents txtCasNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCasNo As System.Windows.Forms.Label
    Friend WithEvents lblChemicalBunruiKonkyo As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblbstNo As System.Windows.Forms.Label
    Friend WithEvents txtbstNo As System.Windows.Forms.TextBox
End Class
