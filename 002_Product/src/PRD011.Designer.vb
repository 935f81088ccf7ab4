<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD011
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
        Me.btnSansyou = New System.Windows.Forms.Button()
        Me.txtExport = New System.Windows.Forms.TextBox()
        Me.lblExport = New System.Windows.Forms.Label()
        Me.btnProductList = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.lblProductExport = New System.Windows.Forms.Label()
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
        'btnSansyou
        '
        Me.btnSansyou.BackColor = System.Drawing.SystemColors.Control
        Me.btnSansyou.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSansyou.Location = New System.Drawing.Point(445, 77)
        Me.btnSansyou.Name = "btnSansyou"
        Me.btnSansyou.Size = New System.Drawing.Size(80, 27)
        Me.btnSansyou.TabIndex = 2
        Me.btnSansyou.Text = "Reference"
        Me.btnSansyou.UseVisualStyleBackColor = False
        '
        'txtExport
        '
        Me.txtExport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtExport.Location = New System.Drawing.Point(90, 80)
        Me.txtExport.MaxLength = 259
        Me.txtExport.Name = "txtExport"
        Me.txtExport.Size = New System.Drawing.Size(345, 21)
        Me.txtExport.TabIndex = 1
        '
        'lblExport
        '
        Me.lblExport.AutoSize = True
        Me.lblExport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExport.Location = New System.Drawing.Point(10, 83)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(73, 14)
        Me.lblExport.TabIndex = 0
        Me.lblExport.Text = "Destination"
        '
        'btnProductList
        '
        Me.btnProductList.BackColor = System.Drawing.SystemColors.Control
        Me.btnProductList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnProductList.Location = New System.Drawing.Point(10, 130)
        Me.btnProductList.Name = "btnProductList"
        Me.btnProductList.Size = New System.Drawing.Size(210, 42)
        Me.btnProductList.TabIndex = 3
        Me.btnProductList.Text = "Products List"
        Me.btnProductList.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExport.Location = New System.Drawing.Point(315, 130)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(210, 42)
        Me.btnExport.TabIndex = 4
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'lblProductExport
        '
        Me.lblProductExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductExport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductExport.Location = New System.Drawing.Point(15, 40)
        Me.lblProductExport.Name = "lblProductExport"
        Me.lblProductExport.Size = New System.Drawing.Size(500, 24)
        Me.lblProductExport.TabIndex = 0
        Me.lblProductExport.Text = "Product export"
        Me.lblProductExport.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PRD011
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(534, 182)
        Me.Controls.Add(Me.lblProductExport)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnProductList)
        Me.Controls.Add(Me.btnSansyou)
        Me.Controls.Add(Me.txtExport)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "PRD011"
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSansyou As System.Windows.Forms.Button
    Friend WithEvents txtExport As System.Windows.Forms.TextBox
    Friend WithEvents lblExport As System.Windows.Forms.Label
    Friend WithEvents btnProductList As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents lblProductExport As System.Windows.Forms.Label
End Class
