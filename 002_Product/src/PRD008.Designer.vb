<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD008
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxProductClassificationBasis = New System.Windows.Forms.GroupBox()
        Me.txtProductClassificationBasis = New System.Windows.Forms.TextBox()
        Me.txtCategories = New System.Windows.Forms.TextBox()
        Me.lblCategories = New System.Windows.Forms.Label()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.txtProductNum = New System.Windows.Forms.TextBox()
        Me.lblProductNum = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblProductClassificationBasis = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbxProductClassificationBasis.SuspendLayout()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxProductClassificationBasis
        '
        Me.gbxProductClassificationBasis.Controls.Add(Me.txtProductClassificationBasis)
        Me.gbxProductClassificationBasis.Controls.Add(Me.txtCategories)
        Me.gbxProductClassificationBasis.Controls.Add(Me.lblCategories)
        Me.gbxProductClassificationBasis.Controls.Add(Me.txtProductName)
        Me.gbxProductClassificationBasis.Controls.Add(Me.lblProductName)
        Me.gbxProductClassificationBasis.Controls.Add(Me.txtProductNum)
        Me.gbxProductClassificationBasis.Controls.Add(Me.lblProductNum)
        Me.gbxProductClassificationBasis.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxProductClassificationBasis.Location = New System.Drawing.Point(10, 70)
        Me.gbxProductClassificationBasis.Name = "gbxProductClassificationBasis"
        Me.gbxProductClassificationBasis.Size = New System.Drawing.Size(760, 270)
        Me.gbxProductClassificationBasis.TabIndex = 1
        Me.gbxProductClassificationBasis.TabStop = False
        '
        'txtProductClassificationBasis
        '
        Me.txtProductClassificationBasis.Location = New System.Drawing.Point(15, 115)
        Me.txtProductClassificationBasis.Multiline = True
        Me.txtProductClassificationBasis.Name = "txtProductClassificationBasis"
        Me.txtProductClassificationBasis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProductClassificationBasis.Size = New System.Drawing.Size(730, 140)
        Me.txtProductClassificationBasis.TabIndex = 4
        '
        'txtCategories
        '
        Me.txtCategories.Location = New System.Drawing.Point(140, 85)
        Me.txtCategories.Name = "txtCategories"
        Me.txtCategories.ReadOnly = True
        Me.txtCategories.Size = New System.Drawing.Size(605, 21)
        Me.txtCategories.TabIndex = 3
        Me.txtCategories.TabStop = False
        '
        'lblCategories
        '
        Me.lblCategories.AutoSize = True
        Me.lblCategories.Location = New System.Drawing.Point(15, 88)
        Me.lblCategories.Name = "lblCategories"
        Me.lblCategories.Size = New System.Drawing.Size(69, 14)
        Me.lblCategories.TabIndex = 1
        Me.lblCategories.Text = "Categories"
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(140, 55)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.ReadOnly = True
        Me.txtProductName.Size = New System.Drawing.Size(605, 21)
        Me.txtProductName.TabIndex = 2
        Me.txtProductName.TabStop = False
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(15, 58)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(91, 14)
        Me.lblProductName.TabIndex = 1
        Me.lblProductName.Text = "Product Name"
        '
        'txtProductNum
        '
        Me.txtProductNum.Location = New System.Drawing.Point(140, 25)
        Me.txtProductNum.Name = "txtProductNum"
        Me.txtProductNum.ReadOnly = True
        Me.txtProductNum.Size = New System.Drawing.Size(95, 21)
        Me.txtProductNum.TabIndex = 1
        Me.txtProductNum.TabStop = False
        '
        'lblProductNum
        '
        Me.lblProductNum.AutoSize = True
        Me.lblProductNum.Location = New System.Drawing.Point(15, 28)
        Me.lblProductNum.Name = "lblProductNum"
        Me.lblProductNum.Size = New System.Drawing.Size(101, 14)
        Me.lblProductNum.TabIndex = 0
        Me.lblProductNum.Text = "Product number"
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(325, 350)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(220, 42)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "accrue"
        Me.btnClose.UseVisualStyleBackColor = False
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
        'lblProductClassificationBasis
        '
        Me.lblProductClassificationBasis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductClassificationBasis.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductClassificationBasis.Location = New System.Drawing.Point(150, 40)
        Me.lblProductClassificationBasis.Name = "lblProductClassificationBasis"
        Me.lblProductClassificationBasis.Size = New System.Drawing.Size(500, 24)
        Me.lblProductClassificationBasis.TabIndex = 0
        Me.lblProductClassificationBasis.Text = "Product information classification basis"
        Me.lblProductClassificationBasis.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(550, 350)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(220, 42)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "GHS classification determination"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'PRD008
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 402)
        Me.Controls.Add(Me.lblProductClassificationBasis)
        Me.Controls.Add(Me.mspHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.gbxProductClassificationBasis)
        Me.MaximizeBox = False
        Me.Name = "PRD008"
        Me.Text = "GHS mixture classification tool"
        Me.gbxProductClassificationBasis.ResumeLayout(False)
        Me.gbxProductClassificationBasis.PerformLayout()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxProductClassificationBasis As System.Windows.Forms.GroupBox
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents txtProductNum As System.Windows.Forms.TextBox
    Friend WithEvents lblProductNum As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtCategories As System.Windows.Forms.TextBox
    Friend WithEvents lblCategories As System.Windows.Forms.Label
    Friend WithEvents txtProductClassificationBasis As System.Windows.Forms.TextBox
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblProductClassificationBasis As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
