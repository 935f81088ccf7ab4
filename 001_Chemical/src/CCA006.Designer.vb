<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CCA006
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
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblChemicalFile = New System.Windows.Forms.Label()
        Me.txtChemicalFile = New System.Windows.Forms.TextBox()
        Me.btnChemicalFile = New System.Windows.Forms.Button()
        Me.btnImportList = New System.Windows.Forms.Button()
        Me.btnChemicalList = New System.Windows.Forms.Button()
        Me.ofdTsv = New System.Windows.Forms.OpenFileDialog()
        Me.lblChemicalImport = New System.Windows.Forms.Label()
        Me.mspHelp.SuspendLayout()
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
        Me.mspHelp.Size = New System.Drawing.Size(534, 24)
        Me.mspHelp.TabIndex = 0
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'lblChemicalFile
        '
        Me.lblChemicalFile.AutoSize = True
        Me.lblChemicalFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalFile.Location = New System.Drawing.Point(10, 83)
        Me.lblChemicalFile.Name = "lblChemicalFile"
        Me.lblChemicalFile.Size = New System.Drawing.Size(187, 14)
        Me.lblChemicalFile.TabIndex = 0
        Me.lblChemicalFile.Text = "Chemical information file (TSV)"
        '
        'txtChemicalFile
        '
        Me.txtChemicalFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtChemicalFile.Location = New System.Drawing.Point(205, 80)
        Me.txtChemicalFile.MaxLength = 259
        Me.txtChemicalFile.Name = "txtChemicalFile"
        Me.txtChemicalFile.Size = New System.Drawing.Size(235, 21)
        Me.txtChemicalFile.TabIndex = 1
        '
        'btnChemicalFile
        '
        Me.btnChemicalFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnChemicalFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChemicalFile.Location = New System.Drawing.Point(445, 77)
        Me.btnChemicalFile.Name = "btnChemicalFile"
        Me.btnChemicalFile.Size = New System.Drawing.Size(80, 27)
        Me.btnChemicalFile.TabIndex = 2
        Me.btnChemicalFile.Text = "Reference"
        Me.btnChemicalFile.UseVisualStyleBackColor = False
        '
        'btnImportList
        '
        Me.btnImportList.BackColor = System.Drawing.SystemColors.Control
        Me.btnImportList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnImportList.Location = New System.Drawing.Point(315, 130)
        Me.btnImportList.Name = "btnImportList"
        Me.btnImportList.Size = New System.Drawing.Size(210, 42)
        Me.btnImportList.TabIndex = 4
        Me.btnImportList.Text = "Information on chemical substances import list"
        Me.btnImportList.UseVisualStyleBackColor = False
        '
        'btnChemicalList
        '
        Me.btnChemicalList.BackColor = System.Drawing.SystemColors.Control
        Me.btnChemicalList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChemicalList.Location = New System.Drawing.Point(10, 130)
        Me.btnChemicalList.Name = "btnChemicalList"
        Me.btnChemicalList.Size = New System.Drawing.Size(210, 42)
        Me.btnChemicalList.TabIndex = 3
        Me.btnChemicalList.Text = "Information of chemical substances list"
        Me.btnChemicalList.UseVisualStyleBackColor = False
        '
        'ofdTsv
        '
        Me.ofdTsv.FileName = "OpenFileDialog1"
        '
        'lblChemicalImport
        '
        Me.lblChemicalImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChemicalImport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalImport.Location = New System.Drawing.Point(15, 40)
        Me.lblChemicalImport.Name = "lblChemicalImport"
        Me.lblChemicalImport.Size = New System.Drawing.Size(500, 24)
        Me.lblChemicalImport.TabIndex = 0
        Me.lblChemicalImport.Text = "Information on chemical substances import"
        Me.lblChemicalImport.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CCA006
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(534, 182)
        Me.Controls.Add(Me.lblChemicalImport)
        Me.Controls.Add(Me.btnChemicalList)
        Me.Controls.Add(Me.btnImportList)
        Me.Controls.Add(Me.btnChemicalFile)
        Me.Controls.Add(Me.txtChemicalFile)
        Me.Controls.Add(Me.lblChemicalFile)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "CCA006"
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblChemicalFile As System.Windows.Forms.Label
    Friend WithEvents txtChemicalFile As System.Windows.Forms.TextBox
    Friend WithEvents btnChemicalFile As System.Windows.Forms.Button
    Friend WithEvents btnImportList As System.Windows.Forms.Button
    Friend WithEvents btnChemicalList As System.Windows.Forms.Button
    Friend WithEvents ofdTsv As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblChemicalImport As System.Windows.Forms.Label
End Class
