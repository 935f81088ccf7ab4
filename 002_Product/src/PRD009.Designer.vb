<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD009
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
        Me.mspHelp = New System.Windows.Forms.MenuStrip
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.btnTsvFile = New System.Windows.Forms.Button
        Me.txtTsvFile = New System.Windows.Forms.TextBox
        Me.lblTsvFile = New System.Windows.Forms.Label
        Me.btnMenu = New System.Windows.Forms.Button
        Me.btnImportList = New System.Windows.Forms.Button
        Me.lblProductImport = New System.Windows.Forms.Label
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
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
        'btnTsvFile
        '
        Me.btnTsvFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnTsvFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTsvFile.Location = New System.Drawing.Point(445, 77)
        Me.btnTsvFile.Name = "btnTsvFile"
        Me.btnTsvFile.Size = New System.Drawing.Size(80, 27)
        Me.btnTsvFile.TabIndex = 2
        Me.btnTsvFile.Text = "Reference"
        Me.btnTsvFile.UseVisualStyleBackColor = False
        '
        'txtTsvFile
        '
        Me.txtTsvFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTsvFile.Location = New System.Drawing.Point(200, 80)
        Me.txtTsvFile.MaxLength = 259
        Me.txtTsvFile.Name = "txtTsvFile"
        Me.txtTsvFile.Size = New System.Drawing.Size(240, 21)
        Me.txtTsvFile.TabIndex = 1
        '
        'lblTsvFile
        '
        Me.lblTsvFile.AutoSize = True
        Me.lblTsvFile.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTsvFile.Location = New System.Drawing.Point(10, 83)
        Me.lblTsvFile.Name = "lblTsvFile"
        Me.lblTsvFile.Size = New System.Drawing.Size(181, 14)
        Me.lblTsvFile.TabIndex = 0
        Me.lblTsvFile.Text = "Product information file (TSV)"
        '
        'btnMenu
        '
        Me.btnMenu.BackColor = System.Drawing.SystemColors.Control
        Me.btnMenu.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu.Location = New System.Drawing.Point(10, 130)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(210, 42)
        Me.btnMenu.TabIndex = 3
        Me.btnMenu.Text = "Products List"
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'btnImportList
        '
        Me.btnImportList.BackColor = System.Drawing.SystemColors.Control
        Me.btnImportList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnImportList.Location = New System.Drawing.Point(315, 130)
        Me.btnImportList.Name = "btnImportList"
        Me.btnImportList.Size = New System.Drawing.Size(210, 42)
        Me.btnImportList.TabIndex = 4
        Me.btnImportList.Text = "Products import list"
        Me.btnImportList.UseVisualStyleBackColor = False
        '
        'lblProductImport
        '
        Me.lblProductImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductImport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductImport.Location = New System.Drawing.Point(150, 40)
        Me.lblProductImport.Name = "lblProductImport"
        Me.lblProductImport.Size = New System.Drawing.Size(250, 24)
        Me.lblProductImport.TabIndex = 0
        Me.lblProductImport.Text = "Product import"
        Me.lblProductImport.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PRD009
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(534, 182)
        Me.Controls.Add(Me.lblProductImport)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.btnImportList)
        Me.Controls.Add(Me.btnTsvFile)
        Me.Controls.Add(Me.txtTsvFile)
        Me.Controls.Add(Me.lblTsvFile)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "PRD009"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTsvFile As System.Windows.Forms.Button
    Friend WithEvents txtTsvFile As System.Windows.Forms.TextBox
    Friend WithEvents lblTsvFile As System.Windows.Forms.Label
    Friend WithEvents btnMenu As System.Windows.Forms.Button
    Friend WithEvents btnImportList As System.Windows.Forms.Button
    Friend WithEvents lblProductImport As System.Windows.Forms.Label
End Class
