<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CCA002
    Inherits Controller.Task

            'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.mspHelp = New System.Windows.Forms.MenuStrip
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.gbxChemicalBasic = New System.Windows.Forms.GroupBox
        Me.lblJidouSaiban = New System.Windows.Forms.Label
        Me.txtbstNo = New System.Windows.Forms.TextBox
        Me.lblbstNo = New System.Windows.Forms.Label
        Me.lblPercentSaisyou = New System.Windows.Forms.Label
        Me.txtGasSaisyouNoudo = New System.Windows.Forms.TextBox
        Me.lblGasSaisyouNoudo = New System.Windows.Forms.Label
        Me.txtPh = New System.Windows.Forms.TextBox
        Me.lblPh = New System.Windows.Forms.Label
        Me.lblBikou = New System.Windows.Forms.Label
        Me.txtBikou = New System.Windows.Forms.TextBox
        Me.gbxMaterialCategory = New System.Windows.Forms.GroupBox
        Me.cmbKaimenkasseizai = New System.Windows.Forms.ComboBox
        Me.lblKaimenkasseizai = New System.Windows.Forms.Label
        Me.cmbPhenol = New System.Windows.Forms.ComboBox
        Me.lblPhenol = New System.Windows.Forms.Label
        Me.cmbAldehyde = New System.Windows.Forms.ComboBox
        Me.lblAldehyde = New System.Windows.Forms.Label
        Me.cmbMukienrui = New System.Windows.Forms.ComboBox
        Me.lblMukienrui = New System.Windows.Forms.Label
        Me.cbxEnki = New System.Windows.Forms.CheckBox
        Me.cbxSan = New System.Windows.Forms.CheckBox
        Me.lblPercentSaidai = New System.Windows.Forms.Label
        Me.txtGasSaidaiNoudo = New System.Windows.Forms.TextBox
        Me.lblGasSaidaiNoudo = New System.Windows.Forms.Label
        Me.txtSansoTouryouKeisuu = New System.Windows.Forms.TextBox
        Me.lblSansoTouryouKeisuu = New System.Windows.Forms.Label
        Me.txtToukaKeisuu = New System.Windows.Forms.TextBox
        Me.lblToukaKeisuu = New System.Windows.Forms.Label
        Me.txtChemicalName = New System.Windows.Forms.TextBox
        Me.txtCasSikibetuNum = New System.Windows.Forms.TextBox
        Me.lblChemicalName = New System.Windows.Forms.Label
        Me.lblCasSikibetuNum = New System.Windows.Forms.Label
        Me.btnChemicalList = New System.Windows.Forms.Button
        Me.btnGhsBunrui = New System.Windows.Forms.Button
        Me.lblChemicalBasic = New System.Windows.Forms.Label
        Me.mspHelp.SuspendLayout()
        Me.gbxChemicalBasic.SuspendLayout()
        Me.gbxMaterialCategory.SuspendLayout()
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
        'gbxChemicalBasic
        '
        Me.gbxChemicalBasic.Controls.Add(Me.lblJidouSaiban)
        Me.gbxChemicalBasic.Controls.Add(Me.txtbstNo)
        Me.gbxChemicalBasic.Controls.Add(Me.lblbstNo)
        Me.gbxChemicalBasic.Controls.Add(Me.lblPercentSaisyou)
        Me.gbxChemicalBasic.Controls.Add(Me.txtGasSaisyouNoudo)
        Me.gbxChemicalBasic.Controls.Add(Me.lblGasSaisyouNoudo)
        Me.gbxChemicalBasic.Controls.Add(Me.txtPh)
        Me.gbxChemicalBasic.Controls.Add(Me.lblPh)
        Me.gbxChemicalBasic.Controls.Add(Me.lblBikou)
        Me.gbxChemicalBasic.Controls.Add(Me.txtBikou)
        Me.gbxChemicalBasic.Controls.Add(Me.gbxMaterialCategory)
        Me.gbxChemicalBasic.Controls.Add(Me.lblPercentSaidai)
        Me.gbxChemicalBasic.Controls.Add(Me.txtGasSaidaiNoudo)
        Me.gbxChemicalBasic.Controls.Add(Me.lblGasSaidaiNoudo)
        Me.gbxChemicalBasic.Controls.Add(Me.txtSansoTouryouKeisuu)
        Me.gbxChemicalBasic.Controls.Add(Me.lblSansoTouryouKeisuu)
        Me.gbxChemicalBasic.Controls.Add(Me.txtToukaKeisuu)
        Me.gbxChemicalBasic.Controls.Add(Me.lblToukaKeisuu)
        Me.gbxChemicalBasic.Controls.Add(Me.txtChemicalName)
        Me.gbxChemicalBasic.Controls.Add(Me.txtCasSikibetuNum)
        Me.gbxChemicalBasic.Controls.Add(Me.lblChemicalName)
        Me.gbxChemicalBasic.Controls.Add(Me.lblCasSikibetuNum)
        Me.gbxChemicalBasic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxChemicalBasic.Location = New System.Drawing.Point(10, _
                                                                70)
        Me.gbxChemicalBasic.Name = "gbxChemicalBasic"
        Me.gbxChemicalBasic.Size = New System.Drawing.Size(660, 480)
        Me.gbxChemicalBasic.TabIndex = 0
        Me.gbxChemicalBasic.TabStop = False
        '
        'lblJidouSaiban
        '
        Me.lblJidouSaiban.AutoSize = True
        Me.lblJidouSaiban.Location = New System.Drawing.Point(320, 28)
        Me.lblJidouSaiban.Name = "lblJidouSaiban"
        Me.lblJidouSaiban.Size = New System.Drawing.Size(150, 14)
        Me.lblJidouSaiban.TabIndex = 43
        Me.lblJidouSaiban.Text = "(←automatic numbering)"
        '
        'txtbstNo
        '
        Me.txtbstNo.Location = New System.Drawing.Point(210, 25)
        Me.txtbstNo.MaxLength = 11
        Me.txtbstNo.Name = "txtbstNo"
        Me.txtbstNo.ReadOnly = True
        Me.txtbstNo.Size = New System.Drawing.Size(95, 21)
        Me.txtbstNo.TabIndex = 42
        Me.txtbstNo.TabStop = False
        '
        'lblbstNo
        '
        Me.lblbstNo.AutoSize = True
        Me.lblbstNo.Location = New System.Drawing.Point(15, 28)
        Me.lblbstNo.Name = "lblbstNo"
        Me.lblbstNo.Size = New System.Drawing.Size(115, 14)
        Me.lblbstNo.TabIndex = 41
        Me.lblbstNo.Text = "Substance number"
        '
        'lblPercentSaisyou
        '
        Me.lblPercentSaisyou.AutoSize = True
        Me.lblPercentSaisyou.Location = New System.Drawing.Point(275, 228)
        Me.lblPercentSaisyou.Name = "lblPercentSaisyou"
        Me.lblPercentSaisyou.Size = New System.Drawing.Size(14, 14)
        Me.lblPercentSaisyou.TabIndex = 40
        Me.lblPercentSaisyou.Text = "%"
        '
        'txtGasSaisyouNoudo
        '
        Me.txtGasSaisyouNoudo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtGasSaisyouNoudo.Location = New System.Drawing.Point(210, 225)
        Me.txtGasSaisyouNoudo.MaxLength = 6
        Me.txtGasSaisyouNoudo.Name = "txtGasSaisyouNoudo"
        Me.txtGasSaisyouNoudo.Size = New System.Drawing.Size(60, 21)
        Me.txtGasSaisyouNoudo.TabIndex = 8
        Me.txtGasSaisyouNoudo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGasSaisyouNoudo
        '
        Me.lblGasSaisyouNoudo.Location = New System.Drawing.Point(15, 218)
        Me.lblGasSaisyouNoudo.Name = "lblGasSaisyouNoudo"
        Me.lblGasSaisyouNoudo.Size = New System.Drawing.Size(180, 30)
        Me.lblGasSaisyouNoudo.TabIndex = 38
        Me.lblGasSaisyouNoudo.Text = "Flammable gas minimum  concentration or flammable"
        '
        'txtPh
        '
        Me.txtPh.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPh.Location = New System.Drawing.Point(490, 145)
        Me.txtPh.MaxLength = 12
        Me.txtPh.Name = "txtPh"
        Me.txtPh.Size = New System.Drawing.Size(95, 21)
        Me.txtPh.TabIndex = 5
        Me.txtPh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPh
        '
        Me.lblPh.AutoSize = True
        Me.lblPh.Location = New System.Drawing.Point(371, 148)
        Me.lblPh.Name = "lblPh"
        Me.lblPh.Size = New System.Drawing.Size(23, 14)
        Me.lblPh.TabIndex = 34
        Me.lblPh.Text = "pH"
        '
        'lblBikou
        '
        Me.lblBikou.AutoSize = True
        Me.lblBikou.Location = New System.Drawing.Point(15, 373)
        Me.lblBikou.Name = "lblBikou"
        Me.lblBikou.Size = New System.Drawing.Size(57, 14)
        Me.lblBikou.TabIndex = 27
        Me.lblBikou.Text = "Remarks"
        '
        'txtBikou
        '
        Me.txtBikou.Location = New System.Drawing.Point(130, 375)
        Me.txtBikou.MaxLength = 4000
        Me.txtBikou.Multiline = True
        Me.txtBikou.Name = "txtBikou"
        Me.txtBikou.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou.Size = New System.Drawing.Size(515, 95)
        Me.txtBikou.TabIndex = 10
        '
        'gbxMaterialCategory
        '
        Me.gbxMaterialCategory.Controls.Add(Me.cmbKaimenkasseizai)
        Me.gbxMaterialCategory.Controls.Add(Me.lblKaimenkasseizai)
        Me.gbxMaterialCategory.Controls.Add(Me.cmbPhenol)
        Me.gbxMaterialCategory.Controls.Add(Me.lblPhenol)
        Me.gbxMaterialCategory.Controls.Add(Me.cmbAldehyde)
        Me.gbxMaterialCategory.Controls.Add(Me.lblAldehyde)
        Me.gbxMaterialCategory.Controls.Add(Me.cmbMukienrui)
        Me.gbxMaterialCategory.Controls.Add(Me.lblMukienrui)
        Me.gbxMaterialCategory.Controls.Add(Me.cbxEnki)
        Me.gbxMaterialCategory.Controls.Add(Me.cbxSan)
        Me.gbxMaterialCategory.Location = New System.Drawing.Point(15, 255)
        Me.gbxMaterialCategory.Name = "gbxMaterialCategory"
        Me.gbxMaterialCategory.Size = New System.Drawing.Size(630, 110)
        Me.gbxMaterialCategory.TabIndex = 9
        Me.gbxMaterialCategory.TabStop = False
        Me.gbxMaterialCategory.Text = "Substance category"
        '
        'cmbKaimenkasseizai
        '
        Me.cmbKaimenkasseizai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKaimenkasseizai.FormattingEnabled = True
        Me.cmbKaimenkasseizai.Items.AddRange(New Object() {"Gas", "Liquid", "Solid"})
        Me.cmbKaimenkasseizai.Location = New System.Drawing.Point(475, 75)
        Me.cmbKaimenkasseizai.Name = "cmbKaimenkasseizai"
        Me.cmbKaimenkasseizai.Size = New System.Drawing.Size(120, 22)
        Me.cmbKaimenkasseizai.TabIndex = 44
        '
        'lblKaimenkasseizai
        '
        Me.lblKaimenkasseizai.AutoSize = True
        Me.lblKaimenkasseizai.Location = New System.Drawing.Point(257, 78)
        Me.lblKaimenkasseizai.Name = "lblKaimenkasseizai"
        Me.lblKaimenkasseizai.Size = New System.Drawing.Size(190, 14)
        Me.lblKaimenkasseizai.TabIndex = 43
        Me.lblKaimenkasseizai.Text = "Component of surfactant, other"
        '
        'cmbPhenol
        '
        Me.cmbPhenol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPhenol.FormattingEnabled = True
        Me.cmbPhenol.Items.AddRange(New Object() {"Gas", "Liquid", "Solid"})
        Me.cmbPhenol.Location = New System.Drawing.Point(115, 75)
        Me.cmbPhenol.Name = "cmbPhenol"
        Me.cmbPhenol.Size = New System.Drawing.Size(120, 22)
        Me.cmbPhenol.TabIndex = 42
        '
        'lblPhenol
        '
        Me.lblPhenol.AutoSize = True
        Me.lblPhenol.Location = New System.Drawing.Point(14, 83)
        Me.lblPhenol.Name = "lblPhenol"
        Me.lblPhenol.Size = New System.Drawing.Size(53, 14)
        Me.lblPhenol.TabIndex = 41
        Me.lblPhenol.Text = "Phenols"
        '
        'cmbAldehyde
        '
        Me.cmbAldehyde.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAldehyde.FormattingEnabled = True
        Me.cmbAldehyde.Items.AddRange(New Object() {"Gas", "Liquid", "Solid"})
        Me.cmbAldehyde.Location = New System.Drawing.Point(475, 47)
        Me.cmbAldehyde.Name = "cmbAldehyde"
        Me.cmbAldehyde.Size = New System.Drawing.Size(120, 22)
        Me.cmbAldehyde.TabIndex = 40
        '
        'lblAldehyde
        '
        Me.lblAldehyde.AutoSize = True
        Me.lblAldehyde.Location = New System.Drawing.Point(258, 50)
        Me.lblAldehyde.Name = "lblAldehyde"
        Me.lblAldehyde.Size = New System.Drawing.Size(80, 14)
        Me.lblAldehyde.TabIndex = 39
        Me.lblAldehyde.Text = "Mineral salts"
        '
        'cmbMukienrui
        '
        Me.cmbMukienrui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMukienrui.FormattingEnabled = True
        Me.cmbMukienrui.Items.AddRange(New Object() {"Gas", "Liquid", "Solid"})
        Me.cmbMukienrui.Location = New System.Drawing.Point(115, 47)
        Me.cmbMukienrui.Name = "cmbMukienrui"
        Me.cmbMukienrui.Size = New System.Drawing.Size(120, 22)
        Me.cmbMukienrui.TabIndex = 38
        '
        'lblMukienrui
        '
        Me.lblMukienrui.AutoSize = True
        Me.lblMukienrui.Location = New System.Drawing.Point(14, 50)
        Me.lblMukienrui.Name = "lblMukienrui"
        Me.lblMukienrui.Size = New System.Drawing.Size(80, 14)
        Me.lblMukienrui.TabIndex = 37
        Me.lblMukienrui.Text = "Mineral salts"
        '
        'cbxEnki
        '
        Me.cbxEnki.AutoSize = True
        Me.cbxEnki.Location = New System.Drawing.Point(260, 19)
        Me.cbxEnki.Name = "cbxEnki"
        Me.cbxEnki.Size = New System.Drawing.Size(115, 18)
        Me.cbxEnki.TabIndex = 2
        Me.cbxEnki.Text = "Base(ph≧11.5)"
        Me.cbxEnki.UseVisualStyleBackColor = True
        '
        'cbxSan
        '
        Me.cbxSan.AutoSize = True
        Me.cbxSan.Location = New System.Drawing.Point(17, 19)
        Me.cbxSan.Name = "cbxSan"
        Me.cbxSan.Size = New System.Drawing.Size(95, 18)
        Me.cbxSan.TabIndex = 1
        Me.cbxSan.Text = "Acid(ph≦2)"
        Me.cbxSan.UseVisualStyleBackColor = True
        '
        'lblPercentSaidai
        '
        Me.lblPercentSaidai.AutoSize = True
        Me.lblPercentSaidai.Location = New System.Drawing.Point(275, 188)
        Me.lblPercentSaidai.Name = "lblPercentSaidai"
        Me.lblPercentSaidai.Size = New System.Drawing.Size(14, 14)
        Me.lblPercentSaidai.TabIndex = 15
        Me.lblPercentSaidai.Text = "%"
        '
        'txtGasSaidaiNoudo
        '
        Me.txtGasSaidaiNoudo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtGasSaidaiNoudo.Location = New System.Drawing.Point(210, 185)
        Me.txtGasSaidaiNoudo.MaxLength = 6
        Me.txtGasSaidaiNoudo.Name = "txtGasSaidaiNoudo"
        Me.txtGasSaidaiNoudo.Size = New System.Drawing.Size(60, 21)
        Me.txtGasSaidaiNoudo.TabIndex = 6
        Me.txtGasSaidaiNoudo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGasSaidaiNoudo
        '
        Me.lblGasSaidaiNoudo.Location = New System.Drawing.Point(15, 178)
        Me.lblGasSaidaiNoudo.Name = "lblGasSaidaiNoudo"
        Me.lblGasSaidaiNoudo.Size = New System.Drawing.Size(180, 30)
        Me.lblGasSaidaiNoudo.TabIndex = 13
        Me.lblGasSaidaiNoudo.Text = "Flammable gas maximum concentration or flammable"
        '
        'txtSansoTouryouKeisuu
        '
        Me.txtSansoTouryouKeisuu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSansoTouryouKeisuu.Location = New System.Drawing.Point(210, 145)
        Me.txtSansoTouryouKeisuu.MaxLength = 12
        Me.txtSansoTouryouKeisuu.Name = "txtSansoTouryouKeisuu"
        Me.txtSansoTouryouKeisuu.Size = New System.Drawing.Size(95, 21)
        Me.txtSansoTouryouKeisuu.TabIndex = 4
        Me.txtSansoTouryouKeisuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSansoTouryouKeisuu
        '
        Me.lblSansoTouryouKeisuu.AutoSize = True
        Me.lblSansoTouryouKeisuu.Location = New System.Drawing.Point(15, 148)
        Me.lblSansoTouryouKeisuu.Name = "lblSansoTouryouKeisuu"
        Me.lblSansoTouryouKeisuu.Size = New System.Drawing.Size(179, 14)
        Me.lblSansoTouryouKeisuu.TabIndex = 11
        Me.lblSansoTouryouKeisuu.Text = "Oxygen equivalent coefficient"
        '
        'txtToukaKeisuu
        '
        Me.txtToukaKeisuu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtToukaKeisuu.Location = New System.Drawing.Point(210, 115)
        Me.txtToukaKeisuu.MaxLength = 12
        Me.txtToukaKeisuu.Name = "txtToukaKeisuu"
        Me.txtToukaKeisuu.Size = New System.Drawing.Size(95, 21)
        Me.txtToukaKeisuu.TabIndex = 3
        Me.txtToukaKeisuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblToukaKeisuu
        '
        Me.lblToukaKeisuu.Location = New System.Drawing.Point(15, 115)
        Me.lblToukaKeisuu.Name = "lblToukaKeisuu"
        Me.lblToukaKeisuu.Size = New System.Drawing.Size(176, 17)
        Me.lblToukaKeisuu.TabIndex = 9
        Me.lblToukaKeisuu.Text = "Equivalent coefficient"
        '
        'txtChemicalName
        '
        Me.txtChemicalName.Location = New System.Drawing.Point(210, 85)
        Me.txtChemicalName.MaxLength = 4000
        Me.txtChemicalName.Name = "txtChemicalName"
        Me.txtChemicalName.Size = New System.Drawing.Size(435, 21)
        Me.txtChemicalName.TabIndex = 2
        '
        'txtCasSikibetuNum
        '
        Me.txtCasSikibetuNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCasSikibetuNum.Location = New System.Drawing.Point(210, 55)
        Me.txtCasSikibetuNum.MaxLength = 13
        Me.txtCasSikibetuNum.Name = "txtCasSikibetuNum"
        Me.txtCasSikibetuNum.Size = New System.Drawing.Size(110, 21)
        Me.txtCasSikibetuNum.TabIndex = 1
        '
        'lblChemicalName
        '
        Me.lblChemicalName.AutoSize = True
        Me.lblChemicalName.Location = New System.Drawing.Point(15, 88)
        Me.lblChemicalName.Name = "lblChemicalName"
        Me.lblChemicalName.Size = New System.Drawing.Size(99, 14)
        Me.lblChemicalName.TabIndex = 1
        Me.lblChemicalName.Text = "Chemical name "
        '
        'lblCasSikibetuNum
        '
        Me.lblCasSikibetuNum.AutoSize = True
        Me.lblCasSikibetuNum.Location = New System.Drawing.Point(15, 58)
        Me.lblCasSikibetuNum.Name = "lblCasSikibetuNum"
        Me.lblCasSikibetuNum.Size = New System.Drawing.Size(80, 14)
        Me.lblCasSikibetuNum.TabIndex = 0
        Me.lblCasSikibetuNum.Text = "CAS number"
        '
        'btnChemicalList
        '
        Me.btnChemicalList.BackColor = System.Drawing.SystemColors.Control
        Me.btnChemicalList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChemicalList.Location = New System.Drawing.Point(10, 560)
        Me.btnChemicalList.Name = "btnChemicalList"
        Me.btnChemicalList.Size = New System.Drawing.Size(260, 42)
        Me.btnChemicalList.TabIndex = 1
        Me.btnChemicalList.Text = "Information on chemical substances list"
        Me.btnChemicalList.UseVisualStyleBackColor = False
        '
        'btnGhsBunrui
        '
        Me.btnGhsBunrui.BackColor = System.Drawing.SystemColors.Control
        Me.btnGhsBunrui.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGhsBunrui.Location = New System.Drawing.Point(410, 560)
        Me.btnGhsBunrui.Name = "btnGhsBunrui"
        Me.btnGhsBunrui.Size = New System.Drawing.Size(260, 42)
        Me.btnGhsBunrui.TabIndex = 2
        Me.btnGhsBunrui.Text = "Chemical information GHS classification"
        Me.btnGhsBunrui.UseVisualStyleBackColor = False
        '
        'lblChemicalBasic
        '
        Me.lblChemicalBasic.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChemicalBasic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalBasic.Location = New System.Drawing.Point(115, 40)
        Me.lblChemicalBasic.Name = "lblChemicalBasic"
        Me.lblChemicalBasic.Size = New System.Drawing.Size(470, 24)
        Me.lblChemicalBasic.TabIndex = 20
        Me.lblChemicalBasic.Text = "Basic information on chemical substances"
        Me.lblChemicalBasic.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CCA002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(684, 612)
        Me.Controls.Add(Me.lblChemicalBasic)
        Me.Controls.Add(Me.btnGhsBunrui)
        Me.Controls.Add(Me.btnChemicalList)
        Me.Controls.Add(Me.gbxChemicalBasic)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "CCA002"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.gbxChemicalBasic.ResumeLayout(False)
        Me.gbxChemicalBasic.PerformLayout()
        Me.gbxMaterialCategory.ResumeLayout(False)
        Me.gbxMaterialCategory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxChemicalBasic As System.Windows.Forms.GroupBox
    Friend WithEvents txtToukaKeisuu As System.Windows.Forms.TextBox
    Friend WithEvents lblToukaKeisuu As System.Windows.Forms.Label
    Friend WithEvents txtChemicalName As System.Windows.Forms.TextBox
    Friend WithEvents txtCasSikibetuNum As System.Windows.Forms.TextBox
    Friend WithEvents lblChemicalName As System.Windows.Forms.Label
    Friend WithEvents lblCasSikibetuNum As System.Windows.Forms.Label
    Friend WithEvents txtBikou As System.Windows.Forms.TextBox
    Friend WithEvents gbxMaterialCategory As System.Windows.Forms.GroupBox
    Friend WithEvents cbxEnki As System.Windows.Forms.CheckBox
    Friend WithEvents cbxSan As System.Windows.Forms.CheckBox
    Friend WithEvents lblPercentSaidai As System.Windows.Forms.Label
    Friend WithEvents txtGasSaidaiNoudo As System.Windows.Forms.TextBox
    Friend WithEvents lblGasSaidaiNoudo As System.Windows.Forms.Label
    Friend WithEvents txtSansoTouryouKeisuu As System.Windows.Forms.TextBox
    Friend WithEvents lblSansoTouryouKeisuu As System.Windows.Forms.Label
    Friend WithEvents btnChemicalList As System.Windows.Forms.Button
    Friend WithEvents btnGhsBunrui As System.Windows.Forms.Button
    Friend WithEvents lblBikou As System.Windows.Forms.Label
    Friend WithEvents txtPh As System.Windows.Forms.TextBox
    Friend WithEvents lblPh As System.Windows.Forms.Label
    Friend WithEvents lblChemicalBasic As System.Windows.Forms.Label
    Friend WithEvents lblPercentSaisyou As System.Windows.Forms.Label
    Friend WithEvents txtGasSaisyouNoudo As System.Windows.Forms.TextBox
    Friend WithEvents lblGasSaisyouNoudo As System.Windows.Forms.Label
    Friend WithEvents cmbKaimenkasseizai As System.Windows.Forms.ComboBox
    Friend WithEvents lblKaimenkasseizai As System.Windows.Forms.Label
    Friend WithEvents cmbPhenol As System.Windows.Forms.ComboBox
    Friend WithEvents lblPhenol As System.Windows.Forms.Label
    Friend WithEvents cmbAldehyde As System.Windows.Forms.ComboBox
    Friend WithEvents lblAldehyde As System.Windows.Forms.Label
    Friend WithEvents cmbMukienrui As System.Windows.Forms.ComboBox
    Friend WithEvents lblMukienrui As System.Windows.Forms.Label
    Friend WithEvents lblbstNo As System.Windows.Forms.Label
    Friend WithEvents txtbstNo As System.Windows.Forms.TextBox
    Friend WithEvents lblJidouSaiban As System.Windows.Forms.Label

End Class
