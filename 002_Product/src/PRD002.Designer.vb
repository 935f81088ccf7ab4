<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD002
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
        Me.gbxProductBasic = New System.Windows.Forms.GroupBox()
        Me.lblSyoryuutenUnit = New System.Windows.Forms.Label()
        Me.lblInkatenUnit = New System.Windows.Forms.Label()
        Me.lblDounenseirituMm2s = New System.Windows.Forms.Label()
        Me.tctDounenseiritu = New System.Windows.Forms.TextBox()
        Me.lblDounenseiritu = New System.Windows.Forms.Label()
        Me.btnKokurenNumSearch = New System.Windows.Forms.Button()
        Me.txtProductNum = New System.Windows.Forms.TextBox()
        Me.lblSyoryuuten = New System.Windows.Forms.Label()
        Me.lblInkaten = New System.Windows.Forms.Label()
        Me.lblBikou = New System.Windows.Forms.Label()
        Me.txtBikou = New System.Windows.Forms.TextBox()
        Me.cmbButuritekiZyoutai = New System.Windows.Forms.ComboBox()
        Me.lblButuritekiZyoutai = New System.Windows.Forms.Label()
        Me.lblJidouSaiban = New System.Windows.Forms.Label()
        Me.lblProductNum = New System.Windows.Forms.Label()
        Me.txtSyoryuuten = New System.Windows.Forms.TextBox()
        Me.txtInkaten = New System.Windows.Forms.TextBox()
        Me.txtKokurenNum = New System.Windows.Forms.TextBox()
        Me.lblKokurenNum = New System.Windows.Forms.Label()
        Me.lblUsetNo = New System.Windows.Forms.Label()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.txtUsetNo = New System.Windows.Forms.TextBox()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnProductList = New System.Windows.Forms.Button()
        Me.btnProductSosei = New System.Windows.Forms.Button()
        Me.btnGhsBunruiKekka = New System.Windows.Forms.Button()
        Me.lblProductBasic = New System.Windows.Forms.Label()
        Me.gbxProductBasic.SuspendLayout()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxProductBasic
        '
        Me.gbxProductBasic.Controls.Add(Me.lblSyoryuutenUnit)
        Me.gbxProductBasic.Controls.Add(Me.lblInkatenUnit)
        Me.gbxProductBasic.Controls.Add(Me.lblDounenseirituMm2s)
        Me.gbxProductBasic.Controls.Add(Me.tctDounenseiritu)
        Me.gbxProductBasic.Controls.Add(Me.lblDounenseiritu)
        Me.gbxProductBasic.Controls.Add(Me.btnKokurenNumSearch)
        Me.gbxProductBasic.Controls.Add(Me.txtProductNum)
        Me.gbxProductBasic.Controls.Add(Me.lblSyoryuuten)
        Me.gbxProductBasic.Controls.Add(Me.lblInkaten)
        Me.gbxProductBasic.Controls.Add(Me.lblBikou)
        Me.gbxProductBasic.Controls.Add(Me.txtBikou)
        Me.gbxProductBasic.Controls.Add(Me.cmbButuritekiZyoutai)
        Me.gbxProductBasic.Controls.Add(Me.lblButuritekiZyoutai)
        Me.gbxProductBasic.Controls.Add(Me.lblJidouSaiban)
        Me.gbxProductBasic.Controls.Add(Me.lblProductNum)
        Me.gbxProductBasic.Controls.Add(Me.txtSyoryuuten)
        Me.gbxProductBasic.Controls.Add(Me.txtInkaten)
        Me.gbxProductBasic.Controls.Add(Me.txtKokurenNum)
        Me.gbxProductBasic.Controls.Add(Me.lblKokurenNum)
        Me.gbxProductBasic.Controls.Add(Me.lblUsetNo)
        Me.gbxProductBasic.Controls.Add(Me.txtProductName)
        Me.gbxProductBasic.Controls.Add(Me.txtUsetNo)
        Me.gbxProductBasic.Controls.Add(Me.lblProductName)
        Me.gbxProductBasic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxProductBasic.Location = New System.Drawing.Point(10, 70)
        Me.gbxProductBasic.Name = "gbxProductBasic"
        Me.gbxProductBasic.Size = New System.Drawing.Size(660, 345)
        Me.gbxProductBasic.TabIndex = 0
        Me.gbxProductBasic.TabStop = False
        '
        'lblSyoryuutenUnit
        '
        Me.lblSyoryuutenUnit.AutoSize = True
        Me.lblSyoryuutenUnit.Location = New System.Drawing.Point(565, 168)
        Me.lblSyoryuutenUnit.Name = "lblSyoryuutenUnit"
        Me.lblSyoryuutenUnit.Size = New System.Drawing.Size(21, 14)
        Me.lblSyoryuutenUnit.TabIndex = 43
        Me.lblSyoryuutenUnit.Text = "℃"
        '
        'lblInkatenUnit
        '
        Me.lblInkatenUnit.AutoSize = True
        Me.lblInkatenUnit.Location = New System.Drawing.Point(215, 178)
        Me.lblInkatenUnit.Name = "lblInkatenUnit"
        Me.lblInkatenUnit.Size = New System.Drawing.Size(21, 14)
        Me.lblInkatenUnit.TabIndex = 43
        Me.lblInkatenUnit.Text = "℃"
        '
        'lblDounenseirituMm2s
        '
        Me.lblDounenseirituMm2s.AutoSize = True
        Me.lblDounenseirituMm2s.Location = New System.Drawing.Point(215, 208)
        Me.lblDounenseirituMm2s.Name = "lblDounenseirituMm2s"
        Me.lblDounenseirituMm2s.Size = New System.Drawing.Size(47, 14)
        Me.lblDounenseirituMm2s.TabIndex = 43
        Me.lblDounenseirituMm2s.Text = "mm2/s"
        '
        'tctDounenseiritu
        '
        Me.tctDounenseiritu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tctDounenseiritu.Location = New System.Drawing.Point(160, 205)
        Me.tctDounenseiritu.MaxLength = 6
        Me.tctDounenseiritu.Name = "tctDounenseiritu"
        Me.tctDounenseiritu.Size = New System.Drawing.Size(50, 21)
        Me.tctDounenseiritu.TabIndex = 8
        Me.tctDounenseiritu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDounenseiritu
        '
        Me.lblDounenseiritu.AutoSize = True
        Me.lblDounenseiritu.Location = New System.Drawing.Point(15, 208)
        Me.lblDounenseiritu.Name = "lblDounenseiritu"
        Me.lblDounenseiritu.Size = New System.Drawing.Size(119, 14)
        Me.lblDounenseiritu.TabIndex = 41
        Me.lblDounenseiritu.Text = "Kinematic viscosity"
        '
        'btnKokurenNumSearch
        '
        Me.btnKokurenNumSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnKokurenNumSearch.Location = New System.Drawing.Point(215, 115)
        Me.btnKokurenNumSearch.Name = "btnKokurenNumSearch"
        Me.btnKokurenNumSearch.Size = New System.Drawing.Size(80, 27)
        Me.btnKokurenNumSearch.TabIndex = 4
        Me.btnKokurenNumSearch.Text = "Search"
        Me.btnKokurenNumSearch.UseVisualStyleBackColor = False
        '
        'txtProductNum
        '
        Me.txtProductNum.Location = New System.Drawing.Point(160, 25)
        Me.txtProductNum.MaxLength = 11
        Me.txtProductNum.Name = "txtProductNum"
        Me.txtProductNum.ReadOnly = True
        Me.txtProductNum.Size = New System.Drawing.Size(95, 21)
        Me.txtProductNum.TabIndex = 0
        Me.txtProductNum.TabStop = False
        '
        'lblSyoryuuten
        '
        Me.lblSyoryuuten.AutoSize = True
        Me.lblSyoryuuten.Location = New System.Drawing.Point(310, 168)
        Me.lblSyoryuuten.Name = "lblSyoryuuten"
        Me.lblSyoryuuten.Size = New System.Drawing.Size(192, 14)
        Me.lblSyoryuuten.TabIndex = 29
        Me.lblSyoryuuten.Text = "Initial boiling point (boiling point)"
        '
        'lblInkaten
        '
        Me.lblInkaten.AutoSize = True
        Me.lblInkaten.Location = New System.Drawing.Point(15, 178)
        Me.lblInkaten.Name = "lblInkaten"
        Me.lblInkaten.Size = New System.Drawing.Size(71, 14)
        Me.lblInkaten.TabIndex = 29
        Me.lblInkaten.Text = "Flash point"
        '
        'lblBikou
        '
        Me.lblBikou.AutoSize = True
        Me.lblBikou.Location = New System.Drawing.Point(15, 238)
        Me.lblBikou.Name = "lblBikou"
        Me.lblBikou.Size = New System.Drawing.Size(57, 14)
        Me.lblBikou.TabIndex = 29
        Me.lblBikou.Text = "Remarks"
        '
        'txtBikou
        '
        Me.txtBikou.Location = New System.Drawing.Point(160, 235)
        Me.txtBikou.MaxLength = 4000
        Me.txtBikou.Multiline = True
        Me.txtBikou.Name = "txtBikou"
        Me.txtBikou.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou.Size = New System.Drawing.Size(475, 95)
        Me.txtBikou.TabIndex = 9
        '
        'cmbButuritekiZyoutai
        '
        Me.cmbButuritekiZyoutai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbButuritekiZyoutai.FormattingEnabled = True
        Me.cmbButuritekiZyoutai.Items.AddRange(New Object() {"Gas", "Liquid", "Solid"})
        Me.cmbButuritekiZyoutai.Location = New System.Drawing.Point(160, 145)
        Me.cmbButuritekiZyoutai.Name = "cmbButuritekiZyoutai"
        Me.cmbButuritekiZyoutai.Size = New System.Drawing.Size(120, 22)
        Me.cmbButuritekiZyoutai.TabIndex = 5
        '
        'lblButuritekiZyoutai
        '
        Me.lblButuritekiZyoutai.AutoSize = True
        Me.lblButuritekiZyoutai.Location = New System.Drawing.Point(15, 148)
        Me.lblButuritekiZyoutai.Name = "lblButuritekiZyoutai"
        Me.lblButuritekiZyoutai.Size = New System.Drawing.Size(90, 14)
        Me.lblButuritekiZyoutai.TabIndex = 27
        Me.lblButuritekiZyoutai.Text = "Physical state"
        '
        'lblJidouSaiban
        '
        Me.lblJidouSaiban.AutoSize = True
        Me.lblJidouSaiban.Location = New System.Drawing.Point(280, 28)
        Me.lblJidouSaiban.Name = "lblJidouSaiban"
        Me.lblJidouSaiban.Size = New System.Drawing.Size(136, 14)
        Me.lblJidouSaiban.TabIndex = 25
        Me.lblJidouSaiban.Text = "(automatic numbering)"
        '
        'lblProductNum
        '
        Me.lblProductNum.AutoSize = True
        Me.lblProductNum.Location = New System.Drawing.Point(15, 28)
        Me.lblProductNum.Name = "lblProductNum"
        Me.lblProductNum.Size = New System.Drawing.Size(101, 14)
        Me.lblProductNum.TabIndex = 25
        Me.lblProductNum.Text = "Product number"
        '
        'txtSyoryuuten
        '
        Me.txtSyoryuuten.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSyoryuuten.Location = New System.Drawing.Point(510, 165)
        Me.txtSyoryuuten.MaxLength = 6
        Me.txtSyoryuuten.Name = "txtSyoryuuten"
        Me.txtSyoryuuten.Size = New System.Drawing.Size(50, 21)
        Me.txtSyoryuuten.TabIndex = 7
        Me.txtSyoryuuten.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInkaten
        '
        Me.txtInkaten.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtInkaten.Location = New System.Drawing.Point(160, 175)
        Me.txtInkaten.MaxLength = 6
        Me.txtInkaten.Name = "txtInkaten"
        Me.txtInkaten.Size = New System.Drawing.Size(50, 21)
        Me.txtInkaten.TabIndex = 6
        Me.txtInkaten.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKokurenNum
        '
        Me.txtKokurenNum.Location = New System.Drawing.Point(160, 115)
        Me.txtKokurenNum.Name = "txtKokurenNum"
        Me.txtKokurenNum.ReadOnly = True
        Me.txtKokurenNum.Size = New System.Drawing.Size(50, 21)
        Me.txtKokurenNum.TabIndex = 3
        Me.txtKokurenNum.TabStop = False
        '
        'lblKokurenNum
        '
        Me.lblKokurenNum.AutoSize = True
        Me.lblKokurenNum.Location = New System.Drawing.Point(15, 118)
        Me.lblKokurenNum.Name = "lblKokurenNum"
        Me.lblKokurenNum.Size = New System.Drawing.Size(72, 14)
        Me.lblKokurenNum.TabIndex = 7
        Me.lblKokurenNum.Text = "UN number"
        '
        'lblUsetNo
        '
        Me.lblUsetNo.AutoSize = True
        Me.lblUsetNo.Location = New System.Drawing.Point(15, 58)
        Me.lblUsetNo.Name = "lblUsetNo"
        Me.lblUsetNo.Size = New System.Drawing.Size(50, 14)
        Me.lblUsetNo.TabIndex = 6
        Me.lblUsetNo.Text = "UsetNo"
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(160, 85)
        Me.txtProductName.MaxLength = 4000
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(475, 21)
        Me.txtProductName.TabIndex = 2
        '
        'txtUsetNo
        '
        Me.txtUsetNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtUsetNo.Location = New System.Drawing.Point(160, 55)
        Me.txtUsetNo.MaxLength = 11
        Me.txtUsetNo.Name = "txtUsetNo"
        Me.txtUsetNo.Size = New System.Drawing.Size(120, 21)
        Me.txtUsetNo.TabIndex = 1
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(15, 88)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(91, 14)
        Me.lblProductName.TabIndex = 1
        Me.lblProductName.Text = "Product Name"
        '
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(684, 24)
        Me.mspHelp.TabIndex = 0
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'btnProductList
        '
        Me.btnProductList.BackColor = System.Drawing.SystemColors.Control
        Me.btnProductList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnProductList.Location = New System.Drawing.Point(10, 430)
        Me.btnProductList.Name = "btnProductList"
        Me.btnProductList.Size = New System.Drawing.Size(230, 42)
        Me.btnProductList.TabIndex = 10
        Me.btnProductList.Text = "Product information label element output list"
        Me.btnProductList.UseVisualStyleBackColor = False
        '
        'btnProductSosei
        '
        Me.btnProductSosei.BackColor = System.Drawing.SystemColors.Control
        Me.btnProductSosei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnProductSosei.Location = New System.Drawing.Point(460, 430)
        Me.btnProductSosei.Name = "btnProductSosei"
        Me.btnProductSosei.Size = New System.Drawing.Size(210, 42)
        Me.btnProductSosei.TabIndex = 12
        Me.btnProductSosei.Text = "Product composition"
        Me.btnProductSosei.UseVisualStyleBackColor = False
        '
        'btnGhsBunruiKekka
        '
        Me.btnGhsBunruiKekka.BackColor = System.Drawing.SystemColors.Control
        Me.btnGhsBunruiKekka.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGhsBunruiKekka.Location = New System.Drawing.Point(245, 430)
        Me.btnGhsBunruiKekka.Name = "btnGhsBunruiKekka"
        Me.btnGhsBunruiKekka.Size = New System.Drawing.Size(210, 42)
        Me.btnGhsBunruiKekka.TabIndex = 11
        Me.btnGhsBunruiKekka.Text = "GHS classification determination"
        Me.btnGhsBunruiKekka.UseVisualStyleBackColor = False
        '
        'lblProductBasic
        '
        Me.lblProductBasic.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductBasic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductBasic.Location = New System.Drawing.Point(190, 40)
        Me.lblProductBasic.Name = "lblProductBasic"
        Me.lblProductBasic.Size = New System.Drawing.Size(320, 24)
        Me.lblProductBasic.TabIndex = 0
        Me.lblProductBasic.Text = "Basic product information"
        Me.lblProductBasic.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PRD002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(684, 482)
        Me.Controls.Add(Me.lblProductBasic)
        Me.Controls.Add(Me.btnProductList)
        Me.Controls.Add(Me.btnGhsBunruiKekka)
        Me.Controls.Add(Me.btnProductSosei)
        Me.Controls.Add(Me.mspHelp)
        Me.Controls.Add(Me.gbxProductBasic)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "PRD002"
        Me.Text = "GHS mixture classification tool"
        Me.gbxProductBasic.ResumeLayout(False)
        Me.gbxProductBasic.PerformLayout()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxProductBasic As System.Windows.Forms.GroupBox
    Friend WithEvents txtBikou As System.Windows.Forms.TextBox
    Friend WithEvents txtKokurenNum As System.Windows.Forms.TextBox
    Friend WithEvents lblKokurenNum As System.Windows.Forms.Label
    Friend WithEvents lblUsetNo As System.Windows.Forms.Label
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents txtUsetNo As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents cmbButuritekiZyoutai As System.Windows.Forms.ComboBox
    Friend WithEvents lblButuritekiZyoutai As System.Windows.Forms.Label
    Friend WithEvents lblProductNum As System.Windows.Forms.Label
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnProductList As System.Windows.Forms.Button
    Friend WithEvents btnProductSosei As System.Windows.Forms.Button
    Friend WithEvents txtProductNum As System.Windows.Forms.TextBox
    Friend WithEvents lblBikou As System.Windows.Forms.Label
    Friend WithEvents btnGhsBunruiKekka As System.Windows.Forms.Button
    Friend WithEvents lblJidouSaiban As System.Windows.Forms.Label
    Friend WithEvents lblInkaten As System.Windows.Forms.Label
    Friend WithEvents txtInkaten As System.Windows.Forms.TextBox
    Friend WithEvents lblSyoryuuten As System.Windows.Forms.Label
    Friend WithEvents txtSyoryuuten As System.Windows.Forms.TextBox
    Friend WithEvents lblDounenseirituMm2s As System.Windows.Forms.Label
    Friend WithEvents tctDounenseiritu As System.Windows.Forms.TextBox
    Friend WithEvents lblDounenseiritu As System.Windows.Forms.Label
    Friend WithEvents lblProductBasic As System.Windows.Forms.Label
    Friend WithEvents lblSyoryuutenUnit As System.Windows.Forms.Label
    Friend WithEvents lblInkatenUnit As System.Windows.Forms.Label
    Friend WithEvents btnKokurenNumSearch As System.Windows.Forms.Button

End Class
