Partial Class PRD005
    Inherits Controller.Task

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblGhsJudgeResult = New System.Windows.Forms.Label()
        Me.btnProductSosei = New System.Windows.Forms.Button()
        Me.btnProductBasic = New System.Windows.Forms.Button()
        Me.btnLabelElement = New System.Windows.Forms.Button()
        Me.btnBunruiZikkou = New System.Windows.Forms.Button()
        Me.gbxGhsJudgeResult = New System.Windows.Forms.GroupBox()
        Me.dgvSoseiItiran = New System.Windows.Forms.DataGridView()
        Me.casNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chemicalNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.syutten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ganyuuritu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.kanzanritu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chemicalData = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.txtProductNm = New System.Windows.Forms.TextBox()
        Me.lblSoseiList = New System.Windows.Forms.Label()
        Me.lblProductNm = New System.Windows.Forms.Label()
        Me.txtProductNum = New System.Windows.Forms.TextBox()
        Me.lblProductNum = New System.Windows.Forms.Label()
        Me.lblSetumei = New System.Windows.Forms.Label()
        Me.gbxGhsBunrui = New System.Windows.Forms.GroupBox()
        Me.lblBnriCountry = New System.Windows.Forms.Label()
        Me.cmbBnriCountry = New System.Windows.Forms.ComboBox()
        Me.tbcGhsBunrui = New System.Windows.Forms.TabControl()
        Me.Kikensei = New System.Windows.Forms.TabPage()
        Me.tlpPhysicalScience = New System.Windows.Forms.TableLayoutPanel()
        Me.lblButuriKoumoku = New System.Windows.Forms.Label()
        Me.lblButuriBunruiKekka = New System.Windows.Forms.Label()
        Me.lblButuriKonkyo = New System.Windows.Forms.Label()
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
        Me.lblKanenseiOrInkaseiGas = New System.Windows.Forms.Label()
        Me.lblBakuhatubutu = New System.Windows.Forms.Label()
        Me.kenkou = New System.Windows.Forms.TabPage()
        Me.tlpKenkouYuugaisei = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKenkouKoumoku = New System.Windows.Forms.Label()
        Me.lblKenkouBunruiKekka = New System.Windows.Forms.Label()
        Me.lblKenkouKonkyo = New System.Windows.Forms.Label()
        Me.pnlKenkouYuugaisei = New System.Windows.Forms.Panel()
        Me.gbxKenkouYuugaisei = New System.Windows.Forms.GroupBox()
        Me.cmbKyuuinseiKokyuukiYuugaisei = New System.Windows.Forms.ComboBox()
        Me.btnKyuuinseiKokyuukiYuugaisei = New System.Windows.Forms.Button()
        Me.lblHifuKansasei = New System.Windows.Forms.Label()
        Me.cmbHanpukuBakuro = New System.Windows.Forms.ComboBox()
        Me.lblKyuuinseiKokyuukiYuugaisei = New System.Windows.Forms.Label()
        Me.btnHanpukuBakuro = New System.Windows.Forms.Button()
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
        Me.btnTankaiBakuro = New System.Windows.Forms.Button()
        Me.cmbTankaiBakuro = New System.Windows.Forms.ComboBox()
        Me.cmbSeisyokuDokuseiJyunyuueikyou = New System.Windows.Forms.ComboBox()
        Me.cmbSeisyokuDokusei = New System.Windows.Forms.ComboBox()
        Me.lblSeisyokuDokuseiJyunyuueikyou = New System.Windows.Forms.Label()
        Me.cmbHatugansei = New System.Windows.Forms.ComboBox()
        Me.lblSeisyokuDokusei = New System.Windows.Forms.Label()
        Me.cmbSeisyokuSaibouHeniGendsei = New System.Windows.Forms.ComboBox()
        Me.lblHatugansei = New System.Windows.Forms.Label()
        Me.cmbHifuKansasei = New System.Windows.Forms.ComboBox()
        Me.lblSeisyokuSaibouHeniGendsei = New System.Windows.Forms.Label()
        Me.cmbKokyuukiKansasei = New System.Windows.Forms.ComboBox()
        Me.lblKokyuukiKansasei = New System.Windows.Forms.Label()
        Me.cmbMeSonsyousei = New System.Windows.Forms.ComboBox()
        Me.lblMeSonsyousei = New System.Windows.Forms.Label()
        Me.HifuFusyokuSigekisei = New System.Windows.Forms.ComboBox()
        Me.lblHifuFusyokuSigekisei = New System.Windows.Forms.Label()
        Me.cmbFunzinMist = New System.Windows.Forms.ComboBox()
        Me.lblFunzinMist = New System.Windows.Forms.Label()
        Me.cmbJyouki = New System.Windows.Forms.ComboBox()
        Me.lblJyouki = New System.Windows.Forms.Label()
        Me.cmbGas = New System.Windows.Forms.ComboBox()
        Me.lblGas = New System.Windows.Forms.Label()
        Me.cmbKeihi = New System.Windows.Forms.ComboBox()
        Me.lblKeihi = New System.Windows.Forms.Label()
        Me.cmbKeikou = New System.Windows.Forms.ComboBox()
        Me.lblKeikou = New System.Windows.Forms.Label()
        Me.kankyou = New System.Windows.Forms.TabPage()
        Me.tlpKankyouYougaisei = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKankyouKonkyo = New System.Windows.Forms.Label()
        Me.lblKankyouBunruiKekka = New System.Windows.Forms.Label()
        Me.lblKankyouKoumoku = New System.Windows.Forms.Label()
        Me.pnlKankyouYougaisei = New System.Windows.Forms.Panel()
        Me.gbxKankyouYougaisei = New System.Windows.Forms.GroupBox()
        Me.btnOzone = New System.Windows.Forms.Button()
        Me.btnSuiseiKankyouChouzikan = New System.Windows.Forms.Button()
        Me.btnSuiseiKankyouKyuusei = New System.Windows.Forms.Button()
        Me.cmbOzone = New System.Windows.Forms.ComboBox()
        Me.lblOzone = New System.Windows.Forms.Label()
        Me.cmbSuiseiKankyouChouzikan = New System.Windows.Forms.ComboBox()
        Me.lblSuiseiKankyouChouzikan = New System.Windows.Forms.Label()
        Me.cmbSuiseiKankyouKyuusei = New System.Windows.Forms.ComboBox()
        Me.lblSuiseiKankyouKyuusei = New System.Windows.Forms.Label()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxGhsJudgeResult.SuspendLayout()
        CType(Me.dgvSoseiItiran, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblGhsJudgeResult
        '
        Me.lblGhsJudgeResult.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGhsJudgeResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGhsJudgeResult.Location = New System.Drawing.Point(250, 40)
        Me.lblGhsJudgeResult.Name = "lblGhsJudgeResult"
        Me.lblGhsJudgeResult.Size = New System.Drawing.Size(420, 24)
        Me.lblGhsJudgeResult.TabIndex = 24
        Me.lblGhsJudgeResult.Text = "GHS classification determination"
        Me.lblGhsJudgeResult.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnProductSosei
        '
        Me.btnProductSosei.BackColor = System.Drawing.SystemColors.Control
        Me.btnProductSosei.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnProductSosei.Location = New System.Drawing.Point(185, 630)
        Me.btnProductSosei.Name = "btnProductSosei"
        Me.btnProductSosei.Size = New System.Drawing.Size(170, 42)
        Me.btnProductSosei.TabIndex = 5
        Me.btnProductSosei.Text = "Product composition"
        Me.btnProductSosei.UseVisualStyleBackColor = False
        '
        'btnProductBasic
        '
        Me.btnProductBasic.BackColor = System.Drawing.SystemColors.Control
        Me.btnProductBasic.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnProductBasic.Location = New System.Drawing.Point(10, 630)
        Me.btnProductBasic.Name = "btnProductBasic"
        Me.btnProductBasic.Size = New System.Drawing.Size(170, 42)
        Me.btnProductBasic.TabIndex = 4
        Me.btnProductBasic.Text = "Basic product information"
        Me.btnProductBasic.UseVisualStyleBackColor = False
        '
        'btnLabelElement
        '
        Me.btnLabelElement.BackColor = System.Drawing.SystemColors.Control
        Me.btnLabelElement.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLabelElement.Location = New System.Drawing.Point(735, 630)
        Me.btnLabelElement.Name = "btnLabelElement"
        Me.btnLabelElement.Size = New System.Drawing.Size(170, 42)
        Me.btnLabelElement.TabIndex = 6
        Me.btnLabelElement.Text = "Label element"
        Me.btnLabelElement.UseVisualStyleBackColor = False
        '
        'btnBunruiZikkou
        '
        Me.btnBunruiZikkou.BackColor = System.Drawing.SystemColors.Control
        Me.btnBunruiZikkou.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBunruiZikkou.Location = New System.Drawing.Point(10, 290)
        Me.btnBunruiZikkou.Name = "btnBunruiZikkou"
        Me.btnBunruiZikkou.Size = New System.Drawing.Size(200, 42)
        Me.btnBunruiZikkou.TabIndex = 2
        Me.btnBunruiZikkou.Text = "Classification execution"
        Me.btnBunruiZikkou.UseVisualStyleBackColor = False
        '
        'gbxGhsJudgeResult
        '
        Me.gbxGhsJudgeResult.Controls.Add(Me.dgvSoseiItiran)
        Me.gbxGhsJudgeResult.Controls.Add(Me.txtProductNm)
        Me.gbxGhsJudgeResult.Controls.Add(Me.lblSoseiList)
        Me.gbxGhsJudgeResult.Controls.Add(Me.lblProductNm)
        Me.gbxGhsJudgeResult.Controls.Add(Me.txtProductNum)
        Me.gbxGhsJudgeResult.Controls.Add(Me.lblProductNum)
        Me.gbxGhsJudgeResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxGhsJudgeResult.Location = New System.Drawing.Point(10, 70)
        Me.gbxGhsJudgeResult.Name = "gbxGhsJudgeResult"
        Me.gbxGhsJudgeResult.Size = New System.Drawing.Size(895, 210)
        Me.gbxGhsJudgeResult.TabIndex = 1
        Me.gbxGhsJudgeResult.TabStop = False
        '
        'dgvSoseiItiran
        '
        Me.dgvSoseiItiran.AllowUserToResizeRows = False
        Me.dgvSoseiItiran.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSoseiItiran.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.casNum, Me.chemicalNm, Me.syutten, Me.ganyuuritu, Me.kanzanritu, Me.chemicalData})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSoseiItiran.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSoseiItiran.Location = New System.Drawing.Point(122, 85)
        Me.dgvSoseiItiran.MultiSelect = False
        Me.dgvSoseiItiran.Name = "dgvSoseiItiran"
        Me.dgvSoseiItiran.RowHeadersVisible = False
        Me.dgvSoseiItiran.RowTemplate.Height = 21
        Me.dgvSoseiItiran.Size = New System.Drawing.Size(765, 109)
        Me.dgvSoseiItiran.TabIndex = 3
        '
        'casNum
        '
        Me.casNum.HeaderText = "CAS number"
        Me.casNum.Name = "casNum"
        Me.casNum.ReadOnly = True
        Me.casNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.casNum.Width = 120
        '
        'chemicalNm
        '
        Me.chemicalNm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.chemicalNm.HeaderText = "Chemical name"
        Me.chemicalNm.Name = "chemicalNm"
        Me.chemicalNm.ReadOnly = True
        Me.chemicalNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'syutten
        '
        Me.syutten.HeaderText = "Source"
        Me.syutten.Name = "syutten"
        Me.syutten.ReadOnly = True
        Me.syutten.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.syutten.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.syutten.Width = 80
        '
        'ganyuuritu
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ganyuuritu.DefaultCellStyle = DataGridViewCellStyle2
        Me.ganyuuritu.FillWeight = 70.0!
        Me.ganyuuritu.HeaderText = "Content rate (%)"
        Me.ganyuuritu.Name = "ganyuuritu"
        Me.ganyuuritu.ReadOnly = True
        Me.ganyuuritu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ganyuuritu.Width = 110
        '
        'kanzanritu
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.kanzanritu.DefaultCellStyle = DataGridViewCellStyle3
        Me.kanzanritu.HeaderText = "kanzanritu"
        Me.kanzanritu.Name = "kanzanritu"
        Me.kanzanritu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.kanzanritu.Width = 120
        '
        'chemicalData
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = "chemicalData"
        Me.chemicalData.DefaultCellStyle = DataGridViewCellStyle4
        Me.chemicalData.HeaderText = ""
        Me.chemicalData.Name = "chemicalData"
        Me.chemicalData.Text = "chemicalData"
        Me.chemicalData.Width = 200
        '
        'txtProductNm
        '
        Me.txtProductNm.Location = New System.Drawing.Point(125, 55)
        Me.txtProductNm.Name = "txtProductNm"
        Me.txtProductNm.ReadOnly = True
        Me.txtProductNm.Size = New System.Drawing.Size(762, 21)
        Me.txtProductNm.TabIndex = 2
        Me.txtProductNm.TabStop = False
        '
        'lblSoseiList
        '
        Me.lblSoseiList.AutoSize = True
        Me.lblSoseiList.Location = New System.Drawing.Point(15, 88)
        Me.lblSoseiList.Name = "lblSoseiList"
        Me.lblSoseiList.Size = New System.Drawing.Size(99, 14)
        Me.lblSoseiList.TabIndex = 1
        Me.lblSoseiList.Text = "Composition list"
        '
        'lblProductNm
        '
        Me.lblProductNm.AutoSize = True
        Me.lblProductNm.Location = New System.Drawing.Point(15, 58)
        Me.lblProductNm.Name = "lblProductNm"
        Me.lblProductNm.Size = New System.Drawing.Size(91, 14)
        Me.lblProductNm.TabIndex = 1
        Me.lblProductNm.Text = "Product Name"
        '
        'txtProductNum
        '
        Me.txtProductNum.Location = New System.Drawing.Point(125, 25)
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
        'lblSetumei
        '
        Me.lblSetumei.AutoSize = True
        Me.lblSetumei.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSetumei.Location = New System.Drawing.Point(220, 305)
        Me.lblSetumei.Name = "lblSetumei"
        Me.lblSetumei.Size = New System.Drawing.Size(380, 15)
        Me.lblSetumei.TabIndex = 0
        Me.lblSetumei.Text = "(← You can change the content and presses the  button)"
        '
        'gbxGhsBunrui
        '
        Me.gbxGhsBunrui.Controls.Add(Me.lblBnriCountry)
        Me.gbxGhsBunrui.Controls.Add(Me.cmbBnriCountry)
        Me.gbxGhsBunrui.Controls.Add(Me.tbcGhsBunrui)
        Me.gbxGhsBunrui.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxGhsBunrui.Location = New System.Drawing.Point(10, 335)
        Me.gbxGhsBunrui.Name = "gbxGhsBunrui"
        Me.gbxGhsBunrui.Size = New System.Drawing.Size(890, 285)
        Me.gbxGhsBunrui.TabIndex = 3
        Me.gbxGhsBunrui.TabStop = False
        '
        'lblBnriCountry
        '
        Me.lblBnriCountry.Location = New System.Drawing.Point(590, 19)
        Me.lblBnriCountry.Name = "lblBnriCountry"
        Me.lblBnriCountry.Size = New System.Drawing.Size(168, 22)
        Me.lblBnriCountry.TabIndex = 0
        Me.lblBnriCountry.Text = "GHS"
        Me.lblBnriCountry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBnriCountry
        '
        Me.cmbBnriCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBnriCountry.FormattingEnabled = True
        Me.cmbBnriCountry.Location = New System.Drawing.Point(758, 19)
        Me.cmbBnriCountry.Name = "cmbBnriCountry"
        Me.cmbBnriCountry.Size = New System.Drawing.Size(125, 22)
        Me.cmbBnriCountry.TabIndex = 2
        '
        'tbcGhsBunrui
        '
        Me.tbcGhsBunrui.Controls.Add(Me.Kikensei)
        Me.tbcGhsBunrui.Controls.Add(Me.kenkou)
        Me.tbcGhsBunrui.Controls.Add(Me.kankyou)
        Me.tbcGhsBunrui.Location = New System.Drawing.Point(18, 20)
        Me.tbcGhsBunrui.Name = "tbcGhsBunrui"
        Me.tbcGhsBunrui.SelectedIndex = 0
        Me.tbcGhsBunrui.Size = New System.Drawing.Size(866, 250)
        Me.tbcGhsBunrui.TabIndex = 1
        '
        'Kikensei
        '
        Me.Kikensei.Controls.Add(Me.tlpPhysicalScience)
        Me.Kikensei.Controls.Add(Me.pnlPhysicalScience)
        Me.Kikensei.Location = New System.Drawing.Point(4, 24)
        Me.Kikensei.Name = "Kikensei"
        Me.Kikensei.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.Kikensei.Size = New System.Drawing.Size(858, 222)
        Me.Kikensei.TabIndex = 0
        Me.Kikensei.Text = "Physical hazards"
        '
        'tlpPhysicalScience
        '
        Me.tlpPhysicalScience.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tlpPhysicalScience.ColumnCount = 3
        Me.tlpPhysicalScience.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPhysicalScience.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 218.0!))
        Me.tlpPhysicalScience.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.tlpPhysicalScience.Controls.Add(Me.lblButuriKoumoku, 0, 0)
        Me.tlpPhysicalScience.Controls.Add(Me.lblButuriBunruiKekka, 1, 0)
        Me.tlpPhysicalScience.Controls.Add(Me.lblButuriKonkyo, 2, 0)
        Me.tlpPhysicalScience.Location = New System.Drawing.Point(5, 10)
        Me.tlpPhysicalScience.Name = "tlpPhysicalScience"
        Me.tlpPhysicalScience.RowCount = 1
        Me.tlpPhysicalScience.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPhysicalScience.Size = New System.Drawing.Size(835, 20)
        Me.tlpPhysicalScience.TabIndex = 117
        '
        'lblButuriKoumoku
        '
        Me.lblButuriKoumoku.AutoSize = True
        Me.lblButuriKoumoku.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblButuriKoumoku.Location = New System.Drawing.Point(3, 0)
        Me.lblButuriKoumoku.Name = "lblButuriKoumoku"
        Me.lblButuriKoumoku.Size = New System.Drawing.Size(39, 15)
        Me.lblButuriKoumoku.TabIndex = 0
        Me.lblButuriKoumoku.Text = "Item"
        '
        'lblButuriBunruiKekka
        '
        Me.lblButuriBunruiKekka.AutoSize = True
        Me.lblButuriBunruiKekka.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblButuriBunruiKekka.Location = New System.Drawing.Point(450, 0)
        Me.lblButuriBunruiKekka.Name = "lblButuriBunruiKekka"
        Me.lblButuriBunruiKekka.Size = New System.Drawing.Size(153, 15)
        Me.lblButuriBunruiKekka.TabIndex = 3
        Me.lblButuriBunruiKekka.Text = "Classification result"
        '
        'lblButuriKonkyo
        '
        Me.lblButuriKonkyo.AutoSize = True
        Me.lblButuriKonkyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblButuriKonkyo.Location = New System.Drawing.Point(668, 0)
        Me.lblButuriKonkyo.Name = "lblButuriKonkyo"
        Me.lblButuriKonkyo.Size = New System.Drawing.Size(46, 15)
        Me.lblButuriKonkyo.TabIndex = 2
        Me.lblButuriKonkyo.Text = "Basis"
        '
        'pnlPhysicalScience
        '
        Me.pnlPhysicalScience.AutoScroll = True
        Me.pnlPhysicalScience.Controls.Add(Me.gbxPhysicalScience)
        Me.pnlPhysicalScience.Location = New System.Drawing.Point(0, 35)
        Me.pnlPhysicalScience.Name = "pnlPhysicalScience"
        Me.pnlPhysicalScience.Size = New System.Drawing.Size(858, 182)
        Me.pnlPhysicalScience.TabIndex = 0
        '
        'gbxPhysicalScience
        '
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
        Me.gbxPhysicalScience.Controls.Add(Me.lblKanenseiOrInkaseiGas)
        Me.gbxPhysicalScience.Controls.Add(Me.lblBakuhatubutu)
        Me.gbxPhysicalScience.Location = New System.Drawing.Point(5, -5)
        Me.gbxPhysicalScience.Name = "gbxPhysicalScience"
        Me.gbxPhysicalScience.Size = New System.Drawing.Size(835, 443)
        Me.gbxPhysicalScience.TabIndex = 2
        Me.gbxPhysicalScience.TabStop = False
        '
        'btnDonseikaBakuhatubutu
        '
        Me.btnDonseikaBakuhatubutu.Location = New System.Drawing.Point(665, 415)
        Me.btnDonseikaBakuhatubutu.Name = "btnDonseikaBakuhatubutu"
        Me.btnDonseikaBakuhatubutu.Size = New System.Drawing.Size(165, 23)
        Me.btnDonseikaBakuhatubutu.TabIndex = 40
        Me.btnDonseikaBakuhatubutu.Text = "Classification basis"
        Me.btnDonseikaBakuhatubutu.UseVisualStyleBackColor = True
        '
        'btnKinzokuFusyokuseiBussitu
        '
        Me.btnKinzokuFusyokuseiBussitu.Location = New System.Drawing.Point(665, 390)
        Me.btnKinzokuFusyokuseiBussitu.Name = "btnKinzokuFusyokuseiBussitu"
        Me.btnKinzokuFusyokuseiBussitu.Size = New System.Drawing.Size(165, 23)
        Me.btnKinzokuFusyokuseiBussitu.TabIndex = 38
        Me.btnKinzokuFusyokuseiBussitu.Text = "Classification basis"
        Me.btnKinzokuFusyokuseiBussitu.UseVisualStyleBackColor = True
        '
        'btnYuukikaSankabutu
        '
        Me.btnYuukikaSankabutu.Location = New System.Drawing.Point(665, 365)
        Me.btnYuukikaSankabutu.Name = "btnYuukikaSankabutu"
        Me.btnYuukikaSankabutu.Size = New System.Drawing.Size(165, 23)
        Me.btnYuukikaSankabutu.TabIndex = 36
        Me.btnYuukikaSankabutu.Text = "Classification basis"
        Me.btnYuukikaSankabutu.UseVisualStyleBackColor = True
        '
        'btnSankaseiKotai
        '
        Me.btnSankaseiKotai.Location = New System.Drawing.Point(665, 340)
        Me.btnSankaseiKotai.Name = "btnSankaseiKotai"
        Me.btnSankaseiKotai.Size = New System.Drawing.Size(165, 23)
        Me.btnSankaseiKotai.TabIndex = 34
        Me.btnSankaseiKotai.Text = "Classification basis"
        Me.btnSankaseiKotai.UseVisualStyleBackColor = True
        '
        'btnSankaseiEkitai
        '
        Me.btnSankaseiEkitai.Location = New System.Drawing.Point(665, 315)
        Me.btnSankaseiEkitai.Name = "btnSankaseiEkitai"
        Me.btnSankaseiEkitai.Size = New System.Drawing.Size(165, 23)
        Me.btnSankaseiEkitai.TabIndex = 32
        Me.btnSankaseiEkitai.Text = "Classification basis"
        Me.btnSankaseiEkitai.UseVisualStyleBackColor = True
        '
        'btnMizuHannouKanenseiKagakuhin
        '
        Me.btnMizuHannouKanenseiKagakuhin.Location = New System.Drawing.Point(665, 290)
        Me.btnMizuHannouKanenseiKagakuhin.Name = "btnMizuHannouKanenseiKagakuhin"
        Me.btnMizuHannouKanenseiKagakuhin.Size = New System.Drawing.Size(165, 23)
        Me.btnMizuHannouKanenseiKagakuhin.TabIndex = 30
        Me.btnMizuHannouKanenseiKagakuhin.Text = "Classification basis"
        Me.btnMizuHannouKanenseiKagakuhin.UseVisualStyleBackColor = True
        '
        'btnJikoHatunetuseiKagakuhin
        '
        Me.btnJikoHatunetuseiKagakuhin.Location = New System.Drawing.Point(665, 265)
        Me.btnJikoHatunetuseiKagakuhin.Name = "btnJikoHatunetuseiKagakuhin"
        Me.btnJikoHatunetuseiKagakuhin.Size = New System.Drawing.Size(165, 23)
        Me.btnJikoHatunetuseiKagakuhin.TabIndex = 28
        Me.btnJikoHatunetuseiKagakuhin.Text = "Classification basis"
        Me.btnJikoHatunetuseiKagakuhin.UseVisualStyleBackColor = True
        '
        'btnSizenHakkaseiKotai
        '
        Me.btnSizenHakkaseiKotai.Location = New System.Drawing.Point(665, 240)
        Me.btnSizenHakkaseiKotai.Name = "btnSizenHakkaseiKotai"
        Me.btnSizenHakkaseiKotai.Size = New System.Drawing.Size(165, 23)
        Me.btnSizenHakkaseiKotai.TabIndex = 26
        Me.btnSizenHakkaseiKotai.Text = "Classification basis"
        Me.btnSizenHakkaseiKotai.UseVisualStyleBackColor = True
        '
        'btnSizenHakkaseiEkitai
        '
        Me.btnSizenHakkaseiEkitai.Location = New System.Drawing.Point(665, 215)
        Me.btnSizenHakkaseiEkitai.Name = "btnSizenHakkaseiEkitai"
        Me.btnSizenHakkaseiEkitai.Size = New System.Drawing.Size(165, 23)
        Me.btnSizenHakkaseiEkitai.TabIndex = 24
        Me.btnSizenHakkaseiEkitai.Text = "Classification basis"
        Me.btnSizenHakkaseiEkitai.UseVisualStyleBackColor = True
        '
        'btnJikoHannouseiKagakuhin
        '
        Me.btnJikoHannouseiKagakuhin.Location = New System.Drawing.Point(665, 190)
        Me.btnJikoHannouseiKagakuhin.Name = "btnJikoHannouseiKagakuhin"
        Me.btnJikoHannouseiKagakuhin.Size = New System.Drawing.Size(165, 23)
        Me.btnJikoHannouseiKagakuhin.TabIndex = 22
        Me.btnJikoHannouseiKagakuhin.Text = "Classification basis"
        Me.btnJikoHannouseiKagakuhin.UseVisualStyleBackColor = True
        '
        'btnKanenseiKotai
        '
        Me.btnKanenseiKotai.Location = New System.Drawing.Point(665, 165)
        Me.btnKanenseiKotai.Name = "btnKanenseiKotai"
        Me.btnKanenseiKotai.Size = New System.Drawing.Size(165, 23)
        Me.btnKanenseiKotai.TabIndex = 20
        Me.btnKanenseiKotai.Text = "Classification basis"
        Me.btnKanenseiKotai.UseVisualStyleBackColor = True
        '
        'btnInkaseiEkitai
        '
        Me.btnInkaseiEkitai.Location = New System.Drawing.Point(665, 140)
        Me.btnInkaseiEkitai.Name = "btnInkaseiEkitai"
        Me.btnInkaseiEkitai.Size = New System.Drawing.Size(165, 23)
        Me.btnInkaseiEkitai.TabIndex = 18
        Me.btnInkaseiEkitai.Text = "Classification basis"
        Me.btnInkaseiEkitai.UseVisualStyleBackColor = True
        '
        'btnKouatsuGas
        '
        Me.btnKouatsuGas.Location = New System.Drawing.Point(665, 115)
        Me.btnKouatsuGas.Name = "btnKouatsuGas"
        Me.btnKouatsuGas.Size = New System.Drawing.Size(165, 23)
        Me.btnKouatsuGas.TabIndex = 16
        Me.btnKouatsuGas.Text = "Classification basis"
        Me.btnKouatsuGas.UseVisualStyleBackColor = True
        '
        'btnSinenseiOrSankaseiGas
        '
        Me.btnSinenseiOrSankaseiGas.Location = New System.Drawing.Point(665, 90)
        Me.btnSinenseiOrSankaseiGas.Name = "btnSinenseiOrSankaseiGas"
        Me.btnSinenseiOrSankaseiGas.Size = New System.Drawing.Size(165, 23)
        Me.btnSinenseiOrSankaseiGas.TabIndex = 14
        Me.btnSinenseiOrSankaseiGas.Text = "Classification basis"
        Me.btnSinenseiOrSankaseiGas.UseVisualStyleBackColor = True
        '
        'btnAerosol
        '
        Me.btnAerosol.Location = New System.Drawing.Point(665, 65)
        Me.btnAerosol.Name = "btnAerosol"
        Me.btnAerosol.Size = New System.Drawing.Size(165, 23)
        Me.btnAerosol.TabIndex = 12
        Me.btnAerosol.Text = "Classification basis"
        Me.btnAerosol.UseVisualStyleBackColor = True
        '
        'btnKanenseiOrInkaseiGas
        '
        Me.btnKanenseiOrInkaseiGas.Location = New System.Drawing.Point(665, 40)
        Me.btnKanenseiOrInkaseiGas.Name = "btnKanenseiOrInkaseiGas"
        Me.btnKanenseiOrInkaseiGas.Size = New System.Drawing.Size(165, 23)
        Me.btnKanenseiOrInkaseiGas.TabIndex = 10
        Me.btnKanenseiOrInkaseiGas.Text = "Classification basis"
        Me.btnKanenseiOrInkaseiGas.UseVisualStyleBackColor = True
        '
        'btnBakuhatubutu
        '
        Me.btnBakuhatubutu.Location = New System.Drawing.Point(665, 15)
        Me.btnBakuhatubutu.Name = "btnBakuhatubutu"
        Me.btnBakuhatubutu.Size = New System.Drawing.Size(165, 23)
        Me.btnBakuhatubutu.TabIndex = 8
        Me.btnBakuhatubutu.Text = "Classification basis"
        Me.btnBakuhatubutu.UseVisualStyleBackColor = True
        '
        'cmbDonseikaBakuhatubutu
        '
        Me.cmbDonseikaBakuhatubutu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDonseikaBakuhatubutu.FormattingEnabled = True
        Me.cmbDonseikaBakuhatubutu.Location = New System.Drawing.Point(447, 415)
        Me.cmbDonseikaBakuhatubutu.Name = "cmbDonseikaBakuhatubutu"
        Me.cmbDonseikaBakuhatubutu.Size = New System.Drawing.Size(212, 22)
        Me.cmbDonseikaBakuhatubutu.TabIndex = 39
        '
        'cmbKinzokuFusyokuseiBussitu
        '
        Me.cmbKinzokuFusyokuseiBussitu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKinzokuFusyokuseiBussitu.FormattingEnabled = True
        Me.cmbKinzokuFusyokuseiBussitu.Location = New System.Drawing.Point(447, 390)
        Me.cmbKinzokuFusyokuseiBussitu.Name = "cmbKinzokuFusyokuseiBussitu"
        Me.cmbKinzokuFusyokuseiBussitu.Size = New System.Drawing.Size(212, 22)
        Me.cmbKinzokuFusyokuseiBussitu.TabIndex = 37
        '
        'cmbYuukikaSankabutu
        '
        Me.cmbYuukikaSankabutu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYuukikaSankabutu.FormattingEnabled = True
        Me.cmbYuukikaSankabutu.Location = New System.Drawing.Point(447, 365)
        Me.cmbYuukikaSankabutu.Name = "cmbYuukikaSankabutu"
        Me.cmbYuukikaSankabutu.Size = New System.Drawing.Size(212, 22)
        Me.cmbYuukikaSankabutu.TabIndex = 35
        '
        'cmbSankaseiKotai
        '
        Me.cmbSankaseiKotai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSankaseiKotai.FormattingEnabled = True
        Me.cmbSankaseiKotai.Location = New System.Drawing.Point(447, 340)
        Me.cmbSankaseiKotai.Name = "cmbSankaseiKotai"
        Me.cmbSankaseiKotai.Size = New System.Drawing.Size(212, 22)
        Me.cmbSankaseiKotai.TabIndex = 33
        '
        'cmbSankaseiEkitai
        '
        Me.cmbSankaseiEkitai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSankaseiEkitai.FormattingEnabled = True
        Me.cmbSankaseiEkitai.Location = New System.Drawing.Point(447, 315)
        Me.cmbSankaseiEkitai.Name = "cmbSankaseiEkitai"
        Me.cmbSankaseiEkitai.Size = New System.Drawing.Size(212, 22)
        Me.cmbSankaseiEkitai.TabIndex = 31
        '
        'cmbMizuHannouKanenseiKagakuhin
        '
        Me.cmbMizuHannouKanenseiKagakuhin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMizuHannouKanenseiKagakuhin.FormattingEnabled = True
        Me.cmbMizuHannouKanenseiKagakuhin.Location = New System.Drawing.Point(447, 290)
        Me.cmbMizuHannouKanenseiKagakuhin.Name = "cmbMizuHannouKanenseiKagakuhin"
        Me.cmbMizuHannouKanenseiKagakuhin.Size = New System.Drawing.Size(212, 22)
        Me.cmbMizuHannouKanenseiKagakuhin.TabIndex = 29
        '
        'cmbJikoHatunetuseiKagakuhin
        '
        Me.cmbJikoHatunetuseiKagakuhin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJikoHatunetuseiKagakuhin.FormattingEnabled = True
        Me.cmbJikoHatunetuseiKagakuhin.Location = New System.Drawing.Point(447, 265)
        Me.cmbJikoHatunetuseiKagakuhin.Name = "cmbJikoHatunetuseiKagakuhin"
        Me.cmbJikoHatunetuseiKagakuhin.Size = New System.Drawing.Size(212, 22)
        Me.cmbJikoHatunetuseiKagakuhin.TabIndex = 27
        '
        'cmbSizenHakkaseiKotai
        '
        Me.cmbSizenHakkaseiKotai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSizenHakkaseiKotai.FormattingEnabled = True
        Me.cmbSizenHakkaseiKotai.Location = New System.Drawing.Point(447, 240)
        Me.cmbSizenHakkaseiKotai.Name = "cmbSizenHakkaseiKotai"
        Me.cmbSizenHakkaseiKotai.Size = New System.Drawing.Size(212, 22)
        Me.cmbSizenHakkaseiKotai.TabIndex = 25
        '
        'cmbSizenHakkaseiEkitai
        '
        Me.cmbSizenHakkaseiEkitai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSizenHakkaseiEkitai.FormattingEnabled = True
        Me.cmbSizenHakkaseiEkitai.Location = New System.Drawing.Point(447, 215)
        Me.cmbSizenHakkaseiEkitai.Name = "cmbSizenHakkaseiEkitai"
        Me.cmbSizenHakkaseiEkitai.Size = New System.Drawing.Size(212, 22)
        Me.cmbSizenHakkaseiEkitai.TabIndex = 23
        '
        'cmbJikoHannouseiKagakuhin
        '
        Me.cmbJikoHannouseiKagakuhin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJikoHannouseiKagakuhin.FormattingEnabled = True
        Me.cmbJikoHannouseiKagakuhin.Location = New System.Drawing.Point(447, 190)
        Me.cmbJikoHannouseiKagakuhin.Name = "cmbJikoHannouseiKagakuhin"
        Me.cmbJikoHannouseiKagakuhin.Size = New System.Drawing.Size(212, 22)
        Me.cmbJikoHannouseiKagakuhin.TabIndex = 21
        '
        'cmbKanenseiKotai
        '
        Me.cmbKanenseiKotai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKanenseiKotai.FormattingEnabled = True
        Me.cmbKanenseiKotai.Location = New System.Drawing.Point(447, 165)
        Me.cmbKanenseiKotai.Name = "cmbKanenseiKotai"
        Me.cmbKanenseiKotai.Size = New System.Drawing.Size(212, 22)
        Me.cmbKanenseiKotai.TabIndex = 19
        '
        'cmbInkaseiEkitai
        '
        Me.cmbInkaseiEkitai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInkaseiEkitai.FormattingEnabled = True
        Me.cmbInkaseiEkitai.Location = New System.Drawing.Point(447, 140)
        Me.cmbInkaseiEkitai.Name = "cmbInkaseiEkitai"
        Me.cmbInkaseiEkitai.Size = New System.Drawing.Size(212, 22)
        Me.cmbInkaseiEkitai.TabIndex = 17
        '
        'cmbKouatsuGas
        '
        Me.cmbKouatsuGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKouatsuGas.FormattingEnabled = True
        Me.cmbKouatsuGas.Location = New System.Drawing.Point(447, 115)
        Me.cmbKouatsuGas.Name = "cmbKouatsuGas"
        Me.cmbKouatsuGas.Size = New System.Drawing.Size(212, 22)
        Me.cmbKouatsuGas.TabIndex = 15
        '
        'cmbSinenseiOrSankaseiGas
        '
        Me.cmbSinenseiOrSankaseiGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSinenseiOrSankaseiGas.FormattingEnabled = True
        Me.cmbSinenseiOrSankaseiGas.Location = New System.Drawing.Point(447, 90)
        Me.cmbSinenseiOrSankaseiGas.Name = "cmbSinenseiOrSankaseiGas"
        Me.cmbSinenseiOrSankaseiGas.Size = New System.Drawing.Size(212, 22)
        Me.cmbSinenseiOrSankaseiGas.TabIndex = 13
        '
        'cmbAerosol
        '
        Me.cmbAerosol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAerosol.FormattingEnabled = True
        Me.cmbAerosol.Location = New System.Drawing.Point(447, 65)
        Me.cmbAerosol.Name = "cmbAerosol"
        Me.cmbAerosol.Size = New System.Drawing.Size(212, 22)
        Me.cmbAerosol.TabIndex = 11
        '
        'cmbKanenseiOrInkaseiGas
        '
        Me.cmbKanenseiOrInkaseiGas.BackColor = System.Drawing.SystemColors.Window
        Me.cmbKanenseiOrInkaseiGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKanenseiOrInkaseiGas.FormattingEnabled = True
        Me.cmbKanenseiOrInkaseiGas.Location = New System.Drawing.Point(447, 40)
        Me.cmbKanenseiOrInkaseiGas.Name = "cmbKanenseiOrInkaseiGas"
        Me.cmbKanenseiOrInkaseiGas.Size = New System.Drawing.Size(212, 22)
        Me.cmbKanenseiOrInkaseiGas.TabIndex = 9
        '
        'cmbBakuhatubutu
        '
        Me.cmbBakuhatubutu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBakuhatubutu.FormattingEnabled = True
        Me.cmbBakuhatubutu.Location = New System.Drawing.Point(447, 15)
        Me.cmbBakuhatubutu.Name = "cmbBakuhatubutu"
        Me.cmbBakuhatubutu.Size = New System.Drawing.Size(212, 22)
        Me.cmbBakuhatubutu.TabIndex = 7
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
        'lblKanenseiOrInkaseiGas
        '
        Me.lblKanenseiOrInkaseiGas.AutoSize = True
        Me.lblKanenseiOrInkaseiGas.Location = New System.Drawing.Point(5, 43)
        Me.lblKanenseiOrInkaseiGas.Name = "lblKanenseiOrInkaseiGas"
        Me.lblKanenseiOrInkaseiGas.Size = New System.Drawing.Size(327, 14)
        Me.lblKanenseiOrInkaseiGas.TabIndex = 1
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
        Me.kenkou.Size = New System.Drawing.Size(858, 222)
        Me.kenkou.TabIndex = 1
        Me.kenkou.Text = "Health hazards"
        '
        'tlpKenkouYuugaisei
        '
        Me.tlpKenkouYuugaisei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tlpKenkouYuugaisei.ColumnCount = 3
        Me.tlpKenkouYuugaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKenkouYuugaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 218.0!))
        Me.tlpKenkouYuugaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.tlpKenkouYuugaisei.Controls.Add(Me.lblKenkouKoumoku, 0, 0)
        Me.tlpKenkouYuugaisei.Controls.Add(Me.lblKenkouBunruiKekka, 1, 0)
        Me.tlpKenkouYuugaisei.Controls.Add(Me.lblKenkouKonkyo, 2, 0)
        Me.tlpKenkouYuugaisei.Location = New System.Drawing.Point(5, 10)
        Me.tlpKenkouYuugaisei.Name = "tlpKenkouYuugaisei"
        Me.tlpKenkouYuugaisei.RowCount = 1
        Me.tlpKenkouYuugaisei.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKenkouYuugaisei.Size = New System.Drawing.Size(835, 20)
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
        Me.lblKenkouBunruiKekka.Location = New System.Drawing.Point(450, 0)
        Me.lblKenkouBunruiKekka.Name = "lblKenkouBunruiKekka"
        Me.lblKenkouBunruiKekka.Size = New System.Drawing.Size(153, 15)
        Me.lblKenkouBunruiKekka.TabIndex = 0
        Me.lblKenkouBunruiKekka.Text = "Classification result"
        '
        'lblKenkouKonkyo
        '
        Me.lblKenkouKonkyo.AutoSize = True
        Me.lblKenkouKonkyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenkouKonkyo.Location = New System.Drawing.Point(668, 0)
        Me.lblKenkouKonkyo.Name = "lblKenkouKonkyo"
        Me.lblKenkouKonkyo.Size = New System.Drawing.Size(46, 15)
        Me.lblKenkouKonkyo.TabIndex = 0
        Me.lblKenkouKonkyo.Text = "Basis"
        '
        'pnlKenkouYuugaisei
        '
        Me.pnlKenkouYuugaisei.AutoScroll = True
        Me.pnlKenkouYuugaisei.Controls.Add(Me.gbxKenkouYuugaisei)
        Me.pnlKenkouYuugaisei.Location = New System.Drawing.Point(0, 35)
        Me.pnlKenkouYuugaisei.Name = "pnlKenkouYuugaisei"
        Me.pnlKenkouYuugaisei.Size = New System.Drawing.Size(860, 182)
        Me.pnlKenkouYuugaisei.TabIndex = 0
        '
        'gbxKenkouYuugaisei
        '
        Me.gbxKenkouYuugaisei.BackColor = System.Drawing.SystemColors.Control
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKyuuinseiKokyuukiYuugaisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnKyuuinseiKokyuukiYuugaisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblHifuKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbHanpukuBakuro)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKyuuinseiKokyuukiYuugaisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnHanpukuBakuro)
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
        Me.gbxKenkouYuugaisei.Controls.Add(Me.btnTankaiBakuro)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbTankaiBakuro)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbSeisyokuDokuseiJyunyuueikyou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbSeisyokuDokusei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblSeisyokuDokuseiJyunyuueikyou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbHatugansei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblSeisyokuDokusei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbSeisyokuSaibouHeniGendsei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblHatugansei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbHifuKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblSeisyokuSaibouHeniGendsei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKokyuukiKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKokyuukiKansasei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbMeSonsyousei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblMeSonsyousei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.HifuFusyokuSigekisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblHifuFusyokuSigekisei)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbFunzinMist)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblFunzinMist)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbJyouki)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblJyouki)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbGas)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblGas)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKeihi)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKeihi)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.cmbKeikou)
        Me.gbxKenkouYuugaisei.Controls.Add(Me.lblKeikou)
        Me.gbxKenkouYuugaisei.Location = New System.Drawing.Point(5, -5)
        Me.gbxKenkouYuugaisei.Name = "gbxKenkouYuugaisei"
        Me.gbxKenkouYuugaisei.Size = New System.Drawing.Size(835, 420)
        Me.gbxKenkouYuugaisei.TabIndex = 3
        Me.gbxKenkouYuugaisei.TabStop = False
        '
        'cmbKyuuinseiKokyuukiYuugaisei
        '
        Me.cmbKyuuinseiKokyuukiYuugaisei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKyuuinseiKokyuukiYuugaisei.FormattingEnabled = True
        Me.cmbKyuuinseiKokyuukiYuugaisei.Location = New System.Drawing.Point(447, 390)
        Me.cmbKyuuinseiKokyuukiYuugaisei.Name = "cmbKyuuinseiKokyuukiYuugaisei"
        Me.cmbKyuuinseiKokyuukiYuugaisei.Size = New System.Drawing.Size(212, 22)
        Me.cmbKyuuinseiKokyuukiYuugaisei.TabIndex = 71
        '
        'btnKyuuinseiKokyuukiYuugaisei
        '
        Me.btnKyuuinseiKokyuukiYuugaisei.Location = New System.Drawing.Point(665, 390)
        Me.btnKyuuinseiKokyuukiYuugaisei.Name = "btnKyuuinseiKokyuukiYuugaisei"
        Me.btnKyuuinseiKokyuukiYuugaisei.Size = New System.Drawing.Size(165, 23)
        Me.btnKyuuinseiKokyuukiYuugaisei.TabIndex = 72
        Me.btnKyuuinseiKokyuukiYuugaisei.Text = "Classification basis"
        Me.btnKyuuinseiKokyuukiYuugaisei.UseVisualStyleBackColor = True
        '
        'lblHifuKansasei
        '
        Me.lblHifuKansasei.AutoSize = True
        Me.lblHifuKansasei.Location = New System.Drawing.Point(5, 218)
        Me.lblHifuKansasei.Name = "lblHifuKansasei"
        Me.lblHifuKansasei.Size = New System.Drawing.Size(107, 14)
        Me.lblHifuKansasei.TabIndex = 186
        Me.lblHifuKansasei.Text = "Skin sensitization"
        '
        'cmbHanpukuBakuro
        '
        Me.cmbHanpukuBakuro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHanpukuBakuro.FormattingEnabled = True
        Me.cmbHanpukuBakuro.Location = New System.Drawing.Point(447, 365)
        Me.cmbHanpukuBakuro.Name = "cmbHanpukuBakuro"
        Me.cmbHanpukuBakuro.Size = New System.Drawing.Size(212, 22)
        Me.cmbHanpukuBakuro.TabIndex = 69
        '
        'lblKyuuinseiKokyuukiYuugaisei
        '
        Me.lblKyuuinseiKokyuukiYuugaisei.AutoSize = True
        Me.lblKyuuinseiKokyuukiYuugaisei.Location = New System.Drawing.Point(5, 393)
        Me.lblKyuuinseiKokyuukiYuugaisei.Name = "lblKyuuinseiKokyuukiYuugaisei"
        Me.lblKyuuinseiKokyuukiYuugaisei.Size = New System.Drawing.Size(109, 14)
        Me.lblKyuuinseiKokyuukiYuugaisei.TabIndex = 184
        Me.lblKyuuinseiKokyuukiYuugaisei.Text = "Aspiration hazard"
        '
        'btnHanpukuBakuro
        '
        Me.btnHanpukuBakuro.Location = New System.Drawing.Point(5, 365)
        Me.btnHanpukuBakuro.Name = "btnHanpukuBakuro"
        Me.btnHanpukuBakuro.Size = New System.Drawing.Size(330, 23)
        Me.btnHanpukuBakuro.TabIndex = 68
        Me.btnHanpukuBakuro.Text = "Specific target organ toxicity (Repeated exposure)"
        Me.btnHanpukuBakuro.UseVisualStyleBackColor = True
        '
        'btnHanpukuBakuroKonkyo
        '
        Me.btnHanpukuBakuroKonkyo.Location = New System.Drawing.Point(665, 365)
        Me.btnHanpukuBakuroKonkyo.Name = "btnHanpukuBakuroKonkyo"
        Me.btnHanpukuBakuroKonkyo.Size = New System.Drawing.Size(165, 23)
        Me.btnHanpukuBakuroKonkyo.TabIndex = 70
        Me.btnHanpukuBakuroKonkyo.Text = "Classification basis"
        Me.btnHanpukuBakuroKonkyo.UseVisualStyleBackColor = True
        '
        'btnTankaiBakuroKonkyo
        '
        Me.btnTankaiBakuroKonkyo.Location = New System.Drawing.Point(665, 340)
        Me.btnTankaiBakuroKonkyo.Name = "btnTankaiBakuroKonkyo"
        Me.btnTankaiBakuroKonkyo.Size = New System.Drawing.Size(165, 23)
        Me.btnTankaiBakuroKonkyo.TabIndex = 67
        Me.btnTankaiBakuroKonkyo.Text = "Classification basis"
        Me.btnTankaiBakuroKonkyo.UseVisualStyleBackColor = True
        '
        'btnSeisyokuDokuseiJyunyuueikyou
        '
        Me.btnSeisyokuDokuseiJyunyuueikyou.Location = New System.Drawing.Point(665, 315)
        Me.btnSeisyokuDokuseiJyunyuueikyou.Name = "btnSeisyokuDokuseiJyunyuueikyou"
        Me.btnSeisyokuDokuseiJyunyuueikyou.Size = New System.Drawing.Size(165, 23)
        Me.btnSeisyokuDokuseiJyunyuueikyou.TabIndex = 64
        Me.btnSeisyokuDokuseiJyunyuueikyou.Text = "Classification basis"
        Me.btnSeisyokuDokuseiJyunyuueikyou.UseVisualStyleBackColor = True
        '
        'btnSeisyokuDokusei
        '
        Me.btnSeisyokuDokusei.Location = New System.Drawing.Point(665, 290)
        Me.btnSeisyokuDokusei.Name = "btnSeisyokuDokusei"
        Me.btnSeisyokuDokusei.Size = New System.Drawing.Size(165, 23)
        Me.btnSeisyokuDokusei.TabIndex = 62
        Me.btnSeisyokuDokusei.Text = "Classification basis"
        Me.btnSeisyokuDokusei.UseVisualStyleBackColor = True
        '
        'btnHatugansei
        '
        Me.btnHatugansei.Location = New System.Drawing.Point(665, 265)
        Me.btnHatugansei.Name = "btnHatugansei"
        Me.btnHatugansei.Size = New System.Drawing.Size(165, 23)
        Me.btnHatugansei.TabIndex = 60
        Me.btnHatugansei.Text = "Classification basis"
        Me.btnHatugansei.UseVisualStyleBackColor = True
        '
        'btnSeisyokuSaibouHeniGendsei
        '
        Me.btnSeisyokuSaibouHeniGendsei.Location = New System.Drawing.Point(665, 240)
        Me.btnSeisyokuSaibouHeniGendsei.Name = "btnSeisyokuSaibouHeniGendsei"
        Me.btnSeisyokuSaibouHeniGendsei.Size = New System.Drawing.Size(165, 23)
        Me.btnSeisyokuSaibouHeniGendsei.TabIndex = 58
        Me.btnSeisyokuSaibouHeniGendsei.Text = "Classification basis"
        Me.btnSeisyokuSaibouHeniGendsei.UseVisualStyleBackColor = True
        '
        'btnHifuKansasei
        '
        Me.btnHifuKansasei.Location = New System.Drawing.Point(665, 215)
        Me.btnHifuKansasei.Name = "btnHifuKansasei"
        Me.btnHifuKansasei.Size = New System.Drawing.Size(165, 23)
        Me.btnHifuKansasei.TabIndex = 56
        Me.btnHifuKansasei.Text = "Classification basis"
        Me.btnHifuKansasei.UseVisualStyleBackColor = True
        '
        'btnKokyuukiKansasei
        '
        Me.btnKokyuukiKansasei.Location = New System.Drawing.Point(665, 190)
        Me.btnKokyuukiKansasei.Name = "btnKokyuukiKansasei"
        Me.btnKokyuukiKansasei.Size = New System.Drawing.Size(165, 23)
        Me.btnKokyuukiKansasei.TabIndex = 54
        Me.btnKokyuukiKansasei.Text = "Classification basis"
        Me.btnKokyuukiKansasei.UseVisualStyleBackColor = True
        '
        'btnMeSonsyousei
        '
        Me.btnMeSonsyousei.Location = New System.Drawing.Point(665, 165)
        Me.btnMeSonsyousei.Name = "btnMeSonsyousei"
        Me.btnMeSonsyousei.Size = New System.Drawing.Size(165, 23)
        Me.btnMeSonsyousei.TabIndex = 52
        Me.btnMeSonsyousei.Text = "Classification basis"
        Me.btnMeSonsyousei.UseVisualStyleBackColor = True
        '
        'btnHifuFusyokuSigekisei
        '
        Me.btnHifuFusyokuSigekisei.Location = New System.Drawing.Point(665, 140)
        Me.btnHifuFusyokuSigekisei.Name = "btnHifuFusyokuSigekisei"
        Me.btnHifuFusyokuSigekisei.Size = New System.Drawing.Size(165, 23)
        Me.btnHifuFusyokuSigekisei.TabIndex = 50
        Me.btnHifuFusyokuSigekisei.Text = "Classification basis"
        Me.btnHifuFusyokuSigekisei.UseVisualStyleBackColor = True
        '
        'btnFunzinMist
        '
        Me.btnFunzinMist.Location = New System.Drawing.Point(665, 115)
        Me.btnFunzinMist.Name = "btnFunzinMist"
        Me.btnFunzinMist.Size = New System.Drawing.Size(165, 23)
        Me.btnFunzinMist.TabIndex = 48
        Me.btnFunzinMist.Text = "Classification basis"
        Me.btnFunzinMist.UseVisualStyleBackColor = True
        '
        'btnJyouki
        '
        Me.btnJyouki.Location = New System.Drawing.Point(665, 90)
        Me.btnJyouki.Name = "btnJyouki"
        Me.btnJyouki.Size = New System.Drawing.Size(165, 23)
        Me.btnJyouki.TabIndex = 46
        Me.btnJyouki.Text = "Classification basis"
        Me.btnJyouki.UseVisualStyleBackColor = True
        '
        'btnGas
        '
        Me.btnGas.Location = New System.Drawing.Point(665, 65)
        Me.btnGas.Name = "btnGas"
        Me.btnGas.Size = New System.Drawing.Size(165, 23)
        Me.btnGas.TabIndex = 44
        Me.btnGas.Text = "Classification basis"
        Me.btnGas.UseVisualStyleBackColor = True
        '
        'btnKeihi
        '
        Me.btnKeihi.Location = New System.Drawing.Point(665, 40)
        Me.btnKeihi.Name = "btnKeihi"
        Me.btnKeihi.Size = New System.Drawing.Size(165, 23)
        Me.btnKeihi.TabIndex = 42
        Me.btnKeihi.Text = "Classification basis"
        Me.btnKeihi.UseVisualStyleBackColor = True
        '
        'btnKeikou
        '
        Me.btnKeikou.Location = New System.Drawing.Point(665, 15)
        Me.btnKeikou.Name = "btnKeikou"
        Me.btnKeikou.Size = New System.Drawing.Size(165, 23)
        Me.btnKeikou.TabIndex = 40
        Me.btnKeikou.Text = "Classification basis"
        Me.btnKeikou.UseVisualStyleBackColor = True
        '
        'btnTankaiBakuro
        '
        Me.btnTankaiBakuro.Location = New System.Drawing.Point(5, 340)
        Me.btnTankaiBakuro.Name = "btnTankaiBakuro"
        Me.btnTankaiBakuro.Size = New System.Drawing.Size(330, 23)
        Me.btnTankaiBakuro.TabIndex = 65
        Me.btnTankaiBakuro.Text = "Specific target organ toxicity (Single exposure)"
        Me.btnTankaiBakuro.UseVisualStyleBackColor = True
        '
        'cmbTankaiBakuro
        '
        Me.cmbTankaiBakuro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTankaiBakuro.FormattingEnabled = True
        Me.cmbTankaiBakuro.Location = New System.Drawing.Point(447, 340)
        Me.cmbTankaiBakuro.Name = "cmbTankaiBakuro"
        Me.cmbTankaiBakuro.Size = New System.Drawing.Size(212, 22)
        Me.cmbTankaiBakuro.TabIndex = 66
        '
        'cmbSeisyokuDokuseiJyunyuueikyou
        '
        Me.cmbSeisyokuDokuseiJyunyuueikyou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeisyokuDokuseiJyunyuueikyou.DropDownWidth = 400
        Me.cmbSeisyokuDokuseiJyunyuueikyou.FormattingEnabled = True
        Me.cmbSeisyokuDokuseiJyunyuueikyou.Location = New System.Drawing.Point(447, 315)
        Me.cmbSeisyokuDokuseiJyunyuueikyou.Name = "cmbSeisyokuDokuseiJyunyuueikyou"
        Me.cmbSeisyokuDokuseiJyunyuueikyou.Size = New System.Drawing.Size(212, 22)
        Me.cmbSeisyokuDokuseiJyunyuueikyou.TabIndex = 63
        '
        'cmbSeisyokuDokusei
        '
        Me.cmbSeisyokuDokusei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeisyokuDokusei.FormattingEnabled = True
        Me.cmbSeisyokuDokusei.Location = New System.Drawing.Point(447, 290)
        Me.cmbSeisyokuDokusei.Name = "cmbSeisyokuDokusei"
        Me.cmbSeisyokuDokusei.Size = New System.Drawing.Size(212, 22)
        Me.cmbSeisyokuDokusei.TabIndex = 61
        '
        'lblSeisyokuDokuseiJyunyuueikyou
        '
        Me.lblSeisyokuDokuseiJyunyuueikyou.AutoSize = True
        Me.lblSeisyokuDokuseiJyunyuueikyou.Location = New System.Drawing.Point(5, 318)
        Me.lblSeisyokuDokuseiJyunyuueikyou.Name = "lblSeisyokuDokuseiJyunyuueikyou"
        Me.lblSeisyokuDokuseiJyunyuueikyou.Size = New System.Drawing.Size(218, 14)
        Me.lblSeisyokuDokuseiJyunyuueikyou.TabIndex = 167
        Me.lblSeisyokuDokuseiJyunyuueikyou.Text = "Reproductive toxicity・nursing effect"
        '
        'cmbHatugansei
        '
        Me.cmbHatugansei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHatugansei.FormattingEnabled = True
        Me.cmbHatugansei.Items.AddRange(New Object() {"区分1A", "区分1B", "区分2", "授乳影響", "区分1A+授乳影響", "区分1B+授乳影響", "区分2+授乳影響", "分類対象外", "分類できない", "区分外"})
        Me.cmbHatugansei.Location = New System.Drawing.Point(447, 265)
        Me.cmbHatugansei.Name = "cmbHatugansei"
        Me.cmbHatugansei.Size = New System.Drawing.Size(212, 22)
        Me.cmbHatugansei.TabIndex = 59
        '
        'lblSeisyokuDokusei
        '
        Me.lblSeisyokuDokusei.AutoSize = True
        Me.lblSeisyokuDokusei.Location = New System.Drawing.Point(5, 293)
        Me.lblSeisyokuDokusei.Name = "lblSeisyokuDokusei"
        Me.lblSeisyokuDokusei.Size = New System.Drawing.Size(132, 14)
        Me.lblSeisyokuDokusei.TabIndex = 145
        Me.lblSeisyokuDokusei.Text = "Reproductive toxicity"
        '
        'cmbSeisyokuSaibouHeniGendsei
        '
        Me.cmbSeisyokuSaibouHeniGendsei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeisyokuSaibouHeniGendsei.FormattingEnabled = True
        Me.cmbSeisyokuSaibouHeniGendsei.Items.AddRange(New Object() {"区分1A", "区分1B", "区分2", "区分外", "分類対象外", "分類できない"})
        Me.cmbSeisyokuSaibouHeniGendsei.Location = New System.Drawing.Point(447, 240)
        Me.cmbSeisyokuSaibouHeniGendsei.Name = "cmbSeisyokuSaibouHeniGendsei"
        Me.cmbSeisyokuSaibouHeniGendsei.Size = New System.Drawing.Size(212, 22)
        Me.cmbSeisyokuSaibouHeniGendsei.TabIndex = 57
        '
        'lblHatugansei
        '
        Me.lblHatugansei.AutoSize = True
        Me.lblHatugansei.Location = New System.Drawing.Point(5, 268)
        Me.lblHatugansei.Name = "lblHatugansei"
        Me.lblHatugansei.Size = New System.Drawing.Size(97, 14)
        Me.lblHatugansei.TabIndex = 139
        Me.lblHatugansei.Text = "Carcinogenicity"
        '
        'cmbHifuKansasei
        '
        Me.cmbHifuKansasei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHifuKansasei.FormattingEnabled = True
        Me.cmbHifuKansasei.Items.AddRange(New Object() {"区分1A", "区分1B", "区分2", "区分外", "分類対象外", "分類できない"})
        Me.cmbHifuKansasei.Location = New System.Drawing.Point(447, 215)
        Me.cmbHifuKansasei.Name = "cmbHifuKansasei"
        Me.cmbHifuKansasei.Size = New System.Drawing.Size(212, 22)
        Me.cmbHifuKansasei.TabIndex = 55
        '
        'lblSeisyokuSaibouHeniGendsei
        '
        Me.lblSeisyokuSaibouHeniGendsei.AutoSize = True
        Me.lblSeisyokuSaibouHeniGendsei.Location = New System.Drawing.Point(5, 243)
        Me.lblSeisyokuSaibouHeniGendsei.Name = "lblSeisyokuSaibouHeniGendsei"
        Me.lblSeisyokuSaibouHeniGendsei.Size = New System.Drawing.Size(141, 14)
        Me.lblSeisyokuSaibouHeniGendsei.TabIndex = 78
        Me.lblSeisyokuSaibouHeniGendsei.Text = "Germ cell mutagenicity"
        '
        'cmbKokyuukiKansasei
        '
        Me.cmbKokyuukiKansasei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKokyuukiKansasei.FormattingEnabled = True
        Me.cmbKokyuukiKansasei.Items.AddRange(New Object() {"区分1", "区分1A", "区分1B", "区分外", "分類対象外", "分類できない"})
        Me.cmbKokyuukiKansasei.Location = New System.Drawing.Point(447, 190)
        Me.cmbKokyuukiKansasei.Name = "cmbKokyuukiKansasei"
        Me.cmbKokyuukiKansasei.Size = New System.Drawing.Size(212, 22)
        Me.cmbKokyuukiKansasei.TabIndex = 53
        '
        'lblKokyuukiKansasei
        '
        Me.lblKokyuukiKansasei.AutoSize = True
        Me.lblKokyuukiKansasei.Location = New System.Drawing.Point(5, 193)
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
        Me.cmbMeSonsyousei.Location = New System.Drawing.Point(447, 165)
        Me.cmbMeSonsyousei.Name = "cmbMeSonsyousei"
        Me.cmbMeSonsyousei.Size = New System.Drawing.Size(212, 22)
        Me.cmbMeSonsyousei.TabIndex = 51
        '
        'lblMeSonsyousei
        '
        Me.lblMeSonsyousei.AutoSize = True
        Me.lblMeSonsyousei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeSonsyousei.Location = New System.Drawing.Point(5, 168)
        Me.lblMeSonsyousei.Name = "lblMeSonsyousei"
        Me.lblMeSonsyousei.Size = New System.Drawing.Size(199, 13)
        Me.lblMeSonsyousei.TabIndex = 66
        Me.lblMeSonsyousei.Text = "Serious eye damage/eye irritation"
        '
        'HifuFusyokuSigekisei
        '
        Me.HifuFusyokuSigekisei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HifuFusyokuSigekisei.FormattingEnabled = True
        Me.HifuFusyokuSigekisei.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分1A", "区分1B", "区分1C", "区分外", "分類対象外", "分類できない"})
        Me.HifuFusyokuSigekisei.Location = New System.Drawing.Point(447, 140)
        Me.HifuFusyokuSigekisei.Name = "HifuFusyokuSigekisei"
        Me.HifuFusyokuSigekisei.Size = New System.Drawing.Size(212, 22)
        Me.HifuFusyokuSigekisei.TabIndex = 49
        '
        'lblHifuFusyokuSigekisei
        '
        Me.lblHifuFusyokuSigekisei.AutoSize = True
        Me.lblHifuFusyokuSigekisei.Location = New System.Drawing.Point(5, 143)
        Me.lblHifuFusyokuSigekisei.Name = "lblHifuFusyokuSigekisei"
        Me.lblHifuFusyokuSigekisei.Size = New System.Drawing.Size(146, 14)
        Me.lblHifuFusyokuSigekisei.TabIndex = 60
        Me.lblHifuFusyokuSigekisei.Text = "Skin corrosion/irritation"
        '
        'cmbFunzinMist
        '
        Me.cmbFunzinMist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzinMist.FormattingEnabled = True
        Me.cmbFunzinMist.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbFunzinMist.Location = New System.Drawing.Point(447, 115)
        Me.cmbFunzinMist.Name = "cmbFunzinMist"
        Me.cmbFunzinMist.Size = New System.Drawing.Size(212, 22)
        Me.cmbFunzinMist.TabIndex = 47
        '
        'lblFunzinMist
        '
        Me.lblFunzinMist.AutoSize = True
        Me.lblFunzinMist.Location = New System.Drawing.Point(5, 118)
        Me.lblFunzinMist.Name = "lblFunzinMist"
        Me.lblFunzinMist.Size = New System.Drawing.Size(221, 14)
        Me.lblFunzinMist.TabIndex = 54
        Me.lblFunzinMist.Text = "Acute toxicity（Inhalation：Dust/mist)"
        '
        'cmbJyouki
        '
        Me.cmbJyouki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJyouki.FormattingEnabled = True
        Me.cmbJyouki.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbJyouki.Location = New System.Drawing.Point(447, 90)
        Me.cmbJyouki.Name = "cmbJyouki"
        Me.cmbJyouki.Size = New System.Drawing.Size(212, 22)
        Me.cmbJyouki.TabIndex = 45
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
        'cmbGas
        '
        Me.cmbGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGas.FormattingEnabled = True
        Me.cmbGas.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbGas.Location = New System.Drawing.Point(447, 65)
        Me.cmbGas.Name = "cmbGas"
        Me.cmbGas.Size = New System.Drawing.Size(212, 22)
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
        'cmbKeihi
        '
        Me.cmbKeihi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKeihi.FormattingEnabled = True
        Me.cmbKeihi.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbKeihi.Location = New System.Drawing.Point(447, 40)
        Me.cmbKeihi.Name = "cmbKeihi"
        Me.cmbKeihi.Size = New System.Drawing.Size(212, 22)
        Me.cmbKeihi.TabIndex = 41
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
        'cmbKeikou
        '
        Me.cmbKeikou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKeikou.FormattingEnabled = True
        Me.cmbKeikou.Items.AddRange(New Object() {"区分1", "区分2", "区分3", "区分4", "区分5", "区分外", "分類対象外", "分類できない"})
        Me.cmbKeikou.Location = New System.Drawing.Point(447, 15)
        Me.cmbKeikou.Name = "cmbKeikou"
        Me.cmbKeikou.Size = New System.Drawing.Size(212, 22)
        Me.cmbKeikou.TabIndex = 39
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
        Me.kankyou.Size = New System.Drawing.Size(858, 222)
        Me.kankyou.TabIndex = 2
        Me.kankyou.Text = "Environmental hazards"
        '
        'tlpKankyouYougaisei
        '
        Me.tlpKankyouYougaisei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tlpKankyouYougaisei.ColumnCount = 3
        Me.tlpKankyouYougaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKankyouYougaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 218.0!))
        Me.tlpKankyouYougaisei.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.tlpKankyouYougaisei.Controls.Add(Me.lblKankyouKonkyo, 2, 0)
        Me.tlpKankyouYougaisei.Controls.Add(Me.lblKankyouBunruiKekka, 1, 0)
        Me.tlpKankyouYougaisei.Controls.Add(Me.lblKankyouKoumoku, 0, 0)
        Me.tlpKankyouYougaisei.Location = New System.Drawing.Point(5, 10)
        Me.tlpKankyouYougaisei.Name = "tlpKankyouYougaisei"
        Me.tlpKankyouYougaisei.RowCount = 1
        Me.tlpKankyouYougaisei.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKankyouYougaisei.Size = New System.Drawing.Size(835, 20)
        Me.tlpKankyouYougaisei.TabIndex = 1
        '
        'lblKankyouKonkyo
        '
        Me.lblKankyouKonkyo.AutoSize = True
        Me.lblKankyouKonkyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKankyouKonkyo.Location = New System.Drawing.Point(668, 0)
        Me.lblKankyouKonkyo.Name = "lblKankyouKonkyo"
        Me.lblKankyouKonkyo.Size = New System.Drawing.Size(46, 15)
        Me.lblKankyouKonkyo.TabIndex = 0
        Me.lblKankyouKonkyo.Text = "Basis"
        '
        'lblKankyouBunruiKekka
        '
        Me.lblKankyouBunruiKekka.AutoSize = True
        Me.lblKankyouBunruiKekka.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKankyouBunruiKekka.Location = New System.Drawing.Point(450, 0)
        Me.lblKankyouBunruiKekka.Name = "lblKankyouBunruiKekka"
        Me.lblKankyouBunruiKekka.Size = New System.Drawing.Size(153, 15)
        Me.lblKankyouBunruiKekka.TabIndex = 0
        Me.lblKankyouBunruiKekka.Text = "Classification result"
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
        'pnlKankyouYougaisei
        '
        Me.pnlKankyouYougaisei.AutoScroll = True
        Me.pnlKankyouYougaisei.Controls.Add(Me.gbxKankyouYougaisei)
        Me.pnlKankyouYougaisei.Location = New System.Drawing.Point(0, 35)
        Me.pnlKankyouYougaisei.Name = "pnlKankyouYougaisei"
        Me.pnlKankyouYougaisei.Size = New System.Drawing.Size(860, 182)
        Me.pnlKankyouYougaisei.TabIndex = 0
        '
        'gbxKankyouYougaisei
        '
        Me.gbxKankyouYougaisei.Controls.Add(Me.btnOzone)
        Me.gbxKankyouYougaisei.Controls.Add(Me.btnSuiseiKankyouChouzikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.btnSuiseiKankyouKyuusei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.cmbOzone)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblOzone)
        Me.gbxKankyouYougaisei.Controls.Add(Me.cmbSuiseiKankyouChouzikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouChouzikan)
        Me.gbxKankyouYougaisei.Controls.Add(Me.cmbSuiseiKankyouKyuusei)
        Me.gbxKankyouYougaisei.Controls.Add(Me.lblSuiseiKankyouKyuusei)
        Me.gbxKankyouYougaisei.Location = New System.Drawing.Point(5, -5)
        Me.gbxKankyouYougaisei.Name = "gbxKankyouYougaisei"
        Me.gbxKankyouYougaisei.Size = New System.Drawing.Size(835, 182)
        Me.gbxKankyouYougaisei.TabIndex = 4
        Me.gbxKankyouYougaisei.TabStop = False
        '
        'btnOzone
        '
        Me.btnOzone.Location = New System.Drawing.Point(665, 65)
        Me.btnOzone.Name = "btnOzone"
        Me.btnOzone.Size = New System.Drawing.Size(165, 23)
        Me.btnOzone.TabIndex = 78
        Me.btnOzone.Text = "Classification basis"
        Me.btnOzone.UseVisualStyleBackColor = True
        '
        'btnSuiseiKankyouChouzikan
        '
        Me.btnSuiseiKankyouChouzikan.Location = New System.Drawing.Point(665, 40)
        Me.btnSuiseiKankyouChouzikan.Name = "btnSuiseiKankyouChouzikan"
        Me.btnSuiseiKankyouChouzikan.Size = New System.Drawing.Size(165, 23)
        Me.btnSuiseiKankyouChouzikan.TabIndex = 76
        Me.btnSuiseiKankyouChouzikan.Text = "Classification basis"
        Me.btnSuiseiKankyouChouzikan.UseVisualStyleBackColor = True
        '
        'btnSuiseiKankyouKyuusei
        '
        Me.btnSuiseiKankyouKyuusei.Location = New System.Drawing.Point(665, 15)
        Me.btnSuiseiKankyouKyuusei.Name = "btnSuiseiKankyouKyuusei"
        Me.btnSuiseiKankyouKyuusei.Size = New System.Drawing.Size(165, 23)
        Me.btnSuiseiKankyouKyuusei.TabIndex = 74
        Me.btnSuiseiKankyouKyuusei.Text = "Classification basis"
        Me.btnSuiseiKankyouKyuusei.UseVisualStyleBackColor = True
        '
        'cmbOzone
        '
        Me.cmbOzone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOzone.FormattingEnabled = True
        Me.cmbOzone.Location = New System.Drawing.Point(447, 65)
        Me.cmbOzone.Name = "cmbOzone"
        Me.cmbOzone.Size = New System.Drawing.Size(212, 22)
        Me.cmbOzone.TabIndex = 77
        '
        'lblOzone
        '
        Me.lblOzone.AutoSize = True
        Me.lblOzone.Location = New System.Drawing.Point(5, 68)
        Me.lblOzone.Name = "lblOzone"
        Me.lblOzone.Size = New System.Drawing.Size(178, 14)
        Me.lblOzone.TabIndex = 42
        Me.lblOzone.Text = "Hazardous to the ozone layer"
        '
        'cmbSuiseiKankyouChouzikan
        '
        Me.cmbSuiseiKankyouChouzikan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuiseiKankyouChouzikan.FormattingEnabled = True
        Me.cmbSuiseiKankyouChouzikan.Location = New System.Drawing.Point(447, 40)
        Me.cmbSuiseiKankyouChouzikan.Name = "cmbSuiseiKankyouChouzikan"
        Me.cmbSuiseiKankyouChouzikan.Size = New System.Drawing.Size(212, 22)
        Me.cmbSuiseiKankyouChouzikan.TabIndex = 75
        '
        'lblSuiseiKankyouChouzikan
        '
        Me.lblSuiseiKankyouChouzikan.AutoSize = True
        Me.lblSuiseiKankyouChouzikan.Location = New System.Drawing.Point(5, 43)
        Me.lblSuiseiKankyouChouzikan.Name = "lblSuiseiKankyouChouzikan"
        Me.lblSuiseiKankyouChouzikan.Size = New System.Drawing.Size(360, 14)
        Me.lblSuiseiKankyouChouzikan.TabIndex = 36
        Me.lblSuiseiKankyouChouzikan.Text = "Hazardous to the aquatic environment (a long period of time)"
        '
        'cmbSuiseiKankyouKyuusei
        '
        Me.cmbSuiseiKankyouKyuusei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuiseiKankyouKyuusei.FormattingEnabled = True
        Me.cmbSuiseiKankyouKyuusei.Location = New System.Drawing.Point(447, 15)
        Me.cmbSuiseiKankyouKyuusei.Name = "cmbSuiseiKankyouKyuusei"
        Me.cmbSuiseiKankyouKyuusei.Size = New System.Drawing.Size(212, 22)
        Me.cmbSuiseiKankyouKyuusei.TabIndex = 73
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
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(912, 24)
        Me.mspHelp.TabIndex = 0
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'PRD005
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(912, 675)
        Me.Controls.Add(Me.lblGhsJudgeResult)
        Me.Controls.Add(Me.btnProductSosei)
        Me.Controls.Add(Me.btnProductBasic)
        Me.Controls.Add(Me.btnLabelElement)
        Me.Controls.Add(Me.btnBunruiZikkou)
        Me.Controls.Add(Me.gbxGhsJudgeResult)
        Me.Controls.Add(Me.lblSetumei)
        Me.Controls.Add(Me.gbxGhsBunrui)
        Me.Controls.Add(Me.mspHelp)
        Me.MainMenuStrip = Me.mspHelp
        Me.MaximizeBox = False
        Me.Name = "PRD005"
        Me.Text = "GHS mixture classification tool"
        Me.gbxGhsJudgeResult.ResumeLayout(False)
        Me.gbxGhsJudgeResult.PerformLayout()
        CType(Me.dgvSoseiItiran, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
