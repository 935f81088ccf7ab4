<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CCA004
    Inherits Controller.Task

    'overriding method of form
    'flog occurs a screen release
    'Form, up to a screen release.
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

    'Necessary for Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Note:  following Procedure is necessary for Windows Form Designer
    'Can be modified with Windows Form Designer.  
    'Do not modify the contents of the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim dgvChemicalZoukiZokusei_DefaultCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxChemicalZoukiZokusei = New System.Windows.Forms.GroupBox()
        Me.txtbstNo = New System.Windows.Forms.TextBox()
        Me.lblbstNo = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.dgvChemicalZoukiZokusei = New System.Windows.Forms.DataGridView()
        Me.delete = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.kubun = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.zouki = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.bakurokeiro = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.txtChemicalName = New System.Windows.Forms.TextBox()
        Me.lblChemicalName = New System.Windows.Forms.Label()
        Me.txtCasno = New System.Windows.Forms.TextBox()
        Me.lblCasno = New System.Windows.Forms.Label()
        Me.lblChemicalZoukiZokusei = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.mspHelp.SuspendLayout()
        Me.gbxChemicalZoukiZokusei.SuspendLayout()
        CType(Me.dgvChemicalZoukiZokusei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(255, 380)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(255, 42)
        Me.btnClose.TabIndex = 5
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
        'gbxChemicalZoukiZokusei
        '
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.txtbstNo)
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.lblbstNo)
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.btnAdd)
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.dgvChemicalZoukiZokusei)
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.txtChemicalName)
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.lblChemicalName)
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.txtCasno)
        Me.gbxChemicalZoukiZokusei.Controls.Add(Me.lblCasno)
        Me.gbxChemicalZoukiZokusei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxChemicalZoukiZokusei.Location = New System.Drawing.Point(10, 70)
        Me.gbxChemicalZoukiZokusei.Name = "gbxChemicalZoukiZokusei"
        Me.gbxChemicalZoukiZokusei.Size = New System.Drawing.Size(760, 300)
        Me.gbxChemicalZoukiZokusei.TabIndex = 0
        Me.gbxChemicalZoukiZokusei.TabStop = False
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
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Location = New System.Drawing.Point(665, 115)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 27)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Adding"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'dgvChemicalZoukiZokusei
        '
        Me.dgvChemicalZoukiZokusei.AllowUserToResizeRows = False
        Me.dgvChemicalZoukiZokusei.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChemicalZoukiZokusei.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.delete, Me.kubun, Me.zouki, Me.bakurokeiro})
        Me.dgvChemicalZoukiZokusei.Location = New System.Drawing.Point(15, 150)
        Me.dgvChemicalZoukiZokusei.MultiSelect = False
        Me.dgvChemicalZoukiZokusei.Name = "dgvChemicalZoukiZokusei"
        Me.dgvChemicalZoukiZokusei.RowHeadersVisible = False
        Me.dgvChemicalZoukiZokusei.Size = New System.Drawing.Size(730, 129)
        Me.dgvChemicalZoukiZokusei.TabIndex = 4
        '
        'delete
        '
        dgvChemicalZoukiZokusei_DefaultCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        dgvChemicalZoukiZokusei_DefaultCellStyle1.NullValue = "Delete"
        Me.delete.DefaultCellStyle = dgvChemicalZoukiZokusei_DefaultCellStyle1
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
        'txtCasno
        '
        Me.txtCasno.Location = New System.Drawing.Point(140, 55)
        Me.txtCasno.Name = "txtCasno"
        Me.txtCasno.ReadOnly = True
        Me.txtCasno.Size = New System.Drawing.Size(110, 21)
        Me.txtCasno.TabIndex = 1
        Me.txtCasno.TabStop = False
        '
        'lblCasno
        '
        Me.lblCasno.AutoSize = True
        Me.lblCasno.Location = New System.Drawing.Point(15, 58)
        Me.lblCasno.Name = "lblCasno"
        Me.lblCasno.Size = New System.Drawing.Size(80, 14)
        Me.lblCasno.TabIndex = 0
        Me.lblCasno.Text = "CAS number"
        '
        'lblChemicalZoukiZokusei
        '
        Me.lblChemicalZoukiZokusei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChemicalZoukiZokusei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalZoukiZokusei.Location = New System.Drawing.Point(15, 40)
        Me.lblChemicalZoukiZokusei.Name = "lblChemicalZoukiZokusei"
        Me.lblChemicalZoukiZokusei.Size = New System.Drawing.Size(750, 24)
        Me.lblChemicalZoukiZokusei.TabIndex = 0
        Me.lblChemicalZoukiZokusei.Text = "Chemical information specific target organ toxicity (Repeated exposure)"
        Me.lblChemicalZoukiZokusei.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(515, 380)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(255, 42)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'CCA004
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 432)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblChemicalZoukiZokusei)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.mspHelp)
        Me.Controls.Add(Me.gbxChemicalZoukiZokusei)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.Name = "CCA004"
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.gbxChemicalZoukiZokusei.ResumeLayout(False)
        Me.gbxChemicalZoukiZokusei.PerformLayout()
        CType(Me.dgvChemicalZoukiZokusei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxChemicalZoukiZokusei As System.Windows.Forms.GroupBox
    Friend WithEvents dgvChemicalZoukiZokusei As System.Windows.Forms.DataGridView
    Friend WithEvents txtChemicalName As System.Windows.Forms.TextBox
    Friend WithEvents lblChemicalName As System.Windows.Forms.Label
    Friend WithEvents txtCasno As System.Windows.Forms.TextBox
    Friend WithEvents lblCasno As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblChemicalZoukiZokusei As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblbstNo As System.Windows.Forms.Label
    Friend WithEvents txtbstNo As System.Windows.Forms.TextBox
    Friend WithEvents delete As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents kubun As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents zouki As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents bakurokeiro As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
