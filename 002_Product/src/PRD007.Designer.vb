<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD007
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxProductTargetOrgan = New System.Windows.Forms.GroupBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.dgvProductTargetOrgan = New System.Windows.Forms.DataGridView()
        Me.delete = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.kubun = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.zouki = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.bakurokeiro = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.txtProductNum = New System.Windows.Forms.TextBox()
        Me.lblProductNum = New System.Windows.Forms.Label()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblProductTargetOrgan = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbxProductTargetOrgan.SuspendLayout()
        CType(Me.dgvProductTargetOrgan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxProductTargetOrgan
        '
        Me.gbxProductTargetOrgan.Controls.Add(Me.btnAdd)
        Me.gbxProductTargetOrgan.Controls.Add(Me.dgvProductTargetOrgan)
        Me.gbxProductTargetOrgan.Controls.Add(Me.txtProductName)
        Me.gbxProductTargetOrgan.Controls.Add(Me.lblProductName)
        Me.gbxProductTargetOrgan.Controls.Add(Me.txtProductNum)
        Me.gbxProductTargetOrgan.Controls.Add(Me.lblProductNum)
        Me.gbxProductTargetOrgan.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxProductTargetOrgan.Location = New System.Drawing.Point(10, 70)
        Me.gbxProductTargetOrgan.Name = "gbxProductTargetOrgan"
        Me.gbxProductTargetOrgan.Size = New System.Drawing.Size(760, 270)
        Me.gbxProductTargetOrgan.TabIndex = 1
        Me.gbxProductTargetOrgan.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Location = New System.Drawing.Point(665, 85)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 27)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Adding"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'dgvProductTargetOrgan
        '
        Me.dgvProductTargetOrgan.AllowUserToResizeRows = False
        Me.dgvProductTargetOrgan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductTargetOrgan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.delete, Me.kubun, Me.zouki, Me.bakurokeiro})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProductTargetOrgan.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProductTargetOrgan.Location = New System.Drawing.Point(15, 120)
        Me.dgvProductTargetOrgan.MultiSelect = False
        Me.dgvProductTargetOrgan.Name = "dgvProductTargetOrgan"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProductTargetOrgan.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvProductTargetOrgan.RowHeadersVisible = False
        Me.dgvProductTargetOrgan.Size = New System.Drawing.Size(730, 129)
        Me.dgvProductTargetOrgan.TabIndex = 4
        '
        'delete
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.NullValue = "Delete"
        Me.delete.DefaultCellStyle = DataGridViewCellStyle3
        Me.delete.HeaderText = ""
        Me.delete.Name = "delete"
        Me.delete.Width = 60
        '
        'kubun
        '
        Me.kubun.HeaderText = "Classification"
        Me.kubun.Name = "kubun"
        '
        'zouki
        '
        Me.zouki.HeaderText = "Organ"
        Me.zouki.Name = "zouki"
        Me.zouki.Width = 150
        '
        'bakurokeiro
        '
        Me.bakurokeiro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.bakurokeiro.HeaderText = "Route of exposure"
        Me.bakurokeiro.Name = "bakurokeiro"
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
        Me.lblProductName.Size = New System.Drawing.Size(89, 14)
        Me.lblProductName.TabIndex = 1
        Me.lblProductName.Text = "Product name"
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
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(784, 24)
        Me.mspHelp.TabIndex = 13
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
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(325, 350)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(220, 42)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "accrue"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblProductTargetOrgan
        '
        Me.lblProductTargetOrgan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductTargetOrgan.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductTargetOrgan.Location = New System.Drawing.Point(15, 40)
        Me.lblProductTargetOrgan.Name = "lblProductTargetOrgan"
        Me.lblProductTargetOrgan.Size = New System.Drawing.Size(750, 24)
        Me.lblProductTargetOrgan.TabIndex = 25
        Me.lblProductTargetOrgan.Text = "Product information specific target organ toxicity (Repeated exposure)"
        Me.lblProductTargetOrgan.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(550, 350)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(220, 42)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'PRD007
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 402)
        Me.Controls.Add(Me.lblProductTargetOrgan)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.mspHelp)
        Me.Controls.Add(Me.gbxProductTargetOrgan)
        Me.MaximizeBox = False
        Me.Name = "PRD007"
        Me.Text = "GHS mixture classification tool"
        Me.gbxProductTargetOrgan.ResumeLayout(False)
        Me.gbxProductTargetOrgan.PerformLayout()
        CType(Me.dgvProductTargetOrgan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxProductTargetOrgan As System.Windows.Forms.GroupBox
    Friend WithEvents dgvProductTargetOrgan As System.Windows.Forms.DataGridView
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents txtProductNum As System.Windows.Forms.TextBox
    Friend WithEvents lblProductNum As System.Windows.Forms.Label
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblProductTargetOrgan As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents delete As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents kubun As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents zouki As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents bakurokeiro As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
