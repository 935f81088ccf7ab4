<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD004
    Inherits Controller.Task

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.gbxSearch = New System.Windows.Forms.GroupBox
        Me.cmbSyuten = New System.Windows.Forms.ComboBox
        Me.cmbSearchCondition = New System.Windows.Forms.ComboBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtChemicalName = New System.Windows.Forms.TextBox
        Me.lblSyuten = New System.Windows.Forms.Label
        Me.lblChemicalNm = New System.Windows.Forms.Label
        Me.txtCasSikibetuNum = New System.Windows.Forms.TextBox
        Me.lblCasNoExplanation = New System.Windows.Forms.Label
        Me.lblCasSikibetuNum = New System.Windows.Forms.Label
        Me.gbxChemicalList = New System.Windows.Forms.GroupBox
        Me.dgvChemicalList = New System.Windows.Forms.DataGridView
        Me.sentaku = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.chemicalbstNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.casNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chemicalNm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bstSyuten = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnadd = New System.Windows.Forms.Button
        Me.lblProductSosei = New System.Windows.Forms.Label
        Me.txtProductNum = New System.Windows.Forms.TextBox
        Me.txtProductNm = New System.Windows.Forms.TextBox
        Me.lblProductNum = New System.Windows.Forms.Label
        Me.lblProductNm = New System.Windows.Forms.Label
        Me.btnProductBasic = New System.Windows.Forms.Button
        Me.btnGhsJudgeResult = New System.Windows.Forms.Button
        Me.gbxSoseiList = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtKanzanGoukei = New System.Windows.Forms.TextBox
        Me.btnClearCnv = New System.Windows.Forms.Button
        Me.btn100Cnv = New System.Windows.Forms.Button
        Me.dgvSoseiList = New System.Windows.Forms.DataGridView
        Me.btnChemicaladd = New System.Windows.Forms.Button
        Me.lblPercent = New System.Windows.Forms.Label
        Me.lblGanyuurituGoukei = New System.Windows.Forms.Label
        Me.txtGanyuurituGoukei = New System.Windows.Forms.TextBox
        Me.mspHelp = New System.Windows.Forms.MenuStrip
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.delete = New System.Windows.Forms.DataGridViewButtonColumn
        Me.ssiBstNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.soseiCasNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.soseiChemicalNm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ssiSyuten = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ganyuuritu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.kanzanritu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblCnvInfo = New System.Windows.Forms.Label
        Me.gbxSearch.SuspendLayout()
        Me.gbxChemicalList.SuspendLayout()
        CType(Me.dgvChemicalList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSoseiList.SuspendLayout()
        CType(Me.dgvSoseiList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxSearch
        '
        Me.gbxSearch.Controls.Add(Me.cmbSyuten)
        Me.gbxSearch.Controls.Add(Me.cmbSearchCondition)
        Me.gbxSearch.Controls.Add(Me.btnClear)
        Me.gbxSearch.Controls.Add(Me.btnSearch)
        Me.gbxSearch.Controls.Add(Me.txtChemicalName)
        Me.gbxSearch.Controls.Add(Me.lblSyuten)
        Me.gbxSearch.Controls.Add(Me.lblChemicalNm)
        Me.gbxSearch.Controls.Add(Me.txtCasSikibetuNum)
        Me.gbxSearch.Controls.Add(Me.lblCasNoExplanation)
        Me.gbxSearch.Controls.Add(Me.lblCasSikibetuNum)
        Me.gbxSearch.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSearch.Location = New System.Drawing.Point(10, 140)
        Me.gbxSearch.Name = "gbxSearch"
        Me.gbxSearch.Size = New System.Drawing.Size(810, 120)
        Me.gbxSearch.TabIndex = 3
        Me.gbxSearch.TabStop = False
        Me.gbxSearch.Text = "Search condition"
        '
        'cmbSyuten
        '
        Me.cmbSyuten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyuten.FormattingEnabled = True
        Me.cmbSyuten.Location = New System.Drawing.Point(133, 85)
        Me.cmbSyuten.Name = "cmbSyuten"
        Me.cmbSyuten.Size = New System.Drawing.Size(147, 22)
        Me.cmbSyuten.TabIndex = 6
        '
        'cmbSearchCondition
        '
        Me.cmbSearchCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchCondition.FormattingEnabled = True
        Me.cmbSearchCondition.Items.AddRange(New Object() {"Partial Match", "Truncation", "Exact match"})
        Me.cmbSearchCondition.Location = New System.Drawing.Point(575, 55)
        Me.cmbSearchCondition.Name = "cmbSearchCondition"
        Me.cmbSearchCondition.Size = New System.Drawing.Size(125, 22)
        Me.cmbSearchCondition.TabIndex = 5
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(715, 85)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 27)
        Me.btnClear.TabIndex = 8
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(715, 55)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 27)
        Me.btnSearch.TabIndex = 7
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'txtChemicalName
        '
        Me.txtChemicalName.Location = New System.Drawing.Point(133, 55)
        Me.txtChemicalName.MaxLength = 4000
        Me.txtChemicalName.Name = "txtChemicalName"
        Me.txtChemicalName.Size = New System.Drawing.Size(427, 21)
        Me.txtChemicalName.TabIndex = 4
        '
        'lblSyuten
        '
        Me.lblSyuten.AutoSize = True
        Me.lblSyuten.Location = New System.Drawing.Point(11, 88)
        Me.lblSyuten.Name = "lblSyuten"
        Me.lblSyuten.Size = New System.Drawing.Size(48, 14)
        Me.lblSyuten.TabIndex = 1
        Me.lblSyuten.Text = "Source"
        '
        'lblChemicalNm
        '
        Me.lblChemicalNm.AutoSize = True
        Me.lblChemicalNm.Location = New System.Drawing.Point(11, 58)
        Me.lblChemicalNm.Name = "lblChemicalNm"
        Me.lblChemicalNm.Size = New System.Drawing.Size(95, 14)
        Me.lblChemicalNm.TabIndex = 1
        Me.lblChemicalNm.Text = "Chemical name"
        '
        'txtCasSikibetuNum
        '
        Me.txtCasSikibetuNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCasSikibetuNum.Location = New System.Drawing.Point(133, 25)
        Me.txtCasSikibetuNum.MaxLength = 279
        Me.txtCasSikibetuNum.Name = "txtCasSikibetuNum"
        Me.txtCasSikibetuNum.Size = New System.Drawing.Size(283, 21)
        Me.txtCasSikibetuNum.TabIndex = 3
        '
        'lblCasNoExplanation
        '
        Me.lblCasNoExplanation.AutoSize = True
        Me.lblCasNoExplanation.Location = New System.Drawing.Point(430, 28)
        Me.lblCasNoExplanation.Name = "lblCasNoExplanation"
        Me.lblCasNoExplanation.Size = New System.Drawing.Size(364, 14)
        Me.lblCasNoExplanation.TabIndex = 0
        Me.lblCasNoExplanation.Text = "(It is multiple entries allowed ability by dividing with a comma)"
        '
        'lblCasSikibetuNum
        '
        Me.lblCasSikibetuNum.AutoSize = True
        Me.lblCasSikibetuNum.Location = New System.Drawing.Point(11, 28)
        Me.lblCasSikibetuNum.Name = "lblCasSikibetuNum"
        Me.lblCasSikibetuNum.Size = New System.Drawing.Size(80, 14)
        Me.lblCasSikibetuNum.TabIndex = 0
        Me.lblCasSikibetuNum.Text = "CAS number"
        '
        'gbxChemicalList
        '
        Me.gbxChemicalList.Controls.Add(Me.lblCnvInfo)
        Me.gbxChemicalList.Controls.Add(Me.dgvChemicalList)
        Me.gbxChemicalList.Controls.Add(Me.btnadd)
        Me.gbxChemicalList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxChemicalList.Location = New System.Drawing.Point(10, 266)
        Me.gbxChemicalList.Name = "gbxChemicalList"
        Me.gbxChemicalList.Size = New System.Drawing.Size(810, 175)
        Me.gbxChemicalList.TabIndex = 4
        Me.gbxChemicalList.TabStop = False
        Me.gbxChemicalList.Text = "Information on chemical substances list"
        '
        'dgvChemicalList
        '
        Me.dgvChemicalList.AllowUserToResizeRows = False
        Me.dgvChemicalList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChemicalList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sentaku, Me.chemicalbstNo, Me.casNum, Me.chemicalNm, Me.bstSyuten})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvChemicalList.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvChemicalList.Location = New System.Drawing.Point(15, 25)
        Me.dgvChemicalList.MultiSelect = False
        Me.dgvChemicalList.Name = "dgvChemicalList"
        Me.dgvChemicalList.RowHeadersVisible = False
        Me.dgvChemicalList.Size = New System.Drawing.Size(780, 108)
        Me.dgvChemicalList.TabIndex = 9
        '
        'sentaku
        '
        Me.sentaku.HeaderText = "Selection"
        Me.sentaku.Name = "sentaku"
        Me.sentaku.Width = 70
        '
        'chemicalbstNo
        '
        Me.chemicalbstNo.HeaderText = "Substance number"
        Me.chemicalbstNo.Name = "chemicalbstNo"
        Me.chemicalbstNo.ReadOnly = True
        Me.chemicalbstNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.chemicalbstNo.Width = 125
        '
        'casNum
        '
        Me.casNum.HeaderText = "CAS number"
        Me.casNum.Name = "casNum"
        Me.casNum.ReadOnly = True
        Me.casNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.casNum.Width = 130
        '
        'chemicalNm
        '
        Me.chemicalNm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.chemicalNm.HeaderText = "Chemical name"
        Me.chemicalNm.Name = "chemicalNm"
        Me.chemicalNm.ReadOnly = True
        Me.chemicalNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bstSyuten
        '
        Me.bstSyuten.HeaderText = "syuten"
        Me.bstSyuten.Name = "bstSyuten"
        Me.bstSyuten.ReadOnly = True
        Me.bstSyuten.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bstSyuten.Width = 120
        '
        'btnadd
        '
        Me.btnadd.BackColor = System.Drawing.SystemColors.Control
        Me.btnadd.Location = New System.Drawing.Point(15, 140)
        Me.btnadd.Name = "btnadd"
        Me.btnadd.Size = New System.Drawing.Size(140, 27)
        Me.btnadd.TabIndex = 10
        Me.btnadd.Text = "↓Add "
        Me.btnadd.UseVisualStyleBackColor = False
        '
        'lblProductSosei
        '
        Me.lblProductSosei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductSosei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductSosei.Location = New System.Drawing.Point(218, 40)
        Me.lblProductSosei.Name = "lblProductSosei"
        Me.lblProductSosei.Size = New System.Drawing.Size(436, 28)
        Me.lblProductSosei.TabIndex = 134
        Me.lblProductSosei.Text = "Product composition"
        Me.lblProductSosei.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtProductNum
        '
        Me.txtProductNum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtProductNum.Location = New System.Drawing.Point(115, 80)
        Me.txtProductNum.Name = "txtProductNum"
        Me.txtProductNum.ReadOnly = True
        Me.txtProductNum.Size = New System.Drawing.Size(95, 21)
        Me.txtProductNum.TabIndex = 1
        Me.txtProductNum.TabStop = False
        '
        'txtProductNm
        '
        Me.txtProductNm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtProductNm.Location = New System.Drawing.Point(115, 110)
        Me.txtProductNm.Name = "txtProductNm"
        Me.txtProductNm.ReadOnly = True
        Me.txtProductNm.Size = New System.Drawing.Size(690, 21)
        Me.txtProductNm.TabIndex = 2
        Me.txtProductNm.TabStop = False
        '
        'lblProductNum
        '
        Me.lblProductNum.AutoSize = True
        Me.lblProductNum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductNum.Location = New System.Drawing.Point(10, 83)
        Me.lblProductNum.Name = "lblProductNum"
        Me.lblProductNum.Size = New System.Drawing.Size(101, 14)
        Me.lblProductNum.TabIndex = 0
        Me.lblProductNum.Text = "Product number"
        '
        'lblProductNm
        '
        Me.lblProductNm.AutoSize = True
        Me.lblProductNm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductNm.Location = New System.Drawing.Point(10, 113)
        Me.lblProductNm.Name = "lblProductNm"
        Me.lblProductNm.Size = New System.Drawing.Size(89, 14)
        Me.lblProductNm.TabIndex = 0
        Me.lblProductNm.Text = "Product name"
        '
        'btnProductBasic
        '
        Me.btnProductBasic.BackColor = System.Drawing.SystemColors.Control
        Me.btnProductBasic.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnProductBasic.Location = New System.Drawing.Point(10, 658)
        Me.btnProductBasic.Name = "btnProductBasic"
        Me.btnProductBasic.Size = New System.Drawing.Size(230, 42)
        Me.btnProductBasic.TabIndex = 6
        Me.btnProductBasic.Text = "Basic product information"
        Me.btnProductBasic.UseVisualStyleBackColor = False
        '
        'btnGhsJudgeResult
        '
        Me.btnGhsJudgeResult.BackColor = System.Drawing.SystemColors.Control
        Me.btnGhsJudgeResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGhsJudgeResult.Location = New System.Drawing.Point(590, 658)
        Me.btnGhsJudgeResult.Name = "btnGhsJudgeResult"
        Me.btnGhsJudgeResult.Size = New System.Drawing.Size(230, 43)
        Me.btnGhsJudgeResult.TabIndex = 7
        Me.btnGhsJudgeResult.Text = "GHS classification determination"
        Me.btnGhsJudgeResult.UseVisualStyleBackColor = False
        '
        'gbxSoseiList
        '
        Me.gbxSoseiList.Controls.Add(Me.Label1)
        Me.gbxSoseiList.Controls.Add(Me.txtKanzanGoukei)
        Me.gbxSoseiList.Controls.Add(Me.btnClearCnv)
        Me.gbxSoseiList.Controls.Add(Me.btn100Cnv)
        Me.gbxSoseiList.Controls.Add(Me.dgvSoseiList)
        Me.gbxSoseiList.Controls.Add(Me.btnChemicaladd)
        Me.gbxSoseiList.Controls.Add(Me.lblPercent)
        Me.gbxSoseiList.Controls.Add(Me.lblGanyuurituGoukei)
        Me.gbxSoseiList.Controls.Add(Me.txtGanyuurituGoukei)
        Me.gbxSoseiList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSoseiList.Location = New System.Drawing.Point(10, 445)
        Me.gbxSoseiList.Name = "gbxSoseiList"
        Me.gbxSoseiList.Size = New System.Drawing.Size(810, 207)
        Me.gbxSoseiList.TabIndex = 5
        Me.gbxSoseiList.TabStop = False
        Me.gbxSoseiList.Text = "Composition list"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(786, 167)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 14)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "%"
        '
        'txtKanzanGoukei
        '
        Me.txtKanzanGoukei.Location = New System.Drawing.Point(691, 165)
        Me.txtKanzanGoukei.Name = "txtKanzanGoukei"
        Me.txtKanzanGoukei.ReadOnly = True
        Me.txtKanzanGoukei.Size = New System.Drawing.Size(78, 21)
        Me.txtKanzanGoukei.TabIndex = 17
        Me.txtKanzanGoukei.TabStop = False
        Me.txtKanzanGoukei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnClearCnv
        '
        Me.btnClearCnv.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearCnv.Location = New System.Drawing.Point(662, 11)
        Me.btnClearCnv.Name = "btnClearCnv"
        Me.btnClearCnv.Size = New System.Drawing.Size(140, 27)
        Me.btnClearCnv.TabIndex = 15
        Me.btnClearCnv.Text = "Initialize conversion"
        Me.btnClearCnv.UseVisualStyleBackColor = False
        '
        'btn100Cnv
        '
        Me.btn100Cnv.BackColor = System.Drawing.SystemColors.Control
        Me.btn100Cnv.Location = New System.Drawing.Point(504, 11)
        Me.btn100Cnv.Name = "btn100Cnv"
        Me.btn100Cnv.Size = New System.Drawing.Size(140, 27)
        Me.btn100Cnv.TabIndex = 14
        Me.btn100Cnv.Text = "100% Conversion"
        Me.btn100Cnv.UseVisualStyleBackColor = False
        '
        'dgvSoseiList
        '
        Me.dgvSoseiList.AllowUserToResizeRows = False
        Me.dgvSoseiList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSoseiList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.delete, Me.ssiBstNo, Me.soseiCasNum, Me.soseiChemicalNm, Me.ssiSyuten, Me.ganyuuritu, Me.kanzanritu})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSoseiList.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgvSoseiList.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dgvSoseiList.Location = New System.Drawing.Point(15, 45)
        Me.dgvSoseiList.MultiSelect = False
        Me.dgvSoseiList.Name = "dgvSoseiList"
        Me.dgvSoseiList.RowHeadersVisible = False
        Me.dgvSoseiList.RowTemplate.Height = 21
        Me.dgvSoseiList.Size = New System.Drawing.Size(787, 111)
        Me.dgvSoseiList.TabIndex = 11
        '
        'btnChemicaladd
        '
        Me.btnChemicaladd.BackColor = System.Drawing.SystemColors.Control
        Me.btnChemicaladd.Location = New System.Drawing.Point(15, 165)
        Me.btnChemicaladd.Name = "btnChemicaladd"
        Me.btnChemicaladd.Size = New System.Drawing.Size(140, 34)
        Me.btnChemicaladd.TabIndex = 12
        Me.btnChemicaladd.Text = "Adding a chemical"
        Me.btnChemicaladd.UseVisualStyleBackColor = False
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.Location = New System.Drawing.Point(661, 167)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(14, 14)
        Me.lblPercent.TabIndex = 3
        Me.lblPercent.Text = "%"
        '
        'lblGanyuurituGoukei
        '
        Me.lblGanyuurituGoukei.Location = New System.Drawing.Point(377, 167)
        Me.lblGanyuurituGoukei.Name = "lblGanyuurituGoukei"
        Me.lblGanyuurituGoukei.Size = New System.Drawing.Size(183, 17)
        Me.lblGanyuurituGoukei.TabIndex = 2
        Me.lblGanyuurituGoukei.Text = "Content of total"
        Me.lblGanyuurituGoukei.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGanyuurituGoukei
        '
        Me.txtGanyuurituGoukei.Location = New System.Drawing.Point(566, 165)
        Me.txtGanyuurituGoukei.Name = "txtGanyuurituGoukei"
        Me.txtGanyuurituGoukei.ReadOnly = True
        Me.txtGanyuurituGoukei.Size = New System.Drawing.Size(78, 21)
        Me.txtGanyuurituGoukei.TabIndex = 13
        Me.txtGanyuurituGoukei.TabStop = False
        Me.txtGanyuurituGoukei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(834, 24)
        Me.mspHelp.TabIndex = 1
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'delete
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = "Delete"
        Me.delete.DefaultCellStyle = DataGridViewCellStyle2
        Me.delete.HeaderText = ""
        Me.delete.Name = "delete"
        Me.delete.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.delete.Width = 60
        '
        'ssiBstNo
        '
        Me.ssiBstNo.HeaderText = "Substance number"
        Me.ssiBstNo.Name = "ssiBstNo"
        Me.ssiBstNo.ReadOnly = True
        Me.ssiBstNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ssiBstNo.Width = 125
        '
        'soseiCasNum
        '
        Me.soseiCasNum.HeaderText = "CAS number"
        Me.soseiCasNum.Name = "soseiCasNum"
        Me.soseiCasNum.ReadOnly = True
        Me.soseiCasNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.soseiCasNum.Width = 95
        '
        'soseiChemicalNm
        '
        Me.soseiChemicalNm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.soseiChemicalNm.HeaderText = "Substance name"
        Me.soseiChemicalNm.Name = "soseiChemicalNm"
        Me.soseiChemicalNm.ReadOnly = True
        Me.soseiChemicalNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ssiSyuten
        '
        Me.ssiSyuten.HeaderText = "syuten"
        Me.ssiSyuten.Name = "ssiSyuten"
        Me.ssiSyuten.ReadOnly = True
        Me.ssiSyuten.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ssiSyuten.Width = 60
        '
        'ganyuuritu
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.ganyuuritu.DefaultCellStyle = DataGridViewCellStyle1
        Me.ganyuuritu.HeaderText = "Content"
        Me.ganyuuritu.MaxInputLength = 7
        Me.ganyuuritu.Name = "ganyuuritu"
        Me.ganyuuritu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ganyuuritu.Width = 90
        '
        'kanzanritu
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.kanzanritu.DefaultCellStyle = DataGridViewCellStyle5
        Me.kanzanritu.HeaderText = "Conversion rate"
        Me.kanzanritu.MaxInputLength = 7
        Me.kanzanritu.Name = "kanzanritu"
        Me.kanzanritu.ReadOnly = True
        Me.kanzanritu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.kanzanritu.Width = 110
        '
        'lblCnvInfo
        '
        Me.lblCnvInfo.AutoSize = True
        Me.lblCnvInfo.ForeColor = System.Drawing.Color.Red
        Me.lblCnvInfo.Location = New System.Drawing.Point(173, 145)
        Me.lblCnvInfo.Name = "lblCnvInfo"
        Me.lblCnvInfo.Size = New System.Drawing.Size(307, 18)
        Me.lblCnvInfo.TabIndex = 11
        Me.lblCnvInfo.Text = "To activate, please convert initialization"
        Me.lblCnvInfo.Visible = False
        '
        'PRD004
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(834, 705)
        Me.Controls.Add(Me.gbxSearch)
        Me.Controls.Add(Me.gbxChemicalList)
        Me.Controls.Add(Me.lblProductSosei)
        Me.Controls.Add(Me.txtProductNum)
        Me.Controls.Add(Me.txtProductNm)
        Me.Controls.Add(Me.lblProductNum)
        Me.Controls.Add(Me.lblProductNm)
        Me.Controls.Add(Me.btnProductBasic)
        Me.Controls.Add(Me.btnGhsJudgeResult)
        Me.Controls.Add(Me.gbxSoseiList)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "PRD004"
        Me.Text = "GHS mixture classification tool"
        Me.gbxSearch.ResumeLayout(False)
        Me.gbxSearch.PerformLayout()
        Me.gbxChemicalList.ResumeLayout(False)
        Me.gbxChemicalList.PerformLayout()
        CType(Me.dgvChemicalList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSoseiList.ResumeLayout(False)
        Me.gbxSoseiList.PerformLayout()
        CType(Me.dgvSoseiList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtChemicalName As System.Windows.Forms.TextBox
    Friend WithEvents txtCasSikibetuNum As System.Windows.Forms.TextBox
    Friend WithEvents lblChemicalNm As System.Windows.Forms.Label
    Friend WithEvents lblCasSikibetuNum As System.Windows.Forms.Label
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnadd As System.Windows.Forms.Button
    Friend WithEvents gbxSoseiList As System.Windows.Forms.GroupBox
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents lblGanyuurituGoukei As System.Windows.Forms.Label
    Friend WithEvents txtGanyuurituGoukei As System.Windows.Forms.TextBox
    Friend WithEvents dgvSoseiList As System.Windows.Forms.DataGridView
    Friend WithEvents btnGhsJudgeResult As System.Windows.Forms.Button
    Friend WithEvents btnProductBasic As System.Windows.Forms.Button
    Friend WithEvents gbxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents btnChemicaladd As System.Windows.Forms.Button
    Friend WithEvents cmbSearchCondition As System.Windows.Forms.ComboBox
    Friend WithEvents txtProductNum As System.Windows.Forms.TextBox
    Friend WithEvents txtProductNm As System.Windows.Forms.TextBox
    Friend WithEvents lblProductNum As System.Windows.Forms.Label
    Friend WithEvents lblProductNm As System.Windows.Forms.Label
    Friend WithEvents lblProductSosei As System.Windows.Forms.Label
    Friend WithEvents gbxChemicalList As System.Windows.Forms.GroupBox
    Friend WithEvents dgvChemicalList As System.Windows.Forms.DataGridView
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblSyuten As System.Windows.Forms.Label
    Friend WithEvents cmbSyuten As System.Windows.Forms.ComboBox
    Friend WithEvents sentaku As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents chemicalbstNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents casNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chemicalNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bstSyuten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblCasNoExplanation As System.Windows.Forms.Label
    Friend WithEvents btnClearCnv As System.Windows.Forms.Button
    Friend WithEvents btn100Cnv As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKanzanGoukei As System.Windows.Forms.TextBox
    Friend WithEvents delete As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ssiBstNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents soseiCasNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents soseiChemicalNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ssiSyuten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ganyuuritu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kanzanritu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblCnvInfo As System.Windows.Forms.Label
End Class
