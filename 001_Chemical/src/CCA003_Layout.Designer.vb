Partial Class CCA003
    Inherits Controller.Task

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxCas = New System.Windows.Forms.GroupBox()
        Me.txtbstNo = New System.Windows.Forms.TextBox()
        Me.lblbstNo = New System.Windows.Forms.Label()
        Me.cmbReference = New System.Windows.Forms.ComboBox()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.txtChemicalName = New System.Windows.Forms.TextBox()
        Me.lblChemicalName = New System.Windows.Forms.Label()
        Me.txtCasNo = New System.Windows.Forms.TextBox()
        Me.lblCasNo = New System.Windows.Forms.Label()
        Me.gbxGhsBunrui = New System.Windows.Forms.GroupBox()
        Me.tbcGhsBunrui = New System.Windows.Forms.TabControl()
        Me.Kikensei = New System.Windows.Forms.TabPage()
        Me.tlpPhysicalScience = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKikenseiBunruiKekka = New System.Windows.Forms.Label()
        Me.lblKikenseiKonkyo = New System.Windows.Forms.Label()
        Me.lblKikenseiKoumoku = New System.Windows.Forms.Label()
        Me.pnlPhysicalScience = New System.Windows.Forms.Panel()
        Me.gbxPhysicalScience = New System.Windows.Forms.GroupBox()
        Me.btnDonseikaBakuhatubutu = New System.Windows.Forms.Button()
        Me.btnKinzokuFusyokuseiBussitu = New System.Windows.Forms.Button()
        Me.btnYuukikaSankabutu = New System.Windows.Forms.Button()
        Me.btnSankaseiKotai = New System.Windows.Forms.Button()
        Me.btnSankaseiEkitai = New System.Windows.Forms.Button()
        Me.btnMizuHannouKanenseiKagakuhin = New System.Windows.Forms.Button()
        Me.btnJikoHatunetuseiKagakuhin = New System.Windows.Forms.Button()
        Me.btnSizenHakkaseiKotai = New System.Windows.Forms.Button()
        Me.btnSizenHakkaseiEkitai = New System.Windows.Forms.Button()
        Me.btnJikoHannouseiKagakuhin = New System.Windows.Forms.Button()
        Me.btnKanenseiKotai = New System.Windows.Forms.Button()
        Me.btnInkaseiEkitai = New System.Windows.Forms.Button()
        Me.btnKouatsuGas = New System.Windows.Forms.Button()
        Me.btnSinenseiOrSankaseiGas = New System.Windows.Forms.Button()
        Me.btnAerosol = New System.Windows.Forms.Button()
        Me.btnKanenseiOrInkaseiGas = New System.Windows.Forms.Button()
        Me.btnBakuhatubutu = New System.Windows.Forms.Button()
        Me.cmbDonseikaBakuhatubutu = New System.Windows.Forms.ComboBox()
        Me.cmbKinzokuFusyokuseiBussitu = New System.Windows.Forms.ComboBox()
        Me.cmbYuukikaSankabutu = New System.Windows.Forms.ComboBox()
        Me.cmbSankaseiKotai = New System.Windows.Forms.ComboBox()
        Me.cmbSankaseiEkitai = New System.Windows.Forms.ComboBox()
        Me.cmbMizuHannouKanenseiKagakuhin = New System.Windows.Forms.ComboBox()
        Me.cmbJikoHatunetuseiKagakuhin = New System.Windows.Forms.ComboBox()
        Me.cmbSizenHakkaseiKotai = New System.Windows.Forms.ComboBox()
        Me.cmbSizenHakkaseiEkitai = New System.Windows.Forms.ComboBox()
        Me.cmbJikoHannouseiKagakuhin = New System.Windows.Forms.ComboBox()
        Me.cmbKanenseiKotai = New System.Windows.Forms.ComboBox()
        Me.cmbInkaseiEkitai = New System.Windows.Forms.ComboBox()
        Me.cmbKouatsuGas = New System.Windows.Forms.ComboBox()
        Me.cmbSinenseiOrSankaseiGas = New System.Windows.Forms.ComboBox()
        Me.cmbAerosol = New System.Windows.Forms.ComboBox()
        Me.cmbKanenseiOrInkaseiGas = New System.Windows.Forms.ComboBox()
        Me.cmbBakuhatubutu = New System.Windows.Forms.ComboBox()
        Me.lblDonseikaBakuhatubutu = New System.Windows.Forms.Label()
        Me.lblKinzokuFusyokuseiBussitu = New System.Windows.Forms.Label()
        Me.lblYuukikaSankabutu = New System.Windows.Forms.Label()
        Me.lblSankaseiKotai = New System.Windows.Forms.Label()
        Me.lblSankaseiEkitai = New System.Windows.Forms.Label()
        Me.lblMizuHannouKanenseiKagakuhin = New System.Windows.Forms.Label()
        Me.lblJikoHatunetuseiKagakuhin = New System.Windows.Forms.Label()
        Me.lblSizenHakkaseiKotai = New System.Windows.Forms.Label()
        Me.lblSizenHakkaseiEkitai = New System.Windows.Forms.Label()
        Me.lblJikoHannouseiKagakuhin = New System.Windows.Forms.Label()
        Me.lblKanenseiKotai = New System.Windows.Forms.Label()
        Me.lblInkaseiEkitai = New System.Windows.Forms.Label()
        Me.lblKouatsuGas = New System.Windows.Forms.Label()
        Me.lblSinenseiOrSankaseiGas = New System.Windows.Forms.Label()
        Me.lblAerosol = New System.Windows.Forms.Label()
        Me.lblKanenseiOrInkaseiGasCaution = New System.Windows.Forms.Label()
        Me.lblKanenseiOrInkaseiGas = New System.Windows.Forms.Label()
        Me.lblBakuhatubutu = New System.Windows.Forms.Label()
        Me.kenkou = New System.Windows.Forms.TabPage()
        Me.tlpKenkouYuugaisei = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKenkouKoumoku = New System.Windows.Forms.Label()
        Me.lblKenkouBunruiKekka = New System.Windows.Forms.Label()
        Me.lblKenkouKoukyo = New System.Windows.Forms.Label()
        Me.lblKenkouDokuseichi = New System.Windows.Forms.Label()
        Me.pnlKenkouYuugaisei = New System.Windows.Forms.Panel()
        Me.gbxKenkouYuugaisei = New System.Windows.Forms.GroupBox()
        Me.btnHanpukuBakuro = New System.Windows.Forms.Button()
        Me.btnTankaiBakuro = New System.Windows.Forms.Button()
        Me.btnKyuuinseiKokyuukiYuugaisei = New System.Windows.Forms.Button()
        Me.btnHanpukuBakuroKonkyo = New System.Windows.Forms.Button()
        Me.btnTankaiBakuroKonkyo = New System.Windows.Forms.Button()
        Me.btnSeisyokuDokuseiJyunyuueikyou = New System.Windows.Forms.Button()
        Me.btnSeisyokuDokusei = New System.Windows.Forms.Button()
        Me.btnHatugansei = New System.Windows.Forms.Button()
        Me.btnSeisyokuSaibouHeniGendsei = New System.Windows.Forms.Button()
        Me.btnHifuKansasei = New System.Windows.Forms.Button()
        Me.btnKokyuukiKansasei = New System.Windows.Forms.Button()
        Me.btnMeSonsyousei = New System.Windows.Forms.Button()
        Me.btnHifuFusyokuSigekisei = New System.Windows.Forms.Button()
        Me.btnFunzinMist = New System.Windows.Forms.Button()
        Me.btnJyouki = New System.Windows.Forms.Button()
        Me.btnGas = New System.Windows.Forms.Button()
        Me.btnKeihi = New System.Windows.Forms.Button()
        Me.btnKeikou = New System.Windows.Forms.Button()
        Me.lblFunzinMistMgL4h = New System.Windows.Forms.Label()
        Me.lblJyoukiPpm = New System.Windows.Forms.Label()
        Me.lblJyoukiMgL4h = New System.Windows.Forms.Label()
        Me.lblGasPpm = New System.Windows.Forms.Label()
        Me.lblKeihiMgKg = New System.Windows.Forms.Label()
        Me.lblKeikouMgKg = New System.Windows.Forms.Label()
        Me.cmbHanpukuBakuro = New System.Windows.Forms.ComboBox()
        Me.cmbTankaiBakuro = New System.Windows.Forms.ComboBox()
        Me.cmbSeisyokuDokuseiJyunyuueikyou = New System.Windows.Forms.ComboBox()
        Me.lblSeisyokuDokuseiJyunyuueikyou = New System.Windows.Forms.Label()
        Me.cmbKyuuinseiKokyuukiYuugaisei = New System.Windows.Forms.ComboBox()
        Me.lblKyuuinseiKokyuukiYuugaisei = New System.Windows.Forms.Label()
        Me.cmbSeisyokuDokusei = New System.Windows.Forms.ComboBox()
        Me.lblSeisyokuDokusei = New System.Windows.Forms.Label()
        Me.cmbHatugansei = New System.Windows.Forms.ComboBox()
        Me.lblHatugansei = New System.Windows.Forms.Label()
        Me.cmbSeisyokuSaibouHeniGendsei = New System.Windows.Forms.ComboBox()
        Me.lblSeisyokuSaibouHeniGendsei = New System.Windows.Forms.Label()
        Me.cmbHifuKansasei = New System.Windows.Forms.ComboBox()
        Me.lblHifuKansasei = New System.Windows.Forms.Label()
        Me.cmbKokyuukiKansasei = New System.Windows.Forms.ComboBox()
        Me.lblKokyuukiKansasei = New System.Windows.Forms.Label()
        Me.cmbMeSonsyousei = New System.Windows.Forms.ComboBox()
        Me.lblMeSigekisei = New System.Windows.Forms.Label()
        Me.lblMeSonsyousei = New System.Windows.Forms.Label()
        Me.cmbHifuFusyokuSigekisei = New System.Windows.Forms.ComboBox()
        Me.lblHifuFusyokuSigekisei = New System.Windows.Forms.Label()
        Me.txtFunzinMist = New System.Windows.Forms.TextBox()
        Me.cmbFunzinMist = New System.Windows.Forms.ComboBox()
        Me.txtJyoukiPpm = New System.Windows.Forms.TextBox()
        Me.lblFunzinMist = New System.Windows.Forms.Label()
        Me.txtJyouki = New System.Windows.Forms.TextBox()
        Me.cmbJyouki = New System.Windows.Forms.ComboBox()
        Me.lblJyouki = New System.Windows.Forms.Label()
        Me.txtGas = New System.Windows.Forms.TextBox()
        Me.cmbGas = New System.Windows.Forms.ComboBox()
        Me.lblGas = New System.Windows.Forms.Label()
        Me.txtKeihi = New System.Windows.Forms.TextBox()
        Me.cmbKeihi = New System.Windows.Forms.ComboBox()
        Me.lblKeihi = New System.Windows.Forms.Label()
        Me.txtKeikou = New System.Windows.Forms.TextBox()
        Me.cmbKeikou = New System.Windows.Forms.ComboBox()
        Me.lblKeikou = New System.Windows.Forms.Label()
        Me.kankyou = New System.Windows.Forms.TabPage()
        Me.tlpKankyouYougaisei = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKankyouKoumoku = New System.Windows.Forms.Label()
        Me.lblKankyouBunruiKekka = New System.Windows.Forms.Label()
        Me.lblKankyouDokuseichi = New System.Windows.Forms.Label()
        Me.lblKankyouKoukyo = New System.Windows.Forms.Label()
        Me.pnlKankyouYougaisei = New System.Windows.Forms.Panel()
        Me.gbxKankyouYougaisei = New System.Windows.Forms.GroupBox()
        Me.cmbKyuusokubunkaisei = New System.Windows.Forms.ComboBox()
        Me.txtDokuseiJyoritsuKyuusei = New System.Windows.Forms.TextBox()
        Me.lblDokuseiJyoritsuKyuusei = New System.Windows.Forms.Label()
        Me.lblKyuusokubunkaisei = New System.Windows.Forms.Label()
        Me.txtDokuseiJyoritsuChoukikan = New System.Windows.Forms.TextBox()
        Me.lblDokuseiJyoritsuChoukikan = New System.Windows.Forms.Label()
        Me.lblNOECAlgae = New System.Windows.Forms.Label()
        Me.lblNOECCrustacean = New System.Windows.Forms.Label()
        Me.lblNOECFish = New System.Windows.Forms.Label()
        Me.lblEC50Algae = New System.Windows.Forms.Label()
        Me.lblEC50Crustacean = New System.Windows.Forms.Label()
        Me.lblLC50Fish = New System.Windows.Forms.Label()
        Me.btnOzone = New System.Windows.Forms.Button()
        Me.btnSuiseiKankyouChouzikan = New System.Windows.Forms.Button()
        Me.btnSuiseiKankyouKyuusei = New System.Windows.Forms.Button()
        Me.lblSuiseiKankyouChouzikanMgLSourui = New System.Windows.Forms.Label()
        Me.lblSuiseiKankyouKyuuseiMgLSourui = New System.Windows.Forms.Label()
        Me.lblSuiseiKankyouChouzikanMgLKoukakurui = New System.Windows.Forms.Label()
        Me.lblSuiseiKankyouKyuuseiMgLKoukakurui = New System.Windows.Forms.Label()
        Me.lblSuiseiKankyouChouzikanMgLGyorui = New System.Windows.Forms.Label()
        Me.lblSuiseiKankyouKyuuseiMgLGyorui = New System.Windows.Forms.Label()
        Me.txtSuiseiKankyouChouzikanSourui = New System.Windows.Forms.TextBox()
        Me.txtSuiseiKankyouKyuuseiSourui = New System.Windows.Forms.TextBox()
        Me.txtSuiseiKankyouChouzikanKoukakurui = New System.Windows.Forms.TextBox()
        Me.txtSuiseiKankyouChouzikanGyorui = New System.Windows.Forms.TextBox()
        Me.txtSuiseiKankyouKyuuseiKoukakurui = New System.Windows.Forms.TextBox()
        Me.txtSuiseiKankyouKyuuseiGyorui = New System.Windows.Forms.TextBox()
        Me.cmbOzone = New System.Windows.Forms.ComboBox()
        Me.lblOzone = New System.Windows.Forms.Label()
        Me.cmbSuiseiKankyouChouzikan = New System.Windows.Forms.ComboBox()
        Me.lblSuiseiKankyouChouzikan = New System.Windows.Forms.Label()
        Me.cmbSuiseiKankyouKyuusei = New System.Windows.Forms.ComboBox()
        Me.lblSuiseiKankyouKyuusei = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnChemicalBasic = New System.Windows.Forms.Button()
        Me.btnEntry = New System.Windows.Forms.Button()
        Me.lblChemicalGhsBunrui = New System.Windows.Forms.Label()
        Me.mspHelp.SuspendLayout()
        Me.gbxCas.SuspendLayout()
        Me.gbxGhsBunrui.SuspendLayout()
        Me.tbcGhsBunrui.SuspendLayout()
        Me.Kikensei.SuspendLayout()
        Me.tlpPhysicalScience.SuspendLayout()
        Me.pnlPhysicalScience.SuspendLayout()
        Me.gbxPhysicalScience.SuspendLayout()
        Me.kenkou.SuspendLayout()
        Me.tlpKenkouYuugaisei.SuspendLayout()
        Me.pnlKenkouYuugaisei.SuspendLayout()
        Me.gbxKenkouYuugaisei.SuspendLayout()
        Me.kankyou.SuspendLayout()
        Me.tlpKankyouYougaisei.SuspendLayout()
        Me.pnlKankyouYougaisei.SuspendLayout()
        Me.gbxKankyouYougaisei.SuspendLayout()
        Me.SuspendLayout()
        '
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(1009, 24)
        Me.mspHelp.TabIndex = 0
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'gbxCas
        '
        Me.gbxCas.Controls.Add(Me.txtbstNo)
        Me.gbxCas.Controls.Add(Me.lblbstNo)
        Me.gbxCas.Controls.Add(Me.cmbReference)
        Me.gbxCas.Controls.Add(Me.lblReference)
        Me.gbxCas.Controls.Add(Me.txtChemicalName)
        Me.gbxCas.Controls.Add(Me.lblChemicalName)
        Me.gbxCas.Controls.Add(Me.txtCasNo)
        Me.gbxCas.Controls.Add(Me.lblCasNo)
        Me.gbxCas.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxCas.Location = New System.Drawing.Point(10, 70)
        Me.gbxCas.Name = "gbxCas"
        Me.gbxCas.Size = New System.Drawing.Size(990, 155)
        Me.gbxCas.TabIndex = 0
        Me.gbxCas.TabStop = False
        '
        'txtbstNo
        '
        Me.txtbstNo.Location = New System.Drawing.Point(140, 25)
        Me.txtbstNo.MaxLength = 11
        Me.txtbstNo.Name = "txtbstNo"
        Me.txtbstNo.ReadOnly = True
        Me.txtbstNo.Size = New System.Drawing.Size(95, 21)
        Me.txtbstNo.TabIndex = 5
        Me.txtbstNo.TabStop = False
        '
        'lblbstNo
        '
        Me.lblbstNo.AutoSize = True
        Me.lblbstNo.Location = New System.Drawing.Point(15, 28)
        Me.lblbstNo.Name = "lblbstNo"
        Me.lblbstNo.Size = New System.Drawing.Size(115, 14)
        Me.lblbstNo.TabIndex = 4
        Me.lblbstNo.Text = "Substance number"
        '
        'cmbReference
        '
        Me.cmbReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReference.FormattingEnabled = True
        Me.cmbReference.Items.AddRange(New Object() {"Its company data ", "NITE", "CLP", "KMA"})
        Me.cmbReference.Location = New System.Drawing.Point(140, 115)
        Me.cmbReference.Name = "cmbReference"
        Me.cmbReference.Size = New System.Drawing.Size(160, 22)
        Me.cmbReference.TabIndex = 3
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(15, 118)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(48, 14)
        Me.lblReference.TabIndex = 0
        Me.lblReference.Text = "Source"
        '
        'txtChemicalName
        '
        Me.txtChemicalName.Location = New System.Drawing.Point(140, 85)
        Me.txtChemicalName.Name = "txtChemicalName"
        Me.txtChemicalName.ReadOnly = True
        Me.txtChemicalName.Size = New System.Drawing.Size(835, 21)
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
        'gbxGhsBunrui
        '
        Me.gbxGhsBunrui.Controls.Add(Me.tbcGhsBunrui)
        Me.gbxGhsBunrui.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxGhsBunrui.Location = New System.Drawing.Point(10, 230)
        Me.gbxGhsBunrui.Name = "gbxGhsBunrui"
        Me.gbxGhsBunrui.Size = New System.Drawing.Size(990, 390)
        Me.gbxGhsBunrui.TabIndex = 1
        Me.gbxGhsBunrui.TabStop = False
        '
        'tbcGhsBunrui
        '
        Me.tbcGhsBunrui.Controls.Add(Me.Kikensei)
        Me.tbcGhsBunrui.Controls.Add(Me.kenkou)
        Me.tbcGhsBunrui.Controls.Add(Me.kankyou)
        Me.tbcGhsBunrui.Location = New System.Drawing.Point(15, 20)
        Me.tbcGhsBunrui.Name = "tbcGhsBunrui"
        Me.tbcGhsBunrui.SelectedIndex = 0
        Me.tbcGhsBunrui.Size = New System.Drawing.Size(965, 355)
        Me.tbcGhsBunrui.TabIndex = 4
        '
        'Kikensei
        '
        Me.Kikensei.BackColor = System.Drawing.SystemColors.Control
        Me.Kikensei.Controls.Add(Me.tlpPhysicalScience)
        Me.Kikensei.Controls.Add(Me.pnlPhysicalScience)
        Me.Kikensei.Location = New System.Drawing.Point(4, 24)
        Me.Kikensei.Name = "Kikensei"
        Me.Kikensei.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Kikensei.Size = New System.Drawing.Size(957, 327)
        Me.Kikensei.TabIndex = 0
        Me.Kikensei.Text = "Physical hazards"
        '
        'tlpPhysicalScience
        '
        Me.tlpPhysicalScience.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tlpPhysicalScience.ColumnCount = 3
        Me.tlpPhysicalScience.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 475.0!))
        Me.tlpPhysicalScience.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.tlpPhysicalScience.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPhysicalScience.Controls.Add(Me.lblKikenseiBunruiKekka, 1, 0)
        Me.tlpPhysicalScience.Controls.Add(Me.lblKikenseiKonkyo, 2, 0)
        Me.tlpPhysicalScience.Controls.Add(Me.lblKikenseiKoumoku, 0, 0)
        Me.tlpPhysicalScience.Location = New System.Drawing.Point(5, 10)
        Me.tlpPhysicalScience.Name = "tlpPhysicalScience"
        Me.tlpPhysicalScience.RowCount = 1
        Me.tlpPhysicalScience.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPhysicalScience.Size = New System.Drawing.Size(930, 20)
        Me.tlpPhysicalScience.TabIndex = 2
        '
        'lblKikenseiBunruiKekka
        '
        Me.lblKikenseiBunruiKekka.AutoSize = True
        Me.lblKikenseiBunruiKekka.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKikenseiBunruiKekka.Location = New System.Drawing.Point(478, 0)
        Me.lblKikenseiBunruiKekka.Name = "lblKikenseiBunruiKekka"
        Me.lblKikenseiBunruiKekka.Size = New System.Drawing.Size(153, 15)
        Me.lblKikenseiBunruiKekka.TabIndex = 0
        Me.lblKikenseiBunruiKekka.Text = "Classification result"
        '
        'lblKikenseiKonkyo
        '
        Me.lblKikenseiKonkyo.AutoSize = True
        Me.lblKikenseiKonkyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKikenseiKonkyo.Location = New System.Drawing.Point(698, 0)
        Me.lblKikenseiKonkyo.Name = "lblKikenseiKonkyo"
        Me.lblKikenseiKonkyo.Size = New System.Drawing.Size(46, 15)
        Me.lblKikenseiKonkyo.TabIndex = 0
        Me.lblKikenseiKonkyo.Text = "Basis"
        '
        'lblKikenseiKoumoku
        '
        Me.lblKikenseiKoumoku.AutoSize = True
        Me.lblKikenseiKoumoku.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKikenseiKoumoku.Location = New System.Drawing.Point(3, 0)
        Me.lblKikenseiKoumoku.Name = "lblKikenseiKoumoku"
        Me.lblKikenseiKoumoku.Size = New System.Drawing.Size(39, 15)
        Me.lblKikenseiKoumoku.TabIndex = 0
        Me.lblKikenseiKoumoku.Text = "Item"
        '
        'pnlPhysicalScience
        '
        Me.pnlPhysicalScience.AutoScroll = True
        Me.pnlPhysicalScience.Controls.Add(Me.gbxPhysicalScience)
        Me.pnlPhysicalScience.Location = New System.Drawing.Point(0, 35)
        Me.pnlPhysicalScience.Name = "pnlPhysicalScience"
        Me.pnlPhysicalScience.Size = New System.Drawing.Size(955, 283)
        Me.pnlPhysicalScience.TabIndex = 4
        '
        'gbxPhysicalScience
        '
        Me.gbxPhysicalScience.BackColor = System.Drawing.SystemColors.Control
        Me.gbxPhysicalScience.Controls.Add(Me.btnDonseikaBakuhatubutu)
        Me.gbxPhysicalScience.Controls.Add(Me.btnKinzokuFusyokuseiBussitu)
        Me.gbxPhysicalScience.Controls.Add(Me.btnYuukikaSankabutu)
        Me.gbxPhysicalScience.Controls.Add(Me.btnSankaseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.btnSankaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.btnMizuHannouKanenseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.btnJikoHatunetuseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.btnSizenHakkaseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.btnSizenHakkaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.btnJikoHannouseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.btnKanenseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.btnInkaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.btnKouatsuGas)
        Me.gbxPhysicalScience.Controls.Add(Me.btnSinenseiOrSankaseiGas)
        Me.gbxPhysicalScience.Controls.Add(Me.btnAerosol)
        Me.gbxPhysicalScience.Controls.Add(Me.btnKanenseiOrInkaseiGas)
        Me.gbxPhysicalScience.Controls.Add(Me.btnBakuhatubutu)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbDonseikaBakuhatubutu)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbKinzokuFusyokuseiBussitu)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbYuukikaSankabutu)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbSankaseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbSankaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbMizuHannouKanenseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbJikoHatunetuseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbSizenHakkaseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbSizenHakkaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbJikoHannouseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbKanenseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbInkaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbKouatsuGas)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbSinenseiOrSankaseiGas)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbAerosol)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbKanenseiOrInkaseiGas)
        Me.gbxPhysicalScience.Controls.Add(Me.cmbBakuhatubutu)
        Me.gbxPhysicalScience.Controls.Add(Me.lblDonseikaBakuhatubutu)
        Me.gbxPhysicalScience.Controls.Add(Me.lblKinzokuFusyokuseiBussitu)
        Me.gbxPhysicalScience.Controls.Add(Me.lblYuukikaSankabutu)
        Me.gbxPhysicalScience.Controls.Add(Me.lblSankaseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.lblSankaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.lblMizuHannouKanenseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.lblJikoHatunetuseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.lblSizenHakkaseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.lblSizenHakkaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.lblJikoHannouseiKagakuhin)
        Me.gbxPhysicalScience.Controls.Add(Me.lblKanenseiKotai)
        Me.gbxPhysicalScience.Controls.Add(Me.lblInkaseiEkitai)
        Me.gbxPhysicalScience.Controls.Add(Me.lblKouatsuGas)
        Me.gbxPhysicalScience.Controls.Add(Me.lblSinenseiOrSankaseiGas)
        Me.gbxPhysicalScience.Controls.Add(Me.lblAerosol)
        Me.gbxPhysicalScience.Controls.Add(Me.lblKanenseiOrInkaseiGasCaution)
        Me.gbxPhysicalScience.Controls.Add(Me.lblKanenseiOrInkaseiGas)
        Me.gbxPhysicalScience.Controls.Add(Me.lblBakuhatubutu)
        Me.gbxPhysicalScience.Location = New System.Drawing.Point(5, -5)
        Me.gbxPhysicalScience.Name = "gbxPhysicalScience"
        Me.gbxPhysicalScience.Size = New System.Drawing.Size(930, 445)
        Me.gbxPhysicalScience.TabIndex = 3
        Me.gbxPhysicalScience.TabStop = False
        '
        'btnDonseikaBakuhatubutu
        '
        Me.btnDonseikaBakuhatubutu.Location = New System.Drawing.Point(695, 415)
        Me.btnDonseikaBakuhatubutu.Name = "btnDonseikaBakuhatubutu"
        Me.btnDonseikaBakuhatubutu.Size = New System.Drawing.Size(230, 23)
        Me.btnDonseikaBakuhatubutu.TabIndex = 38
        Me.btnDonseikaBakuhatubutu.Text = "Classification basis"
        Me.btnDonseikaBakuhatubutu.UseVisualStyleBackColor = True
        '
        'btnKinzokuFusyokuseiBussitu
        '
        Me.btnKinzokuFusyokuseiBussitu.Location = New System.Drawing.Point(695, 390)
        Me.btnKinzokuFusyokuseiBussitu.Name = "btnKinzokuFusyokuseiBussitu"
        Me.btnKinzokuFusyokuseiBussitu.Size = New System.Drawing.Size(230, 23)
        Me.btnKinzokuFusyokuseiBussitu.TabIndex = 36
        Me.btnKinzokuFusyokuseiBussitu.Text = "Classification basis"
        Me.btnKinzokuFusyokuseiBussitu.UseVisualStyleBackColor = True
        '
        'btnYuukikaSankabutu
        '
        Me.btnYuukikaSankabutu.Location = New System.Drawing.Point(695, 365)
        Me.btnYuukikaSankabutu.Name = "btnYuukikaSankabutu"
        Me.btnYuukikaSankabutu.Size = New System.Drawing.Size(230, 23)
        Me.btnYuukikaSankabutu.TabIndex = 34
        Me.btnYuukikaSankabutu.Text = "Classification basis"
        Me.btnYuukikaSankabutu.UseVisualStyleBackColor = True
        '
        'btnSankaseiKotai
        '
        Me.btnSankaseiKotai.Location = New System.Drawing.Point(695, 340)
        Me.btnSankaseiKotai.Name = "btnSankaseiKotai"
        Me.btnSankaseiKotai.Size = New System.Drawing.Size(230, 23)
        Me.btnSankaseiKotai.TabIndex = 32
        Me.btnSankaseiKotai.Text = "Classification basis"
        Me.btnSankaseiKotai.UseVisualStyleBackColor = True
        '
        'btnSankaseiEkitai
        '
        Me.btnSankaseiEkitai.Location = New System.Drawing.Point(695, 315)
        Me.btnSankaseiEkitai.Name = "btnSankaseiEkitai"
        Me.btnSankaseiEkitai.Size = New System.Drawing.Size(230, 23)
        Me.btnSankaseiEkitai.TabIndex = 30
        Me.btnSankaseiEkitai.Text = "Classification basis"
        Me.btnSankaseiEkitai.UseVisualStyleBackColor = True
        '
        'btnMizuHannouKanenseiKagakuhin
        '
        Me.btnMizuHannouKanenseiKagakuhin.Location = New System.Drawing.Point(695, 290)
        Me.btnMizuHannouKanenseiKagakuhin.Name = "btnMizuHannouKanenseiKagakuhin"
        Me.btnMizuHannouKanenseiKagakuhin.Size = New System.Drawing.Size(230, 23)
        Me.btnMizuHannouKanenseiKagakuhin.TabIndex = 28
        Me.btnMizuHannouKanenseiKagakuhin.Text = "Classification basis"
        Me.btnMizuHannouKanenseiKagakuhin.UseVisualStyleBackColor = True
        '
        'btnJikoHatunetuseiKagakuhin
        '
        Me.btnJikoHatunetuseiKagakuhin.Location = New System.Drawing.Point(695, 265)
        Me.btnJikoHatunetuseiKagakuhin.Name = "btnJikoHatunetuseiKagakuhin"
        Me.btnJikoHatunetuseiKagakuhin.Size = New System.Drawing.Size(230, 23)
        Me.btnJikoHatunetuseiKagakuhin.TabIndex = 26
        Me.btnJikoHatunetuseiKagakuhin.Text = "Classification basis"
        Me.btnJikoHatunetuseiKagakuhin.UseVisualStyleBackColor = True
        '
        'btnSizenHakkaseiKotai
        '
        Me.btnSizenHakkaseiKotai.Location = New System.Drawing.Point(695, 240)
        Me.btnSizenHakkaseiKotai.Name = "btnSizenHakkaseiKotai"
        Me.btnSizenHakkaseiKotai.Size = New System.Drawing.Size(230, 23)
        Me.btnSizenHakkaseiKotai.TabIndex = 24
        Me.btnSizenHakkaseiKotai.Text = "Classification basis"
        Me.btnSizenHakkaseiKotai.UseVisualStyleBackColor = True
        '
        'btnSizenHakkaseiEkitai
        '
        Me.btnSizenHakkaseiEkitai.Location = New System.Drawing.Point(695, 215)
        Me.btnSizenHakkaseiEkitai.Name = "btnSizenHakkaseiEkitai"
        Me.btnSizenHakkaseiEkitai.Size = New System.Drawing.Size(230, 23)
        Me.btnSizenHakkaseiEkitai.TabIndex = 22
        Me.btnSizenHakkaseiEkitai.Text = "Classification basis"
        Me.btnSizenHakkaseiEkitai.UseVisualStyleBackColor = True
        '
        'btnJikoHannouseiKagakuhin
        '
        Me.btnJikoHannouseiKagakuhin.Location = New System.Drawing.Point(695, 190)
        Me.btnJikoHannouseiKagakuhin.Name = "btnJikoHannouseiKagakuhin"
        Me.btnJikoHannouseiKagakuhin.Size = New System.Drawing.Size(230, 23)
        Me.btnJikoHannouseiKagakuhin.TabIndex = 20
        Me.btnJikoHannouseiKagakuhin.Text = "Classification basis"
        Me.btnJikoHannouseiKagakuhin.UseVisualStyleBackColor = True
        '
        'btnKanenseiKotai
        '
        Me.btnKanenseiKotai.Location = New System.Drawing.Point(695, 165)
        Me.btnKanenseiKotai.Name = "btnKanenseiKotai"
        Me.btnKanenseiKotai.Size = New System.Drawing.Size(230, 23)
        Me.btnKanenseiKotai.TabIndex = 18
        Me.btnKanenseiKotai.Text = "Classification basis"
        Me.btnKanenseiKotai.UseVisualStyleBackColor = True
        '
        'btnInkaseiEkitai
        '
        Me.btnInkaseiEkitai.Location = New System.Drawing.Point(695, 140)
        Me.btnInkaseiEkitai.Name = "btnInkaseiEkitai"
        Me.btnInkaseiEkitai.Size = New System.Drawing.Size(230, 23)
        Me.btnInkaseiEkitai.TabIndex = 16
        Me.btnInkaseiEkitai.Text = "Classification basis"
        Me.btnInkaseiEkitai.UseVisualStyleBackColor = True
        '
        'btnKouatsuGas
        '
        Me.btnKouatsuGas.Location = New System.Drawing.Point(695, 115)
        Me.btnKouatsuGas.Name = "btnKouatsuGas"
        Me.btnKouatsuGas.Size = New System.Drawing.Size(230, 23)
        Me.btnKouatsuGas.TabIndex = 14
        Me.btnKouatsuGas.Text = "Classification basis"
        Me.btnKouatsuGas.UseVisualStyleBackColor = True
        '
        'btnSinenseiOrSankaseiGas
        '
        Me.btnSinenseiOrSankaseiGas.Location = New System.Drawing.Point(695, 90)
        Me.btnSinenseiOrSankaseiGas.Name = "btnSinenseiOrSankaseiGas"
        Me.btnSinenseiOrSankaseiGas.Size = New System.Drawing.Size(230, 23)
        Me.btnSinenseiOrSankaseiGas.TabIndex = 12
        Me.btnSinenseiOrSankaseiGas.Text = "Classification basis"
        Me.btnSinenseiOrSankaseiGas.UseVisualStyleBackColor = True
        '
        'btnAerosol
        '
        Me.btnAerosol.Location = New System.Drawing.Point(695, 65)
        Me.btnAerosol.Name = "btnAerosol"
        Me.btnAerosol.Size = New System.Drawing.Size(230, 23)
        Me.btnAerosol.TabIndex = 10
        Me.btnAerosol.Text = "Classification basis"
        Me.btnAerosol.UseVisualStyleBackColor = True
        '
        'btnKanenseiOrInkaseiGas
        '
        Me.btnKanenseiOrInkaseiGas.Location = New System.Drawing.Point(695, 40)
        Me.btnKanenseiOrInkaseiGas.Name = "btnKanenseiOrInkaseiGas"
        Me.btnKanenseiOrInkaseiGas.Size = New System.Drawing.Size(230, 23)
        Me.btnKanenseiOrInkaseiGas.TabIndex = 8
        Me.btnKanenseiOrInkaseiGas.Text = "Classification basis"
        Me.btnKanenseiOrInkaseiGas.UseVisualStyleBackColor = True
        '
        'btnBakuhatubutu
        '
        Me.btnBakuhatubutu.Location = New System.Drawing.Point(695, 15)
        Me.btnBakuhatubutu.Name = "btnBakuhatubutu"
        Me.btnBakuhatubutu.Size = New System.Drawing.Size(230, 23)
        Me.btnBakuhatubutu.TabIndex = 6
        Me.btnBakuhatubutu.Text = "Classification basis"
        Me.btnBakuhatubutu.UseVisualStyleBackColor = True
        '
        'cmbDonseikaBakuhatubutu
        '
        Me.cmbDonseikaBakuhatubutu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDonseikaBakuhatubutu.FormattingEnabled = True
        Me.cmbDonseikaBakuhatubutu.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "分類対象外", "分類できない", "区分外"})
        Me.cmbDonseikaBakuhatubutu.Location = New System.Drawing.Point(475, 415)
        Me.cmbDonseikaBakuhatubutu.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDonseikaBakuhatubutu.Name = "cmbDonseikaBakuhatubutu"
        Me.cmbDonseikaBakuhatubutu.Size = New System.Drawing.Size(215, 22)
        Me.cmbDonseikaBakuhatubutu.TabIndex = 39
        '
        'cmbKinzokuFusyokuseiBussitu
        '
        Me.cmbKinzokuFusyokuseiBussitu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKinzokuFusyokuseiBussitu.FormattingEnabled = True
        Me.cmbKinzokuFusyokuseiBussitu.Items.AddRange(New Object() {"区分1", "分類対象外", "分類できない", "区分外"})
        Me.cmbKinzokuFusyokuseiBussitu.Location = New System.Drawing.Point(475, 390)
        Me.cmbKinzokuFusyokuseiBussitu.Name = "cmbKinzokuFusyokuseiBussitu"
        Me.cmbKinzokuFusyokuseiBussitu.Size = New System.Drawing.Size(215, 22)
        Me.cmbKinzokuFusyokuseiBussitu.TabIndex = 35
        '
        'cmbYuukikaSankabutu
        '
        Me.cmbYuukikaSankabutu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYuukikaSankabutu.FormattingEnabled = True
        Me.cmbYuukikaSankabutu.Items.AddRange(New Object() {"ﾀｲﾌﾟA", "ﾀｲﾌﾟB", "ﾀｲﾌﾟC", "ﾀｲﾌﾟD", "ﾀｲﾌﾟE", "ﾀｲﾌﾟF", "ﾀｲﾌﾟG", "分類対象外", "分類できない", "区分外"})
        Me.cmbYuukikaSankabutu.Location = New System.Drawing.Point(475, 365)
        Me.cmbYuukikaSankabutu.Name = "cmbYuukikaSankabutu"
        Me.cmbYuukikaSankabutu.Size = New System.Drawing.Size(215, 22)
        Me.cmbYuukikaSankabutu.TabIndex = 33
        '
        'cmbSankaseiKotai
        '
        Me.cmbSankaseiKotai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSankaseiKotai.FormattingEnabled = True
        Me.cmbSankaseiKotai.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "分類対象外", "分類できない", "区分外"})
        Me.cmbSankaseiKotai.Location = New System.Drawing.Point(475, 340)
        Me.cmbSankaseiKotai.Name = "cmbSankaseiKotai"
        Me.cmbSankaseiKotai.Size = New System.Drawing.Size(215, 22)
        Me.cmbSankaseiKotai.TabIndex = 31
        '
        'cmbSankaseiEkitai
        '
        Me.cmbSankaseiEkitai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSankaseiEkitai.FormattingEnabled = True
        Me.cmbSankaseiEkitai.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "分類対象外", "分類できない", "区分外"})
        Me.cmbSankaseiEkitai.Location = New System.Drawing.Point(475, 315)
        Me.cmbSankaseiEkitai.Name = "cmbSankaseiEkitai"
        Me.cmbSankaseiEkitai.Size = New System.Drawing.Size(215, 22)
        Me.cmbSankaseiEkitai.TabIndex = 29
        '
        'cmbMizuHannouKanenseiKagakuhin
        '
        Me.cmbMizuHannouKanenseiKagakuhin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMizuHannouKanenseiKagakuhin.FormattingEnabled = True
        Me.cmbMizuHannouKanenseiKagakuhin.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "分類対象外", "分類できない", "区分外"})
        Me.cmbMizuHannouKanenseiKagakuhin.Location = New System.Drawing.Point(475, 290)
        Me.cmbMizuHannouKanenseiKagakuhin.Name = "cmbMizuHannouKanenseiKagakuhin"
        Me.cmbMizuHannouKanenseiKagakuhin.Size = New System.Drawing.Size(215, 22)
        Me.cmbMizuHannouKanenseiKagakuhin.TabIndex = 27
        '
        'cmbJikoHatunetuseiKagakuhin
        '
        Me.cmbJikoHatunetuseiKagakuhin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJikoHatunetuseiKagakuhin.FormattingEnabled = True
        Me.cmbJikoHatunetuseiKagakuhin.Items.AddRange(New Object() {"区分1", "区分2", "分類対象外", "分類できない", "区分外"})
        Me.cmbJikoHatunetuseiKagakuhin.Location = New System.Drawing.Point(475, 265)
        Me.cmbJikoHatunetuseiKagakuhin.Name = "cmbJikoHatunetuseiKagakuhin"
        Me.cmbJikoHatunetuseiKagakuhin.Size = New System.Drawing.Size(215, 22)
        Me.cmbJikoHatunetuseiKagakuhin.TabIndex = 25
        '
        'cmbSizenHakkaseiKotai
        '
        Me.cmbSizenHakkaseiKotai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSizenHakkaseiKotai.FormattingEnabled = True
        Me.cmbSizenHakkaseiKotai.Items.AddRange(New Object() {"区分1", "分類対象外", "分類できない", "区分外"})
        Me.cmbSizenHakkaseiKotai.Location = New System.Drawing.Point(475, 240)
        Me.cmbSizenHakkaseiKotai.Name = "cmbSizenHakkaseiKotai"
        Me.cmbSizenHakkaseiKotai.Size = New System.Drawing.Size(215, 22)
        Me.cmbSizenHakkaseiKotai.TabIndex = 23
        '
        'cmbSizenHakkaseiEkitai
        '
        Me.cmbSizenHakkaseiEkitai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSizenHakkaseiEkitai.FormattingEnabled = True
        Me.cmbSizenHakkaseiEkitai.Items.AddRange(New Object() {"区分1", "分類対象外", "分類できない", "区分外"})
        Me.cmbSizenHakkaseiEkitai.Location = New System.Drawing.Point(475, 215)
        Me.cmbSizenHakkaseiEkitai.Name = "cmbSizenHakkaseiEkitai"
        Me.cmbSizenHakkaseiEkitai.Size = New System.Drawing.Size(215, 22)
        Me.cmbSizenHakkaseiEkitai.TabIndex = 21
        '
        'cmbJikoHannouseiKagakuhin
        '
        Me.cmbJikoHannouseiKagakuhin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJikoHannouseiKagakuhin.FormattingEnabled = True
        Me.cmbJikoHannouseiKagakuhin.Items.AddRange(New Object() {"ﾀｲﾌﾟA", "ﾀｲﾌﾟB", "ﾀｲﾌﾟC", "ﾀｲﾌﾟD", "ﾀｲﾌﾟE", "ﾀｲﾌﾟF", "ﾀｲﾌﾟG", "分類対象外", "分類できない", "区分外"})
        Me.cmbJikoHannouseiKagakuhin.Location = New System.Drawing.Point(475, 190)
        Me.cmbJikoHannouseiKagakuhin.Name = "cmbJikoHannouseiKagakuhin"
        Me.cmbJikoHannouseiKagakuhin.Size = New System.Drawing.Size(215, 22)
        Me.cmbJikoHannouseiKagakuhin.TabIndex = 19
        '
        'cmbKanenseiKotai
        '
        Me.cmbKanenseiKotai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKanenseiKotai.FormattingEnabled = True
        Me.cmbKanenseiKotai.Items.AddRange(New Object() {"区分1", "区分2", "分類対象外", "分類できない", "区分外"})
        Me.cmbKanenseiKotai.Location = New System.Drawing.Point(475, 165)
        Me.cmbKanenseiKotai.Name = "cmbKanenseiKotai"
        Me.cmbKanenseiKotai.Size = New System.Drawing.Size(215, 22)
        Me.cmbKanenseiKotai.TabIndex = 17
        '
        'cmbInkaseiEkitai
        '
        Me.cmbInkaseiEkitai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInkaseiEkitai.FormattingEnabled = True
        Me.cmbInkaseiEkitai.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "分類対象外", "分類できない", "区分外"})
        Me.cmbInkaseiEkitai.Location = New System.Drawing.Point(475, 140)
        Me.cmbInkaseiEkitai.Name = "cmbInkaseiEkitai"
        Me.cmbInkaseiEkitai.Size = New System.Drawing.Size(215, 22)
        Me.cmbInkaseiEkitai.TabIndex = 15
        '
        'cmbKouatsuGas
        '
        Me.cmbKouatsuGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKouatsuGas.FormattingEnabled = True
        Me.cmbKouatsuGas.Items.AddRange(New Object() {"圧縮", "液化", "深冷液化", "溶解", "分類対象外", "分類できない", "区分外"})
        Me.cmbKouatsuGas.Location = New System.Drawing.Point(475, 115)
        Me.cmbKouatsuGas.Name = "cmbKouatsuGas"
        Me.cmbKouatsuGas.Size = New System.Drawing.Size(215, 22)
        Me.cmbKouatsuGas.TabIndex = 13
        '
        'cmbSinenseiOrSankaseiGas
        '
        Me.cmbSinenseiOrSankaseiGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSinenseiOrSankaseiGas.FormattingEnabled = True
        Me.cmbSinenseiOrSankaseiGas.Items.AddRange(New Object() {"区分1", "分類対象外", "分類できない", "区分外"})
        Me.cmbSinenseiOrSankaseiGas.Location = New System.Drawing.Point(475, 90)
        Me.cmbSinenseiOrSankaseiGas.Name = "cmbSinenseiOrSankaseiGas"
        Me.cmbSinenseiOrSankaseiGas.Size = New System.Drawing.Size(215, 22)
        Me.cmbSinenseiOrSankaseiGas.TabIndex = 11
        '
        'cmbAerosol
        '
        Me.cmbAerosol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAerosol.FormattingEnabled = True
        Me.cmbAerosol.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "分類対象外", "分類できない", "区分外"})
        Me.cmbAerosol.Location = New System.Drawing.Point(475, 65)
        Me.cmbAerosol.Name = "cmbAerosol"
        Me.cmbAerosol.Size = New System.Drawing.Size(215, 22)
        Me.cmbAerosol.TabIndex = 9
        '
        'cmbKanenseiOrInkaseiGas
        '
        Me.cmbKanenseiOrInkaseiGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKanenseiOrInkaseiGas.FormattingEnabled = True
        Me.cmbKanenseiOrInkaseiGas.Items.AddRange(New Object() {"区分1+自然発火性ガス+A", "区分1+自然発火性ガス+B", "区分1+自然発火性ガス", "区分1+A", "区分1+B", "区分1", "区分2+自然発火性ガス+A", "区分2+自然発火性ガス+B", "区分2+自然発火性ガス", "区分2+A", "区分2+B", "区分2", "分類対象外", "分類できない", "区分外"})
        Me.cmbKanenseiOrInkaseiGas.Location = New System.Drawing.Point(475, 40)
        Me.cmbKanenseiOrInkaseiGas.Name = "cmbKanenseiOrInkaseiGas"
        Me.cmbKanenseiOrInkaseiGas.Size = New System.Drawing.Size(215, 22)
        Me.cmbKanenseiOrInkaseiGas.TabIndex = 7
        '
        'cmbBakuhatubutu
        '
        Me.cmbBakuhatubutu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBakuhatubutu.FormattingEnabled = True
        Me.cmbBakuhatubutu.Items.AddRange(New Object() {"等級1.1", "等級1.2", "等級1.3", "等級1.4", "等級1.5", "等級1.6", "分類対象外", "分類できない", "区分外"})
        Me.cmbBakuhatubutu.Location = New System.Drawing.Point(475, 15)
        Me.cmbBakuhatubutu.Name = "cmbBakuhatubutu"
        Me.cmbBakuhatubutu.Size = New System.Drawing.Size(215, 22)
        Me.cmbBakuhatubutu.TabIndex = 40
        '
        'lblDonseikaBakuhatubutu
        '
        Me.lblDonseikaBakuhatubutu.AutoSize = True
        Me.lblDonseikaBakuhatubutu.Location = New System.Drawing.Point(5, 418)
        Me.lblDonseikaBakuhatubutu.Name = "lblDonseikaBakuhatubutu"
        Me.lblDonseikaBakuhatubutu.Size = New System.Drawing.Size(136, 14)
        Me.lblDonseikaBakuhatubutu.TabIndex = 16
        Me.lblDonseikaBakuhatubutu.Text = "Desensitize explosives"
        '
        'lblKinzokuFusyokuseiBussitu
        '
        Me.lblKinzokuFusyokuseiBussitu.AutoSize = True
        Me.lblKinzokuFusyokuseiBussitu.Location = New System.Drawing.Point(5, 393)
        Me.lblKinzokuFusyokuseiBussitu.Name = "lblKinzokuFusyokuseiBussitu"
        Me.lblKinzokuFusyokuseiBussitu.Size = New System.Drawing.Size(121, 14)
        Me.lblKinzokuFusyokuseiBussitu.TabIndex = 15
        Me.lblKinzokuFusyokuseiBussitu.Text = "Corrosive to metals"
        '
        'lblYuukikaSankabutu
        '
        Me.lblYuukikaSankabutu.AutoSize = True
        Me.lblYuukikaSankabutu.Location = New System.Drawing.Point(5, 368)
        Me.lblYuukikaSankabutu.Name = "lblYuukikaSankabutu"
        Me.lblYuukikaSankabutu.Size = New System.Drawing.Size(111, 14)
        Me.lblYuukikaSankabutu.TabIndex = 14
        Me.lblYuukikaSankabutu.Text = "Organic peroxides"
        '
        'lblSankaseiKotai
        '
        Me.lblSankaseiKotai.AutoSize = True
        Me.lblSankaseiKotai.Location = New System.Drawing.Point(5, 343)
        Me.lblSankaseiKotai.Name = "lblSankaseiKotai"
        Me.lblSankaseiKotai.Size = New System.Drawing.Size(94, 14)
        Me.lblSankaseiKotai.TabIndex = 13
        Me.lblSankaseiKotai.Text = "Oxidizing solids"
        '
        'lblSankaseiEkitai
        '
        Me.lblSankaseiEkitai.AutoSize = True
        Me.lblSankaseiEkitai.Location = New System.Drawing.Point(5, 318)
        Me.lblSankaseiEkitai.Name = "lblSankaseiEkitai"
        Me.lblSankaseiEkitai.Size = New System.Drawing.Size(98, 14)
        Me.lblSankaseiEkitai.TabIndex = 12
        Me.lblSankaseiEkitai.Text = "Oxidizing liquids"
        '
        'lblMizuHannouKanenseiKagakuhin
        '
        Me.lblMizuHannouKanenseiKagakuhin.AutoSize = True
        Me.lblMizuHannouKanenseiKagakuhin.Location = New System.Drawing.Point(5, 293)
        Me.lblMizuHannouKanenseiKagakuhin.Name = "lblMizuHannouKanenseiKagakuhin"
        Me.lblMizuHannouKanenseiKagakuhin.Size = New System.Drawing.Size(450, 14)
        Me.lblMizuHannouKanenseiKagakuhin.TabIndex = 11
        Me.lblMizuHannouKanenseiKagakuhin.Text = "Substances and mixtures which, in contact with water, emit flammable gases"
        '
        'lblJikoHatunetuseiKagakuhin
        '
        Me.lblJikoHatunetuseiKagakuhin.AutoSize = True
        Me.lblJikoHatunetuseiKagakuhin.Location = New System.Drawing.Point(5, 268)
        Me.lblJikoHatunetuseiKagakuhin.Name = "lblJikoHatunetuseiKagakuhin"
        Me.lblJikoHatunetuseiKagakuhin.Size = New System.Drawing.Size(225, 14)
        Me.lblJikoHatunetuseiKagakuhin.TabIndex = 10
        Me.lblJikoHatunetuseiKagakuhin.Text = "Self-heating substances and mixtures"
        '
        'lblSizenHakkaseiKotai
        '
        Me.lblSizenHakkaseiKotai.AutoSize = True
        Me.lblSizenHakkaseiKotai.Location = New System.Drawing.Point(5, 243)
        Me.lblSizenHakkaseiKotai.Name = "lblSizenHakkaseiKotai"
        Me.lblSizenHakkaseiKotai.Size = New System.Drawing.Size(107, 14)
        Me.lblSizenHakkaseiKotai.TabIndex = 9
        Me.lblSizenHakkaseiKotai.Text = "Pyrophoric solids"
        '
        'lblSizenHakkaseiEkitai
        '
        Me.lblSizenHakkaseiEkitai.AutoSize = True
        Me.lblSizenHakkaseiEkitai.Location = New System.Drawing.Point(5, 218)
        Me.lblSizenHakkaseiEkitai.Name = "lblSizenHakkaseiEkitai"
        Me.lblSizenHakkaseiEkitai.Size = New System.Drawing.Size(111, 14)
        Me.lblSizenHakkaseiEkitai.TabIndex = 8
        Me.lblSizenHakkaseiEkitai.Text = "Pyrophoric liquids"
        '
        'lblJikoHannouseiKagakuhin
        '
        Me.lblJikoHannouseiKagakuhin.AutoSize = True
        Me.lblJikoHannouseiKagakuhin.Location = New System.Drawing.Point(5, 193)
        Me.lblJikoHannouseiKagakuhin.Name = "lblJikoHannouseiKagakuhin"
        Me.lblJikoHannouseiKagakuhin.Size = New System.Drawing.Size(231, 14)
        Me.lblJikoHannouseiKagakuhin.TabIndex = 7
        Me.lblJikoHannouseiKagakuhin.Text = "Self-reactive substances and mixtures"
        '
        'lblKanenseiKotai
        '
        Me.lblKanenseiKotai.AutoSize = True
        Me.lblKanenseiKotai.Location = New System.Drawing.Point(5, 168)
        Me.lblKanenseiKotai.Name = "lblKanenseiKotai"
        Me.lblKanenseiKotai.Size = New System.Drawing.Size(105, 14)
        Me.lblKanenseiKotai.TabIndex = 6
        Me.lblKanenseiKotai.Text = "Flammable solids"
        '
        'lblInkaseiEkitai
        '
        Me.lblInkaseiEkitai.AutoSize = True
        Me.lblInkaseiEkitai.Location = New System.Drawing.Point(5, 143)
        Me.lblInkaseiEkitai.Name = "lblInkaseiEkitai"
        Me.lblInkaseiEkitai.Size = New System.Drawing.Size(109, 14)
        Me.lblInkaseiEkitai.TabIndex = 5
        Me.lblInkaseiEkitai.Text = "Flammable liquids"
        '
        'lblKouatsuGas
        '
        Me.lblKouatsuGas.AutoSize = True
        Me.lblKouatsuGas.Location = New System.Drawing.Point(5, 118)
        Me.lblKouatsuGas.Name = "lblKouatsuGas"
        Me.lblKouatsuGas.Size = New System.Drawing.Size(134, 14)
        Me.lblKouatsuGas.TabIndex = 4
        Me.lblKouatsuGas.Text = "Gases under pressure"
        '
        'lblSinenseiOrSankaseiGas
        '
        Me.lblSinenseiOrSankaseiGas.AutoSize = True
        Me.lblSinenseiOrSankaseiGas.Location = New System.Drawing.Point(5, 93)
        Me.lblSinenseiOrSankaseiGas.Name = "lblSinenseiOrSankaseiGas"
        Me.lblSinenseiOrSankaseiGas.Size = New System.Drawing.Size(94, 14)
        Me.lblSinenseiOrSankaseiGas.TabIndex = 3
        Me.lblSinenseiOrSankaseiGas.Text = "Oxidizing gases"
        '
        'lblAerosol
        '
        Me.lblAerosol.AutoSize = True
        Me.lblAerosol.Location = New System.Drawing.Point(5, 68)
        Me.lblAerosol.Name = "lblAerosol"
        Me.lblAerosol.Size = New System.Drawing.Size(57, 14)
        Me.lblAerosol.TabIndex = 2
        Me.lblAerosol.Text = "Aerosols"
        '
        'lblKanenseiOrInkaseiGasCaution
        '
        Me.lblKanenseiOrInkaseiGasCaution.AutoSize = True
        Me.lblKanenseiOrInkaseiGasCaution.Location = New System.Drawing.Point(9, 88)
        Me.lblKanenseiOrInkaseiGasCaution.Name = "lblKanenseiOrInkaseiGasCaution"
        Me.lblKanenseiOrInkaseiGasCaution.Size = New System.Drawing.Size(0, 14)
        Me.lblKanenseiOrInkaseiGasCaution.TabIndex = 1
        '
        'lblKanenseiOrInkaseiGas
        '
        Me.lblKanenseiOrInkaseiGas.Location = New System.Drawing.Point(5, 43)
        Me.lblKanenseiOrInkaseiGas.Name = "lblKanenseiOrInkaseiGas"
        Me.lblKanenseiOrInkaseiGas.Size = New System.Drawing.Size(350, 14)
        Me.lblKanenseiOrInkaseiGas.TabIndex = 0
        Me.lblKanenseiOrInkaseiGas.Text = "Flammable gases （including chemically unstable gases）"
        '
        'lblBakuhatubutu
        '
        Me.lblBakuhatubutu.AutoSize = True
        Me.lblBakuhatubutu.Location = New System.Drawing.Point(5, 18)
        Me.lblBakuhatubutu.Name = "lblBakuhatubutu"
        Me.lblBakuhatubutu.Size = New System.Drawing.Size(67, 14)
        Me.lblBakuhatubutu.TabIndex = 0
        Me.lblBakuhatubutu.Text = "Explosives"
        '
        'kenkou
        '
        Me.kenkou.BackColor = System.Drawing.SystemColors.Control
        Me.kenkou.Controls.Add(Me.tlpKenkouYuugaisei)
        Me.kenkou.Controls.Add(Me.pnlKenkouYuugaisei)
        Me.kenkou.Location = New System.Drawing.Point(4, 24)
        Me.kenkou.Name = "kenkou"
        Me.kenkou.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.kenkou.Size = New System.Drawing.Size(957, 327)
        Me.kenkou.TabIndex = 1
        Me.kenkou.Text = "Health hazards"
        '
        'tlpKenkouYuugaisei
        '
        Me.tlpKenkouYuugaisei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tlpKenkouYuugaisei.ColumnCount = 4
        Me.tlpKenkouYuugaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 326.0!))
        Me.tlpKenkouYuugaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 225.0!))
        Me.tlpKenkouYuugaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 188.0!))
        Me.tlpKenkouYuugaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpKenkouYuugaisei.Controls.Add(Me.lblKenkouKoumoku, 0, 0)
        Me.tlpKenkouYuugaisei.Controls.Add(Me.lblKenkouBunruiKekka, 1, 0)
        Me.tlpKenkouYuugaisei.Controls.Add(Me.lblKenkouKoukyo, 3, 0)
        Me.tlpKenkouYuugaisei.Controls.Add(Me.lblKenkouDokuseichi, 2, 0)
        Me.tlpKenkouYuugaisei.Location = New System.Drawing.Point(5, 10)
        Me.tlpKenkouYuugaisei.Name = "tlpKenkouYuugaisei"
        Me.tlpKenkouYuugaisei.RowCount = 1
        Me.tlpKenkouYuugaisei.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKenkouYuugaisei.Size = New System.Drawing.Size(930, 20)
        Me.tlpKenkouYuugaisei.TabIndex = 1
        '
        'lblKenkouKoumoku
        '
        Me.lblKenkouKoumoku.AutoSize = True
        Me.lblKenkouKoumoku.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenkouKoumoku.Location = New System.Drawing.Point(3, 0)
        Me.lblKenkouKoumoku.Name = "lblKenkouKoumoku"
        Me.lblKenkouKoumoku.Size = New System.Drawing.Size(39, 15)
        Me.lblKenkouKoumoku.TabIndex = 0
        Me.lblKenkouKoumoku.Text = "Item"
        '
        'lblKenkouBunruiKekka
        '
        Me.lblKenkouBunruiKekka.AutoSize = True
        Me.lblKenkouBunruiKekka.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenkouBunruiKekka.Location = New System.Drawing.Point(329, 0)
        Me.lblKenkouBunruiKekka.Name = "lblKenkouBunruiKekka"
        Me.lblKenkouBunruiKekka.Size = New System.Drawing.Size(153, 15)
        Me.lblKenkouBunruiKekka.TabIndex = 0
        Me.lblKenkouBunruiKekka.Text = "Classification result"
        '
        'lblKenkouKoukyo
        '
        Me.lblKenkouKoukyo.AutoSize = True
        Me.lblKenkouKoukyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenkouKoukyo.Location = New System.Drawing.Point(742, 0)
        Me.lblKenkouKoukyo.Name = "lblKenkouKoukyo"
        Me.lblKenkouKoukyo.Size = New System.Drawing.Size(46, 15)
        Me.lblKenkouKoukyo.TabIndex = 0
        Me.lblKenkouKoukyo.Text = "Basis"
        '
        'lblKenkouDokuseichi
        '
        Me.lblKenkouDokuseichi.AutoSize = True
        Me.lblKenkouDokuseichi.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenkouDokuseichi.Location = New System.Drawing.Point(554, 0)
        Me.lblKenkouDokuseichi.Name = "lblKenkouDokuseichi"
        Me.lblKenkouDokuseichi.Size = New System.Drawing.Size(109, 15)
        Me.lblKenkouDokuseichi.TabIndex = 0
        Me.lblKenkouDokuseichi.Text = "Toxicity value"
        '
        'pnlKenkouYuugaisei
        '
        Me.pnlKenkouYuugaisei.AutoScroll = True
        Me.pnlKenkouYuugaisei.Controls.Add(Me.gbxKenkouYuugaisei)
        Me.pnlKenkouYuugaisei.Location = New System.Drawing.Point(0, 35)
        Me.pnlKenkouYuugaisei.Name = "pnlKenkouYuugaisei"
        Me.pnlKenkouYuugaisei.Size = New System.Drawing.Size(955, 283)
        Me.pnlKenkouYuugaisei.TabIndex = 0
        '
        'gbxKenkouYuugaisei
        '
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnHanpukuBakuro)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnTankaiBakuro)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnKyuuinseiKokyuukiYuugaisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnHanpukuBakuroKonkyo)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnTankaiBakuroKonkyo)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnSeisyokuDokuseiJyunyuueikyou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnSeisyokuDokusei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnHatugansei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnSeisyokuSaibouHeniGendsei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnHifuKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnKokyuukiKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnMeSonsyousei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnHifuFusyokuSigekisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnFunzinMist)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnJyouki)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnGas)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnKeihi)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnKeikou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblFunzinMistMgL4h)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblJyoukiPpm)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblJyoukiMgL4h)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblGasPpm)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKeihiMgKg)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKeikouMgKg)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbHanpukuBakuro)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbTankaiBakuro)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbSeisyokuDokuseiJyunyuueikyou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblSeisyokuDokuseiJyunyuueikyou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKyuuinseiKokyuukiYuugaisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKyuuinseiKokyuukiYuugaisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbSeisyokuDokusei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblSeisyokuDokusei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbHatugansei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblHatugansei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbSeisyokuSaibouHeniGendsei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblSeisyokuSaibouHeniGendsei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbHifuKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblHifuKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKokyuukiKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKokyuukiKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbMeSonsyousei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblMeSigekisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblMeSonsyousei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbHifuFusyokuSigekisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblHifuFusyokuSigekisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.txtFunzinMist)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbFunzinMist)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.txtJyoukiPpm)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblFunzinMist)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.txtJyouki)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbJyouki)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblJyouki)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.txtGas)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbGas)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblGas)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.txtKeihi)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKeihi)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKeihi)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.txtKeikou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKeikou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKeikou)
        Me.gbxKenkouYuugaisei.Location = New System.Drawing.Point(5, -5)
        Me.gbxKenkouYuugaisei.Name = "gbxKenkouYuugaisei"
        Me.gbxKenkouYuugaisei.Size = New System.Drawing.Size(930, 445)
        Me.gbxKenkouYuugaisei.TabIndex = 1
        Me.gbxKenkouYuugaisei.TabStop = False
        '
        'btnHanpukuBakuro
        '
        Me.btnHanpukuBakuro.Location = New System.Drawing.Point(5, 390)
        Me.btnHanpukuBakuro.Name = "btnHanpukuBakuro"
        Me.btnHanpukuBakuro.Size = New System.Drawing.Size(315, 23)
        Me.btnHanpukuBakuro.TabIndex = 75
        Me.btnHanpukuBakuro.Text = "Specific target organ toxicity (Repeated exposure)"
        Me.btnHanpukuBakuro.UseVisualStyleBackColor = True
        '
        'btnTankaiBakuro
        '
        Me.btnTankaiBakuro.Location = New System.Drawing.Point(5, 365)
        Me.btnTankaiBakuro.Name = "btnTankaiBakuro"
        Me.btnTankaiBakuro.Size = New System.Drawing.Size(315, 23)
        Me.btnTankaiBakuro.TabIndex = 72
        Me.btnTankaiBakuro.Text = "Specific target organ toxicity (Single exposure)"
        Me.btnTankaiBakuro.UseVisualStyleBackColor = True
        '
        'btnKyuuinseiKokyuukiYuugaisei
        '
        Me.btnKyuuinseiKokyuukiYuugaisei.Location = New System.Drawing.Point(743, 415)
        Me.btnKyuuinseiKokyuukiYuugaisei.Name = "btnKyuuinseiKokyuukiYuugaisei"
        Me.btnKyuuinseiKokyuukiYuugaisei.Size = New System.Drawing.Size(182, 23)
        Me.btnKyuuinseiKokyuukiYuugaisei.TabIndex = 79
        Me.btnKyuuinseiKokyuukiYuugaisei.Text = "Classification basis"
        Me.btnKyuuinseiKokyuukiYuugaisei.UseVisualStyleBackColor = True
        '
        'btnHanpukuBakuroKonkyo
        '
        Me.btnHanpukuBakuroKonkyo.Location = New System.Drawing.Point(743, 390)
        Me.btnHanpukuBakuroKonkyo.Name = "btnHanpukuBakuroKonkyo"
        Me.btnHanpukuBakuroKonkyo.Size = New System.Drawing.Size(182, 23)
        Me.btnHanpukuBakuroKonkyo.TabIndex = 77
        Me.btnHanpukuBakuroKonkyo.Text = "Classification basis"
        Me.btnHanpukuBakuroKonkyo.UseVisualStyleBackColor = True
        '
        'btnTankaiBakuroKonkyo
        '
        Me.btnTankaiBakuroKonkyo.Location = New System.Drawing.Point(743, 365)
        Me.btnTankaiBakuroKonkyo.Name = "btnTankaiBakuroKonkyo"
        Me.btnTankaiBakuroKonkyo.Size = New System.Drawing.Size(182, 23)
        Me.btnTankaiBakuroKonkyo.TabIndex = 74
        Me.btnTankaiBakuroKonkyo.Text = "Classification basis"
        Me.btnTankaiBakuroKonkyo.UseVisualStyleBackColor = True
        '
        'btnSeisyokuDokuseiJyunyuueikyou
        '
        Me.btnSeisyokuDokuseiJyunyuueikyou.Location = New System.Drawing.Point(743, 340)
        Me.btnSeisyokuDokuseiJyunyuueikyou.Name = "btnSeisyokuDokuseiJyunyuueikyou"
        Me.btnSeisyokuDokuseiJyunyuueikyou.Size = New System.Drawing.Size(182, 23)
        Me.btnSeisyokuDokuseiJyunyuueikyou.TabIndex = 71
        Me.btnSeisyokuDokuseiJyunyuueikyou.Text = "Classification basis"
        Me.btnSeisyokuDokuseiJyunyuueikyou.UseVisualStyleBackColor = True
        '
        'btnSeisyokuDokusei
        '
        Me.btnSeisyokuDokusei.Location = New System.Drawing.Point(743, 315)
        Me.btnSeisyokuDokusei.Name = "btnSeisyokuDokusei"
        Me.btnSeisyokuDokusei.Size = New System.Drawing.Size(182, 23)
        Me.btnSeisyokuDokusei.TabIndex = 69
        Me.btnSeisyokuDokusei.Text = "Classification basis"
        Me.btnSeisyokuDokusei.UseVisualStyleBackColor = True
        '
        'btnHatugansei
        '
        Me.btnHatugansei.Location = New System.Drawing.Point(743, 290)
        Me.btnHatugansei.Name = "btnHatugansei"
        Me.btnHatugansei.Size = New System.Drawing.Size(182, 23)
        Me.btnHatugansei.TabIndex = 67
        Me.btnHatugansei.Text = "Classification basis"
        Me.btnHatugansei.UseVisualStyleBackColor = True
        '
        'btnSeisyokuSaibouHeniGendsei
        '
        Me.btnSeisyokuSaibouHeniGendsei.Location = New System.Drawing.Point(743, 265)
        Me.btnSeisyokuSaibouHeniGendsei.Name = "btnSeisyokuSaibouHeniGendsei"
        Me.btnSeisyokuSaibouHeniGendsei.Size = New System.Drawing.Size(182, 23)
        Me.btnSeisyokuSaibouHeniGendsei.TabIndex = 65
        Me.btnSeisyokuSaibouHeniGendsei.Text = "Classification basis"
        Me.btnSeisyokuSaibouHeniGendsei.UseVisualStyleBackColor = True
        '
        'btnHifuKansasei
        '
        Me.btnHifuKansasei.Location = New System.Drawing.Point(743, 240)
        Me.btnHifuKansasei.Name = "btnHifuKansasei"
        Me.btnHifuKansasei.Size = New System.Drawing.Size(182, 23)
        Me.btnHifuKansasei.TabIndex = 63
        Me.btnHifuKansasei.Text = "Classification basis"
        Me.btnHifuKansasei.UseVisualStyleBackColor = True
        '
        'btnKokyuukiKansasei
        '
        Me.btnKokyuukiKansasei.Location = New System.Drawing.Point(743, 215)
        Me.btnKokyuukiKansasei.Name = "btnKokyuukiKansasei"
        Me.btnKokyuukiKansasei.Size = New System.Drawing.Size(182, 23)
        Me.btnKokyuukiKansasei.TabIndex = 61
        Me.btnKokyuukiKansasei.Text = "Classification basis"
        Me.btnKokyuukiKansasei.UseVisualStyleBackColor = True
        '
        'btnMeSonsyousei
        '
        Me.btnMeSonsyousei.Location = New System.Drawing.Point(743, 190)
        Me.btnMeSonsyousei.Name = "btnMeSonsyousei"
        Me.btnMeSonsyousei.Size = New System.Drawing.Size(182, 23)
        Me.btnMeSonsyousei.TabIndex = 59
        Me.btnMeSonsyousei.Text = "Classification basis"
        Me.btnMeSonsyousei.UseVisualStyleBackColor = True
        '
        'btnHifuFusyokuSigekisei
        '
        Me.btnHifuFusyokuSigekisei.Location = New System.Drawing.Point(743, 165)
        Me.btnHifuFusyokuSigekisei.Name = "btnHifuFusyokuSigekisei"
        Me.btnHifuFusyokuSigekisei.Size = New System.Drawing.Size(182, 23)
        Me.btnHifuFusyokuSigekisei.TabIndex = 57
        Me.btnHifuFusyokuSigekisei.Text = "Classification basis"
        Me.btnHifuFusyokuSigekisei.UseVisualStyleBackColor = True
        '
        'btnFunzinMist
        '
        Me.btnFunzinMist.Location = New System.Drawing.Point(743, 140)
        Me.btnFunzinMist.Name = "btnFunzinMist"
        Me.btnFunzinMist.Size = New System.Drawing.Size(182, 23)
        Me.btnFunzinMist.TabIndex = 55
        Me.btnFunzinMist.Text = "Classification basis"
        Me.btnFunzinMist.UseVisualStyleBackColor = True
        '
        'btnJyouki
        '
        Me.btnJyouki.Location = New System.Drawing.Point(743, 90)
        Me.btnJyouki.Name = "btnJyouki"
        Me.btnJyouki.Size = New System.Drawing.Size(182, 23)
        Me.btnJyouki.TabIndex = 52
        Me.btnJyouki.Text = "Classification basis"
        Me.btnJyouki.UseVisualStyleBackColor = True
        '
        'btnGas
        '
        Me.btnGas.Location = New System.Drawing.Point(743, 65)
        Me.btnGas.Name = "btnGas"
        Me.btnGas.Size = New System.Drawing.Size(182, 23)
        Me.btnGas.TabIndex = 45
        Me.btnGas.Text = "Classification basis"
        Me.btnGas.UseVisualStyleBackColor = True
        '
        'btnKeihi
        '
        Me.btnKeihi.Location = New System.Drawing.Point(743, 40)
        Me.btnKeihi.Name = "btnKeihi"
        Me.btnKeihi.Size = New System.Drawing.Size(182, 23)
        Me.btnKeihi.TabIndex = 42
        Me.btnKeihi.Text = "Classification basis"
        Me.btnKeihi.UseVisualStyleBackColor = True
        '
        'btnKeikou
        '
        Me.btnKeikou.Location = New System.Drawing.Point(743, 15)
        Me.btnKeikou.Name = "btnKeikou"
        Me.btnKeikou.Size = New System.Drawing.Size(182, 23)
        Me.btnKeikou.TabIndex = 39
        Me.btnKeikou.Text = "Classification basis"
        Me.btnKeikou.UseVisualStyleBackColor = True
        '
        'lblFunzinMistMgL4h
        '
        Me.lblFunzinMistMgL4h.AutoSize = True
        Me.lblFunzinMistMgL4h.Location = New System.Drawing.Point(684, 143)
        Me.lblFunzinMistMgL4h.Name = "lblFunzinMistMgL4h"
        Me.lblFunzinMistMgL4h.Size = New System.Drawing.Size(67, 14)
        Me.lblFunzinMistMgL4h.TabIndex = 181
        Me.lblFunzinMistMgL4h.Text = "(mg/L/4h)"
        '
        'lblJyoukiPpm
        '
        Me.lblJyoukiPpm.AutoSize = True
        Me.lblJyoukiPpm.Location = New System.Drawing.Point(684, 93)
        Me.lblJyoukiPpm.Name = "lblJyoukiPpm"
        Me.lblJyoukiPpm.Size = New System.Drawing.Size(39, 14)
        Me.lblJyoukiPpm.TabIndex = 180
        Me.lblJyoukiPpm.Text = "(ppm)"
        '
        'lblJyoukiMgL4h
        '
        Me.lblJyoukiMgL4h.AutoSize = True
        Me.lblJyoukiMgL4h.Location = New System.Drawing.Point(684, 118)
        Me.lblJyoukiMgL4h.Name = "lblJyoukiMgL4h"
        Me.lblJyoukiMgL4h.Size = New System.Drawing.Size(67, 14)
        Me.lblJyoukiMgL4h.TabIndex = 180
        Me.lblJyoukiMgL4h.Text = "(mg/L/4h)"
        '
        'lblGasPpm
        '
        Me.lblGasPpm.AutoSize = True
        Me.lblGasPpm.Location = New System.Drawing.Point(684, 68)
        Me.lblGasPpm.Name = "lblGasPpm"
        Me.lblGasPpm.Size = New System.Drawing.Size(39, 14)
        Me.lblGasPpm.TabIndex = 179
        Me.lblGasPpm.Text = "(ppm)"
        '
        'lblKeihiMgKg
        '
        Me.lblKeihiMgKg.AutoSize = True
        Me.lblKeihiMgKg.Location = New System.Drawing.Point(684, 43)
        Me.lblKeihiMgKg.Name = "lblKeihiMgKg"
        Me.lblKeihiMgKg.Size = New System.Drawing.Size(50, 14)
        Me.lblKeihiMgKg.TabIndex = 0
        Me.lblKeihiMgKg.Text = "(mg/kg)"
        '
        'lblKeikouMgKg
        '
        Me.lblKeikouMgKg.AutoSize = True
        Me.lblKeikouMgKg.Location = New System.Drawing.Point(684, 18)
        Me.lblKeikouMgKg.Name = "lblKeikouMgKg"
        Me.lblKeikouMgKg.Size = New System.Drawing.Size(50, 14)
        Me.lblKeikouMgKg.TabIndex = 0
        Me.lblKeikouMgKg.Text = "(mg/kg)"
        '
        'cmbHanpukuBakuro
        '
        Me.cmbHanpukuBakuro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHanpukuBakuro.FormattingEnabled = True
        Me.cmbHanpukuBakuro.Location = New System.Drawing.Point(331, 390)
        Me.cmbHanpukuBakuro.Name = "cmbHanpukuBakuro"
        Me.cmbHanpukuBakuro.Size = New System.Drawing.Size(215, 22)
        Me.cmbHanpukuBakuro.TabIndex = 76
        '
        'cmbTankaiBakuro
        '
        Me.cmbTankaiBakuro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTankaiBakuro.FormattingEnabled = True
        Me.cmbTankaiBakuro.Location = New System.Drawing.Point(331, 365)
        Me.cmbTankaiBakuro.Name = "cmbTankaiBakuro"
        Me.cmbTankaiBakuro.Size = New System.Drawing.Size(215, 22)
        Me.cmbTankaiBakuro.TabIndex = 73
        '
        'cmbSeisyokuDokuseiJyunyuueikyou
        '
        Me.cmbSeisyokuDokuseiJyunyuueikyou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeisyokuDokuseiJyunyuueikyou.DropDownWidth = 400
        Me.cmbSeisyokuDokuseiJyunyuueikyou.FormattingEnabled = True
        Me.cmbSeisyokuDokuseiJyunyuueikyou.Location = New System.Drawing.Point(331, 340)
        Me.cmbSeisyokuDokuseiJyunyuueikyou.Name = "cmbSeisyokuDokuseiJyunyuueikyou"
        Me.cmbSeisyokuDokuseiJyunyuueikyou.Size = New System.Drawing.Size(215, 22)
        Me.cmbSeisyokuDokuseiJyunyuueikyou.TabIndex = 70
        '
        'lblSeisyokuDokuseiJyunyuueikyou
        '
        Me.lblSeisyokuDokuseiJyunyuueikyou.AutoSize = True
        Me.lblSeisyokuDokuseiJyunyuueikyou.Location = New System.Drawing.Point(5, 343)
        Me.lblSeisyokuDokuseiJyunyuueikyou.Name = "lblSeisyokuDokuseiJyunyuueikyou"
        Me.lblSeisyokuDokuseiJyunyuueikyou.Size = New System.Drawing.Size(218, 14)
        Me.lblSeisyokuDokuseiJyunyuueikyou.TabIndex = 167
        Me.lblSeisyokuDokuseiJyunyuueikyou.Text = "Reproductive toxicity・nursing effect"
        '
        'cmbKyuuinseiKokyuukiYuugaisei
        '
        Me.cmbKyuuinseiKokyuukiYuugaisei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKyuuinseiKokyuukiYuugaisei.FormattingEnabled = True
        Me.cmbKyuuinseiKokyuukiYuugaisei.Location = New System.Drawing.Point(331, 415)
        Me.cmbKyuuinseiKokyuukiYuugaisei.Name = "cmbKyuuinseiKokyuukiYuugaisei"
        Me.cmbKyuuinseiKokyuukiYuugaisei.Size = New System.Drawing.Size(215, 22)
        Me.cmbKyuuinseiKokyuukiYuugaisei.TabIndex = 78
        '
        'lblKyuuinseiKokyuukiYuugaisei
        '
        Me.lblKyuuinseiKokyuukiYuugaisei.AutoSize = True
        Me.lblKyuuinseiKokyuukiYuugaisei.Location = New System.Drawing.Point(5, 418)
        Me.lblKyuuinseiKokyuukiYuugaisei.Name = "lblKyuuinseiKokyuukiYuugaisei"
        Me.lblKyuuinseiKokyuukiYuugaisei.Size = New System.Drawing.Size(109, 14)
        Me.lblKyuuinseiKokyuukiYuugaisei.TabIndex = 151
        Me.lblKyuuinseiKokyuukiYuugaisei.Text = "Aspiration hazard"
        '
        'cmbSeisyokuDokusei
        '
        Me.cmbSeisyokuDokusei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeisyokuDokusei.FormattingEnabled = True
        Me.cmbSeisyokuDokusei.Items.AddRange(New Object() {"区分1A", "区分1B", "区分2", "授乳影響", "区分1A+授乳影響", "区分1B+授乳影響", "区分2+授乳影響", "分類対象外", "分類できない", "区分外"})
        Me.cmbSeisyokuDokusei.Location = New System.Drawing.Point(331, 315)
        Me.cmbSeisyokuDokusei.Name = "cmbSeisyokuDokusei"
        Me.cmbSeisyokuDokusei.Size = New System.Drawing.Size(215, 22)
        Me.cmbSeisyokuDokusei.TabIndex = 68
        '
        'lblSeisyokuDokusei
        '
        Me.lblSeisyokuDokusei.AutoSize = True
        Me.lblSeisyokuDokusei.Location = New System.Drawing.Point(5, 318)
        Me.lblSeisyokuDokusei.Name = "lblSeisyokuDokusei"
        Me.lblSeisyokuDokusei.Size = New System.Drawing.Size(132, 14)
        Me.lblSeisyokuDokusei.TabIndex = 145
        Me.lblSeisyokuDokusei.Text = "Reproductive toxicity"
        '
        'cmbHatugansei
        '
        Me.cmbHatugansei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHatugansei.FormattingEnabled = True
        Me.cmbHatugansei.Items.AddRange(New Object() {"区分1A", "区分1B", "区分2", "区分外", "分類対象外", "分類できない"})
        Me.cmbHatugansei.Location = New System.Drawing.Point(331, 290)
        Me.cmbHatugansei.Name = "cmbHatugansei"
        Me.cmbHatugansei.Size = New System.Drawing.Size(215, 22)
        Me.cmbHatugansei.TabIndex = 66
        '
        'lblHatugansei
        '
        Me.lblHatugansei.AutoSize = True
        Me.lblHatugansei.Location = New System.Drawing.Point(5, 293)
        Me.lblHatugansei.Name = "lblHatugansei"
        Me.lblHatugansei.Size = New System.Drawing.Size(97, 14)
        Me.lblHatugansei.TabIndex = 139
        Me.lblHatugansei.Text = "Carcinogenicity"
        '
        'cmbSeisyokuSaibouHeniGendsei
        '
        Me.cmbSeisyokuSaibouHeniGendsei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeisyokuSaibouHeniGendsei.FormattingEnabled = True
        Me.cmbSeisyokuSaibouHeniGendsei.Items.AddRange(New Object() {"区分1A", "区分1B", "区分2", "区分外", "分類対象外", "分類できない"})
        Me.cmbSeisyokuSaibouHeniGendsei.Location = New System.Drawing.Point(331, 265)
        Me.cmbSeisyokuSaibouHeniGendsei.Name = "cmbSeisyokuSaibouHeniGendsei"
        Me.cmbSeisyokuSaibouHeniGendsei.Size = New System.Drawing.Size(215, 22)
        Me.cmbSeisyokuSaibouHeniGendsei.TabIndex = 64
        '
        'lblSeisyokuSaibouHeniGendsei
        '
        Me.lblSeisyokuSaibouHeniGendsei.AutoSize = True
        Me.lblSeisyokuSaibouHeniGendsei.Location = New System.Drawing.Point(5, 268)
        Me.lblSeisyokuSaibouHeniGendsei.Name = "lblSeisyokuSaibouHeniGendsei"
        Me.lblSeisyokuSaibouHeniGendsei.Size = New System.Drawing.Size(141, 14)
        Me.lblSeisyokuSaibouHeniGendsei.TabIndex = 78
        Me.lblSeisyokuSaibouHeniGendsei.Text = "Germ cell mutagenicity"
        '
        'cmbHifuKansasei
        '
        Me.cmbHifuKansasei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHifuKansasei.FormattingEnabled = True
        Me.cmbHifuKansasei.Items.AddRange(New Object() {"区分1", "区分1A", "区分1B", "区分外", "分類対象外", "分類できない"})
        Me.cmbHifuKansasei.Location = New System.Drawing.Point(331, 240)
        Me.cmbHifuKansasei.Name = "cmbHifuKansasei"
        Me.cmbHifuKansasei.Size = New System.Drawing.Size(215, 22)
        Me.cmbHifuKansasei.TabIndex = 62
        '
        'lblHifuKansasei
        '
        Me.lblHifuKansasei.AutoSize = True
        Me.lblHifuKansasei.Location = New System.Drawing.Point(5, 243)
        Me.lblHifuKansasei.Name = "lblHifuKansasei"
        Me.lblHifuKansasei.Size = New System.Drawing.Size(107, 14)
        Me.lblHifuKansasei.TabIndex = 72
        Me.lblHifuKansasei.Text = "Skin sensitization"
        '
        'cmbKokyuukiKansasei
        '
        Me.cmbKokyuukiKansasei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKokyuukiKansasei.FormattingEnabled = True
        Me.cmbKokyuukiKansasei.Items.AddRange(New Object() {"区分1", "区分1A", "区分1B", "区分外", "分類対象外", "分類できない"})
        Me.cmbKokyuukiKansasei.Location = New System.Drawing.Point(331, 215)
        Me.cmbKokyuukiKansasei.Name = "cmbKokyuukiKansasei"
        Me.cmbKokyuukiKansasei.Size = New System.Drawing.Size(215, 22)
        Me.cmbKokyuukiKansasei.TabIndex = 60
        '
        'lblKokyuukiKansasei
        '
        Me.lblKokyuukiKansasei.AutoSize = True
        Me.lblKokyuukiKansasei.Location = New System.Drawing.Point(5, 218)
        Me.lblKokyuukiKansasei.Name = "lblKokyuukiKansasei"
        Me.lblKokyuukiKansasei.Size = New System.Drawing.Size(151, 14)
        Me.lblKokyuukiKansasei.TabIndex = 72
        Me.lblKokyuukiKansasei.Text = "Respiratory sensitization"
        '
        'cmbMeSonsyousei
        '
        Me.cmbMeSonsyousei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeSonsyousei.FormattingEnabled = True
        Me.cmbMeSonsyousei.Items.AddRange(New Object() {"区分1", "区分2", "区分2A", "区分2B", "区分外", "分類対象外", "分類できない"})
        Me.cmbMeSonsyousei.Location = New System.Drawing.Point(331, 190)
        Me.cmbMeSonsyousei.Name = "cmbMeSonsyousei"
        Me.cmbMeSonsyousei.Size = New System.Drawing.Size(215, 22)
        Me.cmbMeSonsyousei.TabIndex = 58
        '
        'lblMeSigekisei
        '
        Me.lblMeSigekisei.AutoSize = True
        Me.lblMeSigekisei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeSigekisei.Location = New System.Drawing.Point(7, 250)
        Me.lblMeSigekisei.Name = "lblMeSigekisei"
        Me.lblMeSigekisei.Size = New System.Drawing.Size(0, 13)
        Me.lblMeSigekisei.TabIndex = 66
        '
        'lblMeSonsyousei
        '
        Me.lblMeSonsyousei.AutoSize = True
        Me.lblMeSonsyousei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeSonsyousei.Location = New System.Drawing.Point(5, 193)
        Me.lblMeSonsyousei.Name = "lblMeSonsyousei"
        Me.lblMeSonsyousei.Size = New System.Drawing.Size(199, 13)
        Me.lblMeSonsyousei.TabIndex = 66
        Me.lblMeSonsyousei.Text = "Serious eye damage/eye irritation"
        '
        'cmbHifuFusyokuSigekisei
        '
        Me.cmbHifuFusyokuSigekisei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHifuFusyokuSigekisei.FormattingEnabled = True
        Me.cmbHifuFusyokuSigekisei.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分1A", "区分1B", "区分1C", "区分外", "分類対象外", "分類できない"})
        Me.cmbHifuFusyokuSigekisei.Location = New System.Drawing.Point(331, 165)
        Me.cmbHifuFusyokuSigekisei.Name = "cmbHifuFusyokuSigekisei"
        Me.cmbHifuFusyokuSigekisei.Size = New System.Drawing.Size(215, 22)
        Me.cmbHifuFusyokuSigekisei.TabIndex = 56
        '
        'lblHifuFusyokuSigekisei
        '
        Me.lblHifuFusyokuSigekisei.AutoSize = True
        Me.lblHifuFusyokuSigekisei.Location = New System.Drawing.Point(5, 168)
        Me.lblHifuFusyokuSigekisei.Name = "lblHifuFusyokuSigekisei"
        Me.lblHifuFusyokuSigekisei.Size = New System.Drawing.Size(146, 14)
        Me.lblHifuFusyokuSigekisei.TabIndex = 60
        Me.lblHifuFusyokuSigekisei.Text = "Skin corrosion/irritation"
        '
        'txtFunzinMist
        '
        Me.txtFunzinMist.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFunzinMist.Location = New System.Drawing.Point(556, 140)
        Me.txtFunzinMist.MaxLength = 16
        Me.txtFunzinMist.Name = "txtFunzinMist"
        Me.txtFunzinMist.Size = New System.Drawing.Size(125, 21)
        Me.txtFunzinMist.TabIndex = 54
        Me.txtFunzinMist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbFunzinMist
        '
        Me.cmbFunzinMist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzinMist.FormattingEnabled = True
        Me.cmbFunzinMist.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbFunzinMist.Location = New System.Drawing.Point(331, 140)
        Me.cmbFunzinMist.Name = "cmbFunzinMist"
        Me.cmbFunzinMist.Size = New System.Drawing.Size(215, 22)
        Me.cmbFunzinMist.TabIndex = 53
        '
        'txtJyoukiPpm
        '
        Me.txtJyoukiPpm.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtJyoukiPpm.Location = New System.Drawing.Point(556, 90)
        Me.txtJyoukiPpm.MaxLength = 16
        Me.txtJyoukiPpm.Name = "txtJyoukiPpm"
        Me.txtJyoukiPpm.Size = New System.Drawing.Size(125, 21)
        Me.txtJyoukiPpm.TabIndex = 50
        Me.txtJyoukiPpm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFunzinMist
        '
        Me.lblFunzinMist.AutoSize = True
        Me.lblFunzinMist.Location = New System.Drawing.Point(5, 143)
        Me.lblFunzinMist.Name = "lblFunzinMist"
        Me.lblFunzinMist.Size = New System.Drawing.Size(221, 14)
        Me.lblFunzinMist.TabIndex = 54
        Me.lblFunzinMist.Text = "Acute toxicity（Inhalation：Dust/mist)"
        '
        'txtJyouki
        '
        Me.txtJyouki.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtJyouki.Location = New System.Drawing.Point(556, 115)
        Me.txtJyouki.MaxLength = 16
        Me.txtJyouki.Name = "txtJyouki"
        Me.txtJyouki.Size = New System.Drawing.Size(125, 21)
        Me.txtJyouki.TabIndex = 51
        Me.txtJyouki.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbJyouki
        '
        Me.cmbJyouki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJyouki.FormattingEnabled = True
        Me.cmbJyouki.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbJyouki.Location = New System.Drawing.Point(331, 90)
        Me.cmbJyouki.Name = "cmbJyouki"
        Me.cmbJyouki.Size = New System.Drawing.Size(215, 22)
        Me.cmbJyouki.TabIndex = 49
        '
        'lblJyouki
        '
        Me.lblJyouki.AutoSize = True
        Me.lblJyouki.Location = New System.Drawing.Point(5, 93)
        Me.lblJyouki.Name = "lblJyouki"
        Me.lblJyouki.Size = New System.Drawing.Size(214, 14)
        Me.lblJyouki.TabIndex = 48
        Me.lblJyouki.Text = "Acute toxicity（Inhalation：Vapours）"
        '
        'txtGas
        '
        Me.txtGas.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtGas.Location = New System.Drawing.Point(556, 65)
        Me.txtGas.MaxLength = 16
        Me.txtGas.Name = "txtGas"
        Me.txtGas.Size = New System.Drawing.Size(125, 21)
        Me.txtGas.TabIndex = 44
        Me.txtGas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbGas
        '
        Me.cmbGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGas.FormattingEnabled = True
        Me.cmbGas.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbGas.Location = New System.Drawing.Point(331, 65)
        Me.cmbGas.Name = "cmbGas"
        Me.cmbGas.Size = New System.Drawing.Size(215, 22)
        Me.cmbGas.TabIndex = 43
        '
        'lblGas
        '
        Me.lblGas.AutoSize = True
        Me.lblGas.Location = New System.Drawing.Point(5, 68)
        Me.lblGas.Name = "lblGas"
        Me.lblGas.Size = New System.Drawing.Size(202, 14)
        Me.lblGas.TabIndex = 0
        Me.lblGas.Text = "Acute toxicity（Inhalation：Gases）"
        '
        'txtKeihi
        '
        Me.txtKeihi.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKeihi.Location = New System.Drawing.Point(556, 40)
        Me.txtKeihi.MaxLength = 16
        Me.txtKeihi.Name = "txtKeihi"
        Me.txtKeihi.Size = New System.Drawing.Size(125, 21)
        Me.txtKeihi.TabIndex = 41
        Me.txtKeihi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbKeihi
        '
        Me.cmbKeihi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKeihi.FormattingEnabled = True
        Me.cmbKeihi.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbKeihi.Location = New System.Drawing.Point(331, 40)
        Me.cmbKeihi.Name = "cmbKeihi"
        Me.cmbKeihi.Size = New System.Drawing.Size(215, 22)
        Me.cmbKeihi.TabIndex = 40
        '
        'lblKeihi
        '
        Me.lblKeihi.AutoSize = True
        Me.lblKeihi.Location = New System.Drawing.Point(5, 43)
        Me.lblKeihi.Name = "lblKeihi"
        Me.lblKeihi.Size = New System.Drawing.Size(144, 14)
        Me.lblKeihi.TabIndex = 0
        Me.lblKeihi.Text = "Acute toxicity（Dermal）"
        '
        'txtKeikou
        '
        Me.txtKeikou.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKeikou.Location = New System.Drawing.Point(556, 15)
        Me.txtKeikou.MaxLength = 16
        Me.txtKeikou.Name = "txtKeikou"
        Me.txtKeikou.Size = New System.Drawing.Size(125, 21)
        Me.txtKeikou.TabIndex = 38
        Me.txtKeikou.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbKeikou
        '
        Me.cmbKeikou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKeikou.FormattingEnabled = True
        Me.cmbKeikou.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbKeikou.Location = New System.Drawing.Point(331, 15)
        Me.cmbKeikou.Name = "cmbKeikou"
        Me.cmbKeikou.Size = New System.Drawing.Size(215, 22)
        Me.cmbKeikou.TabIndex = 37
        '
        'lblKeikou
        '
        Me.lblKeikou.AutoSize = True
        Me.lblKeikou.Location = New System.Drawing.Point(5, 18)
        Me.lblKeikou.Name = "lblKeikou"
        Me.lblKeikou.Size = New System.Drawing.Size(128, 14)
        Me.lblKeikou.TabIndex = 0
        Me.lblKeikou.Text = "Acute toxicity（Oral）"
        '
        'kankyou
        '
        Me.kankyou.BackColor = System.Drawing.SystemColors.Control
        Me.kankyou.Controls.Add(Me.tlpKankyouYougaisei)
        Me.kankyou.Controls.Add(Me.pnlKankyouYougaisei)
        Me.kankyou.Location = New System.Drawing.Point(4, 24)
        Me.kankyou.Name = "kankyou"
        Me.kankyou.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.kankyou.Size = New System.Drawing.Size(957, 327)
        Me.kankyou.TabIndex = 2
        Me.kankyou.Text = "Environmental hazards"
        '
        'tlpKankyouYougaisei
        '
        Me.tlpKankyouYougaisei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tlpKankyouYougaisei.ColumnCount = 3
        Me.tlpKankyouYougaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 370.0!))
        Me.tlpKankyouYougaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 360.0!))
        Me.tlpKankyouYougaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpKankyouYougaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpKankyouYougaisei.Controls.Add(Me.lblKankyouKoumoku, 0, 0)
        Me.tlpKankyouYougaisei.Controls.Add(Me.lblKankyouBunruiKekka, 0, 1)
        Me.tlpKankyouYougaisei.Controls.Add(Me.lblKankyouDokuseichi, 1, 0)
        Me.tlpKankyouYougaisei.Controls.Add(Me.lblKankyouKoukyo, 2, 0)
        Me.tlpKankyouYougaisei.Location = New System.Drawing.Point(5, 10)
        Me.tlpKankyouYougaisei.Name = "tlpKankyouYougaisei"
        Me.tlpKankyouYougaisei.RowCount = 2
        Me.tlpKankyouYougaisei.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpKankyouYougaisei.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpKankyouYougaisei.Size = New System.Drawing.Size(930, 40)
        Me.tlpKankyouYougaisei.TabIndex = 116
        '
        'lblKankyouKoumoku
        '
        Me.lblKankyouKoumoku.AutoSize = True
        Me.lblKankyouKoumoku.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKankyouKoumoku.Location = New System.Drawing.Point(3, 0)
        Me.lblKankyouKoumoku.Name = "lblKankyouKoumoku"
        Me.lblKankyouKoumoku.Size = New System.Drawing.Size(39, 15)
        Me.lblKankyouKoumoku.TabIndex = 0
        Me.lblKankyouKoumoku.Text = "Item"
        '
        'lblKankyouBunruiKekka
        '
        Me.lblKankyouBunruiKekka.AutoSize = True
        Me.lblKankyouBunruiKekka.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKankyouBunruiKekka.Location = New System.Drawing.Point(3, 20)
        Me.lblKankyouBunruiKekka.Name = "lblKankyouBunruiKekka"
        Me.lblKankyouBunruiKekka.Size = New System.Drawing.Size(153, 15)
        Me.lblKankyouBunruiKekka.TabIndex = 3
        Me.lblKankyouBunruiKekka.Text = "Classification result"
        '
        'lblKankyouDokuseichi
        '
        Me.lblKankyouDokuseichi.AutoSize = True
        Me.lblKankyouDokuseichi.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKankyouDokuseichi.Location = New System.Drawing.Point(373, 0)
        Me.lblKankyouDokuseichi.Name = "lblKankyouDokuseichi"
        Me.lblKankyouDokuseichi.Size = New System.Drawing.Size(109, 15)
        Me.lblKankyouDokuseichi.TabIndex = 4
        Me.lblKankyouDokuseichi.Text = "Toxicity value"
        '
        'lblKankyouKoukyo
        '
        Me.lblKankyouKoukyo.AutoSize = True
        Me.lblKankyouKoukyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKankyouKoukyo.Location = New System.Drawing.Point(733, 0)
        Me.lblKankyouKoukyo.Name = "lblKankyouKoukyo"
        Me.lblKankyouKoukyo.Size = New System.Drawing.Size(46, 15)
        Me.lblKankyouKoukyo.TabIndex = 2
        Me.lblKankyouKoukyo.Text = "Basis"
        '
        'pnlKankyouYougaisei
        '
        Me.pnlKankyouYougaisei.AutoScroll = True
        Me.pnlKankyouYougaisei.Controls.Add(Me.gbxKankyouYougaisei)
        Me.pnlKankyouYougaisei.Location = New System.Drawing.Point(0, 55)
        Me.pnlKankyouYougaisei.Name = "pnlKankyouYougaisei"
        Me.pnlKankyouYougaisei.Size = New System.Drawing.Size(955, 260)
        Me.pnlKankyouYougaisei.TabIndex = 0
        '
        'gbxKankyouYougaisei
        '
        Me.gbxKankyouYougaisei.Controls.Add(Me.cmbKyuusokubunkaisei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtDokuseiJyoritsuKyuusei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblDokuseiJyoritsuKyuusei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblKyuusokubunkaisei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtDokuseiJyoritsuChoukikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblDokuseiJyoritsuChoukikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblNOECAlgae)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblNOECCrustacean)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblNOECFish)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblEC50Algae)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblEC50Crustacean)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblLC50Fish)
        Me.gbxKankyouYougaisei.Controls.Add(Me.btnOzone)
        Me.gbxKankyouYougaisei.Controls.Add(Me.btnSuiseiKankyouChouzikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.btnSuiseiKankyouKyuusei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouChouzikanMgLSourui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouKyuuseiMgLSourui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouChouzikanMgLKoukakurui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouKyuuseiMgLKoukakurui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouChouzikanMgLGyorui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouKyuuseiMgLGyorui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtSuiseiKankyouChouzikanSourui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtSuiseiKankyouKyuuseiSourui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtSuiseiKankyouChouzikanKoukakurui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtSuiseiKankyouChouzikanGyorui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtSuiseiKankyouKyuuseiKoukakurui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.txtSuiseiKankyouKyuuseiGyorui)
        Me.gbxKankyouYougaisei.Controls.Add(Me.cmbOzone)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblOzone)
        Me.gbxKankyouYougaisei.Controls.Add(Me.cmbSuiseiKankyouChouzikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouChouzikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.cmbSuiseiKankyouKyuusei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouKyuusei)
        Me.gbxKankyouYougaisei.Location = New System.Drawing.Point(5, -5)
        Me.gbxKankyouYougaisei.Name = "gbxKankyouYougaisei"
        Me.gbxKankyouYougaisei.Size = New System.Drawing.Size(930, 350)
        Me.gbxKankyouYougaisei.TabIndex = 4
        Me.gbxKankyouYougaisei.TabStop = False
        '
        'cmbKyuusokubunkaisei
        '
        Me.cmbKyuusokubunkaisei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKyuusokubunkaisei.FormattingEnabled = True
        Me.cmbKyuusokubunkaisei.Items.AddRange(New Object() {"Gas", "Liquid", "Solid"})
        Me.cmbKyuusokubunkaisei.Location = New System.Drawing.Point(550, 215)
        Me.cmbKyuusokubunkaisei.Name = "cmbKyuusokubunkaisei"
        Me.cmbKyuusokubunkaisei.Size = New System.Drawing.Size(125, 22)
        Me.cmbKyuusokubunkaisei.TabIndex = 92
        '
        'txtDokuseiJyoritsuKyuusei
        '
        Me.txtDokuseiJyoritsuKyuusei.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDokuseiJyoritsuKyuusei.Location = New System.Drawing.Point(550, 90)
        Me.txtDokuseiJyoritsuKyuusei.MaxLength = 15
        Me.txtDokuseiJyoritsuKyuusei.Name = "txtDokuseiJyoritsuKyuusei"
        Me.txtDokuseiJyoritsuKyuusei.Size = New System.Drawing.Size(125, 21)
        Me.txtDokuseiJyoritsuKyuusei.TabIndex = 85
        Me.txtDokuseiJyoritsuKyuusei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDokuseiJyoritsuKyuusei
        '
        Me.lblDokuseiJyoritsuKyuusei.Location = New System.Drawing.Point(375, 93)
        Me.lblDokuseiJyoritsuKyuusei.Name = "lblDokuseiJyoritsuKyuusei"
        Me.lblDokuseiJyoritsuKyuusei.Size = New System.Drawing.Size(170, 16)
        Me.lblDokuseiJyoritsuKyuusei.TabIndex = 191
        Me.lblDokuseiJyoritsuKyuusei.Text = "Toxicity multiplying factor"
        '
        'lblKyuusokubunkaisei
        '
        Me.lblKyuusokubunkaisei.Location = New System.Drawing.Point(375, 218)
        Me.lblKyuusokubunkaisei.Name = "lblKyuusokubunkaisei"
        Me.lblKyuusokubunkaisei.Size = New System.Drawing.Size(120, 16)
        Me.lblKyuusokubunkaisei.TabIndex = 0
        Me.lblKyuusokubunkaisei.Text = "Rapid degradability"
        '
        'txtDokuseiJyoritsuChoukikan
        '
        Me.txtDokuseiJyoritsuChoukikan.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDokuseiJyoritsuChoukikan.Location = New System.Drawing.Point(550, 240)
        Me.txtDokuseiJyoritsuChoukikan.MaxLength = 15
        Me.txtDokuseiJyoritsuChoukikan.Name = "txtDokuseiJyoritsuChoukikan"
        Me.txtDokuseiJyoritsuChoukikan.Size = New System.Drawing.Size(125, 21)
        Me.txtDokuseiJyoritsuChoukikan.TabIndex = 93
        Me.txtDokuseiJyoritsuChoukikan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDokuseiJyoritsuChoukikan
        '
        Me.lblDokuseiJyoritsuChoukikan.Location = New System.Drawing.Point(375, 243)
        Me.lblDokuseiJyoritsuChoukikan.Name = "lblDokuseiJyoritsuChoukikan"
        Me.lblDokuseiJyoritsuChoukikan.Size = New System.Drawing.Size(170, 16)
        Me.lblDokuseiJyoritsuChoukikan.TabIndex = 0
        Me.lblDokuseiJyoritsuChoukikan.Text = "Toxicity multiplying factor"
        '
        'lblNOECAlgae
        '
        Me.lblNOECAlgae.Location = New System.Drawing.Point(375, 190)
        Me.lblNOECAlgae.Name = "lblNOECAlgae"
        Me.lblNOECAlgae.Size = New System.Drawing.Size(170, 19)
        Me.lblNOECAlgae.TabIndex = 0
        Me.lblNOECAlgae.Text = "NOEC(Algae)"
        '
        'lblNOECCrustacean
        '
        Me.lblNOECCrustacean.Location = New System.Drawing.Point(375, 165)
        Me.lblNOECCrustacean.Name = "lblNOECCrustacean"
        Me.lblNOECCrustacean.Size = New System.Drawing.Size(170, 19)
        Me.lblNOECCrustacean.TabIndex = 190
        Me.lblNOECCrustacean.Text = "NOEC(Crustacean)"
        '
        'lblNOECFish
        '
        Me.lblNOECFish.Location = New System.Drawing.Point(375, 143)
        Me.lblNOECFish.Name = "lblNOECFish"
        Me.lblNOECFish.Size = New System.Drawing.Size(99, 16)
        Me.lblNOECFish.TabIndex = 189
        Me.lblNOECFish.Text = "NOEC(Fish)"
        '
        'lblEC50Algae
        '
        Me.lblEC50Algae.Location = New System.Drawing.Point(375, 68)
        Me.lblEC50Algae.Name = "lblEC50Algae"
        Me.lblEC50Algae.Size = New System.Drawing.Size(169, 16)
        Me.lblEC50Algae.TabIndex = 188
        Me.lblEC50Algae.Text = "EC50(Algae)"
        '
        'lblEC50Crustacean
        '
        Me.lblEC50Crustacean.Location = New System.Drawing.Point(375, 43)
        Me.lblEC50Crustacean.Name = "lblEC50Crustacean"
        Me.lblEC50Crustacean.Size = New System.Drawing.Size(169, 16)
        Me.lblEC50Crustacean.TabIndex = 187
        Me.lblEC50Crustacean.Text = "EC50(Crustacean)"
        '
        'lblLC50Fish
        '
        Me.lblLC50Fish.Location = New System.Drawing.Point(375, 18)
        Me.lblLC50Fish.Name = "lblLC50Fish"
        Me.lblLC50Fish.Size = New System.Drawing.Size(99, 16)
        Me.lblLC50Fish.TabIndex = 186
        Me.lblLC50Fish.Text = "LC50(Fish)"
        '
        'btnOzone
        '
        Me.btnOzone.Location = New System.Drawing.Point(735, 290)
        Me.btnOzone.Name = "btnOzone"
        Me.btnOzone.Size = New System.Drawing.Size(190, 23)
        Me.btnOzone.TabIndex = 96
        Me.btnOzone.Text = "Classification basis"
        Me.btnOzone.UseVisualStyleBackColor = True
        '
        'btnSuiseiKankyouChouzikan
        '
        Me.btnSuiseiKankyouChouzikan.Location = New System.Drawing.Point(735, 140)
        Me.btnSuiseiKankyouChouzikan.Name = "btnSuiseiKankyouChouzikan"
        Me.btnSuiseiKankyouChouzikan.Size = New System.Drawing.Size(190, 23)
        Me.btnSuiseiKankyouChouzikan.TabIndex = 94
        Me.btnSuiseiKankyouChouzikan.Text = "Classification basis"
        Me.btnSuiseiKankyouChouzikan.UseVisualStyleBackColor = True
        '
        'btnSuiseiKankyouKyuusei
        '
        Me.btnSuiseiKankyouKyuusei.Location = New System.Drawing.Point(735, 15)
        Me.btnSuiseiKankyouKyuusei.Name = "btnSuiseiKankyouKyuusei"
        Me.btnSuiseiKankyouKyuusei.Size = New System.Drawing.Size(190, 23)
        Me.btnSuiseiKankyouKyuusei.TabIndex = 86
        Me.btnSuiseiKankyouKyuusei.Text = "Classification basis"
        Me.btnSuiseiKankyouKyuusei.UseVisualStyleBackColor = True
        '
        'lblSuiseiKankyouChouzikanMgLSourui
        '
        Me.lblSuiseiKankyouChouzikanMgLSourui.AutoSize = True
        Me.lblSuiseiKankyouChouzikanMgLSourui.Location = New System.Drawing.Point(680, 193)
        Me.lblSuiseiKankyouChouzikanMgLSourui.Name = "lblSuiseiKankyouChouzikanMgLSourui"
        Me.lblSuiseiKankyouChouzikanMgLSourui.Size = New System.Drawing.Size(46, 14)
        Me.lblSuiseiKankyouChouzikanMgLSourui.TabIndex = 182
        Me.lblSuiseiKankyouChouzikanMgLSourui.Text = "(mg/L)"
        '
        'lblSuiseiKankyouKyuuseiMgLSourui
        '
        Me.lblSuiseiKankyouKyuuseiMgLSourui.AutoSize = True
        Me.lblSuiseiKankyouKyuuseiMgLSourui.Location = New System.Drawing.Point(680, 68)
        Me.lblSuiseiKankyouKyuuseiMgLSourui.Name = "lblSuiseiKankyouKyuuseiMgLSourui"
        Me.lblSuiseiKankyouKyuuseiMgLSourui.Size = New System.Drawing.Size(46, 14)
        Me.lblSuiseiKankyouKyuuseiMgLSourui.TabIndex = 182
        Me.lblSuiseiKankyouKyuuseiMgLSourui.Text = "(mg/L)"
        '
        'lblSuiseiKankyouChouzikanMgLKoukakurui
        '
        Me.lblSuiseiKankyouChouzikanMgLKoukakurui.AutoSize = True
        Me.lblSuiseiKankyouChouzikanMgLKoukakurui.Location = New System.Drawing.Point(680, 163)
        Me.lblSuiseiKankyouChouzikanMgLKoukakurui.Name = "lblSuiseiKankyouChouzikanMgLKoukakurui"
        Me.lblSuiseiKankyouChouzikanMgLKoukakurui.Size = New System.Drawing.Size(46, 14)
        Me.lblSuiseiKankyouChouzikanMgLKoukakurui.TabIndex = 182
        Me.lblSuiseiKankyouChouzikanMgLKoukakurui.Text = "(mg/L)"
        '
        'lblSuiseiKankyouKyuuseiMgLKoukakurui
        '
        Me.lblSuiseiKankyouKyuuseiMgLKoukakurui.AutoSize = True
        Me.lblSuiseiKankyouKyuuseiMgLKoukakurui.Location = New System.Drawing.Point(680, 43)
        Me.lblSuiseiKankyouKyuuseiMgLKoukakurui.Name = "lblSuiseiKankyouKyuuseiMgLKoukakurui"
        Me.lblSuiseiKankyouKyuuseiMgLKoukakurui.Size = New System.Drawing.Size(46, 14)
        Me.lblSuiseiKankyouKyuuseiMgLKoukakurui.TabIndex = 182
        Me.lblSuiseiKankyouKyuuseiMgLKoukakurui.Text = "(mg/L)"
        '
        'lblSuiseiKankyouChouzikanMgLGyorui
        '
        Me.lblSuiseiKankyouChouzikanMgLGyorui.AutoSize = True
        Me.lblSuiseiKankyouChouzikanMgLGyorui.Location = New System.Drawing.Point(680, 143)
        Me.lblSuiseiKankyouChouzikanMgLGyorui.Name = "lblSuiseiKankyouChouzikanMgLGyorui"
        Me.lblSuiseiKankyouChouzikanMgLGyorui.Size = New System.Drawing.Size(46, 14)
        Me.lblSuiseiKankyouChouzikanMgLGyorui.TabIndex = 182
        Me.lblSuiseiKankyouChouzikanMgLGyorui.Text = "(mg/L)"
        '
        'lblSuiseiKankyouKyuuseiMgLGyorui
        '
        Me.lblSuiseiKankyouKyuuseiMgLGyorui.AutoSize = True
        Me.lblSuiseiKankyouKyuuseiMgLGyorui.Location = New System.Drawing.Point(680, 18)
        Me.lblSuiseiKankyouKyuuseiMgLGyorui.Name = "lblSuiseiKankyouKyuuseiMgLGyorui"
        Me.lblSuiseiKankyouKyuuseiMgLGyorui.Size = New System.Drawing.Size(46, 14)
        Me.lblSuiseiKankyouKyuuseiMgLGyorui.TabIndex = 182
        Me.lblSuiseiKankyouKyuuseiMgLGyorui.Text = "(mg/L)"
        '
        'txtSuiseiKankyouChouzikanSourui
        '
        Me.txtSuiseiKankyouChouzikanSourui.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSuiseiKankyouChouzikanSourui.Location = New System.Drawing.Point(550, 190)
        Me.txtSuiseiKankyouChouzikanSourui.MaxLength = 17
        Me.txtSuiseiKankyouChouzikanSourui.Name = "txtSuiseiKankyouChouzikanSourui"
        Me.txtSuiseiKankyouChouzikanSourui.Size = New System.Drawing.Size(125, 21)
        Me.txtSuiseiKankyouChouzikanSourui.TabIndex = 91
        Me.txtSuiseiKankyouChouzikanSourui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSuiseiKankyouKyuuseiSourui
        '
        Me.txtSuiseiKankyouKyuuseiSourui.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSuiseiKankyouKyuuseiSourui.Location = New System.Drawing.Point(550, 65)
        Me.txtSuiseiKankyouKyuuseiSourui.MaxLength = 17
        Me.txtSuiseiKankyouKyuuseiSourui.Name = "txtSuiseiKankyouKyuuseiSourui"
        Me.txtSuiseiKankyouKyuuseiSourui.Size = New System.Drawing.Size(125, 21)
        Me.txtSuiseiKankyouKyuuseiSourui.TabIndex = 83
        Me.txtSuiseiKankyouKyuuseiSourui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSuiseiKankyouChouzikanKoukakurui
        '
        Me.txtSuiseiKankyouChouzikanKoukakurui.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSuiseiKankyouChouzikanKoukakurui.Location = New System.Drawing.Point(550, 165)
        Me.txtSuiseiKankyouChouzikanKoukakurui.MaxLength = 17
        Me.txtSuiseiKankyouChouzikanKoukakurui.Name = "txtSuiseiKankyouChouzikanKoukakurui"
        Me.txtSuiseiKankyouChouzikanKoukakurui.Size = New System.Drawing.Size(125, 21)
        Me.txtSuiseiKankyouChouzikanKoukakurui.TabIndex = 90
        Me.txtSuiseiKankyouChouzikanKoukakurui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSuiseiKankyouChouzikanGyorui
        '
        Me.txtSuiseiKankyouChouzikanGyorui.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSuiseiKankyouChouzikanGyorui.Location = New System.Drawing.Point(550, 140)
        Me.txtSuiseiKankyouChouzikanGyorui.MaxLength = 17
        Me.txtSuiseiKankyouChouzikanGyorui.Name = "txtSuiseiKankyouChouzikanGyorui"
        Me.txtSuiseiKankyouChouzikanGyorui.Size = New System.Drawing.Size(125, 21)
        Me.txtSuiseiKankyouChouzikanGyorui.TabIndex = 89
        Me.txtSuiseiKankyouChouzikanGyorui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSuiseiKankyouKyuuseiKoukakurui
        '
        Me.txtSuiseiKankyouKyuuseiKoukakurui.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSuiseiKankyouKyuuseiKoukakurui.Location = New System.Drawing.Point(550, 40)
        Me.txtSuiseiKankyouKyuuseiKoukakurui.MaxLength = 17
        Me.txtSuiseiKankyouKyuuseiKoukakurui.Name = "txtSuiseiKankyouKyuuseiKoukakurui"
        Me.txtSuiseiKankyouKyuuseiKoukakurui.Size = New System.Drawing.Size(125, 21)
        Me.txtSuiseiKankyouKyuuseiKoukakurui.TabIndex = 82
        Me.txtSuiseiKankyouKyuuseiKoukakurui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSuiseiKankyouKyuuseiGyorui
        '
        Me.txtSuiseiKankyouKyuuseiGyorui.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSuiseiKankyouKyuuseiGyorui.Location = New System.Drawing.Point(550, 15)
        Me.txtSuiseiKankyouKyuuseiGyorui.MaxLength = 17
        Me.txtSuiseiKankyouKyuuseiGyorui.Name = "txtSuiseiKankyouKyuuseiGyorui"
        Me.txtSuiseiKankyouKyuuseiGyorui.Size = New System.Drawing.Size(125, 21)
        Me.txtSuiseiKankyouKyuuseiGyorui.TabIndex = 81
        Me.txtSuiseiKankyouKyuuseiGyorui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbOzone
        '
        Me.cmbOzone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOzone.FormattingEnabled = True
        Me.cmbOzone.Location = New System.Drawing.Point(5, 315)
        Me.cmbOzone.Name = "cmbOzone"
        Me.cmbOzone.Size = New System.Drawing.Size(215, 22)
        Me.cmbOzone.TabIndex = 95
        '
        'lblOzone
        '
        Me.lblOzone.AutoSize = True
        Me.lblOzone.Location = New System.Drawing.Point(5, 293)
        Me.lblOzone.Name = "lblOzone"
        Me.lblOzone.Size = New System.Drawing.Size(178, 14)
        Me.lblOzone.TabIndex = 42
        Me.lblOzone.Text = "Hazardous to the ozone layer"
        '
        'cmbSuiseiKankyouChouzikan
        '
        Me.cmbSuiseiKankyouChouzikan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuiseiKankyouChouzikan.FormattingEnabled = True
        Me.cmbSuiseiKankyouChouzikan.Location = New System.Drawing.Point(5, 165)
        Me.cmbSuiseiKankyouChouzikan.Name = "cmbSuiseiKankyouChouzikan"
        Me.cmbSuiseiKankyouChouzikan.Size = New System.Drawing.Size(215, 22)
        Me.cmbSuiseiKankyouChouzikan.TabIndex = 88
        '
        'lblSuiseiKankyouChouzikan
        '
        Me.lblSuiseiKankyouChouzikan.AutoSize = True
        Me.lblSuiseiKankyouChouzikan.Location = New System.Drawing.Point(5, 143)
        Me.lblSuiseiKankyouChouzikan.Name = "lblSuiseiKankyouChouzikan"
        Me.lblSuiseiKankyouChouzikan.Size = New System.Drawing.Size(360, 14)
        Me.lblSuiseiKankyouChouzikan.TabIndex = 36
        Me.lblSuiseiKankyouChouzikan.Text = "Hazardous to the aquatic environment (a long period of time)"
        '
        'cmbSuiseiKankyouKyuusei
        '
        Me.cmbSuiseiKankyouKyuusei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuiseiKankyouKyuusei.FormattingEnabled = True
        Me.cmbSuiseiKankyouKyuusei.Location = New System.Drawing.Point(5, 40)
        Me.cmbSuiseiKankyouKyuusei.Name = "cmbSuiseiKankyouKyuusei"
        Me.cmbSuiseiKankyouKyuusei.Size = New System.Drawing.Size(215, 22)
        Me.cmbSuiseiKankyouKyuusei.TabIndex = 80
        '
        'lblSuiseiKankyouKyuusei
        '
        Me.lblSuiseiKankyouKyuusei.AutoSize = True
        Me.lblSuiseiKankyouKyuusei.Location = New System.Drawing.Point(5, 18)
        Me.lblSuiseiKankyouKyuusei.Name = "lblSuiseiKankyouKyuusei"
        Me.lblSuiseiKankyouKyuusei.Size = New System.Drawing.Size(275, 14)
        Me.lblSuiseiKankyouKyuusei.TabIndex = 0
        Me.lblSuiseiKankyouKyuusei.Text = "Hazardous to the aquatic environment (acute)"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(730, 630)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(270, 42)
        Me.btnCancel.TabIndex = 97
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnChemicalBasic
        '
        Me.btnChemicalBasic.BackColor = System.Drawing.SystemColors.Control
        Me.btnChemicalBasic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChemicalBasic.Location = New System.Drawing.Point(10, 630)
        Me.btnChemicalBasic.Name = "btnChemicalBasic"
        Me.btnChemicalBasic.Size = New System.Drawing.Size(270, 43)
        Me.btnChemicalBasic.TabIndex = 95
        Me.btnChemicalBasic.Text = "Basic information on chemical substances"
        Me.btnChemicalBasic.UseVisualStyleBackColor = False
        '
        'btnEntry
        '
        Me.btnEntry.BackColor = System.Drawing.SystemColors.Control
        Me.btnEntry.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEntry.Location = New System.Drawing.Point(455, 630)
        Me.btnEntry.Name = "btnEntry"
        Me.btnEntry.Size = New System.Drawing.Size(270, 42)
        Me.btnEntry.TabIndex = 96
        Me.btnEntry.Text = "Entry"
        Me.btnEntry.UseVisualStyleBackColor = False
        '
        'lblChemicalGhsBunrui
        '
        Me.lblChemicalGhsBunrui.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChemicalGhsBunrui.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalGhsBunrui.Location = New System.Drawing.Point(242, 40)
        Me.lblChemicalGhsBunrui.Name = "lblChemicalGhsBunrui"
        Me.lblChemicalGhsBunrui.Size = New System.Drawing.Size(495, 24)
        Me.lblChemicalGhsBunrui.TabIndex = 0
        Me.lblChemicalGhsBunrui.Text = "Chemical information GHS classification"
        Me.lblChemicalGhsBunrui.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CCA003
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1009, 675)
        Me.Controls.Add(Me.lblChemicalGhsBunrui)
        Me.Controls.Add(Me.btnChemicalBasic)
        Me.Controls.Add(Me.btnEntry)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbxGhsBunrui)
        Me.Controls.Add(Me.gbxCas)
        Me.Controls.Add(Me.mspHelp)
        Me.MainMenuStrip = Me.mspHelp
        Me.MaximizeBox = False
        Me.Name = "CCA003"
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.gbxCas.ResumeLayout(False)
        Me.gbxCas.PerformLayout()
        Me.gbxGhsBunrui.ResumeLayout(False)
        Me.tbcGhsBunrui.ResumeLayout(False)
        Me.Kikensei.ResumeLayout(False)
        Me.tlpPhysicalScience.ResumeLayout(False)
        Me.tlpPhysicalScience.PerformLayout()
        Me.pnlPhysicalScience.ResumeLayout(False)
        Me.gbxPhysicalScience.ResumeLayout(False)
        Me.gbxPhysicalScience.PerformLayout()
        Me.kenkou.ResumeLayout(False)
        Me.tlpKenkouYuugaisei.ResumeLayout(False)
        Me.tlpKenkouYuugaisei.PerformLayout()
        Me.pnlKenkouYuugaisei.ResumeLayout(False)
        Me.gbxKenkouYuugaisei.ResumeLayout(False)
        Me.gbxKenkouYuugaisei.PerformLayout()
        Me.kankyou.ResumeLayout(False)
        Me.tlpKankyouYougaisei.ResumeLayout(False)
        Me.tlpKankyouYougaisei.PerformLayout()
        Me.pnlKankyouYougaisei.ResumeLayout(False)
        Me.gbxKankyouYougaisei.ResumeLayout(False)
        Me.gbxKankyouYougaisei.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
