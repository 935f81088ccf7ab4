<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD006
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblLabelElement = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnEntry = New System.Windows.Forms.Button()
        Me.btnGhsJudgeResult = New System.Windows.Forms.Button()
        Me.gbxLabelElement = New System.Windows.Forms.GroupBox()
        Me.cmbBnriCountry = New System.Windows.Forms.ComboBox()
        Me.pbSymbol9 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol8 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol7 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol6 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol5 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol4 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol3 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol2 = New System.Windows.Forms.PictureBox()
        Me.pbSymbol1 = New System.Windows.Forms.PictureBox()
        Me.tctAttention = New System.Windows.Forms.TextBox()
        Me.txtProductNum = New System.Windows.Forms.TextBox()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.lblAttention = New System.Windows.Forms.Label()
        Me.lblSymbol = New System.Windows.Forms.Label()
        Me.lblComponent = New System.Windows.Forms.Label()
        Me.lblBnriCountry = New System.Windows.Forms.Label()
        Me.lblProductNum = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.gbxHazards = New System.Windows.Forms.GroupBox()
        Me.lblPrecautionaryCount = New System.Windows.Forms.Label()
        Me.txtPrecautionaryCount = New System.Windows.Forms.TextBox()
        Me.lblCautionFilter = New System.Windows.Forms.Label()
        Me.cmbCautionFilter = New System.Windows.Forms.ComboBox()
        Me.tbcHazards = New System.Windows.Forms.TabControl()
        Me.hazards = New System.Windows.Forms.TabPage()
        Me.dgvHazards = New System.Windows.Forms.DataGridView()
        Me.hazardsCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hazardsPhrase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.securityMeasures = New System.Windows.Forms.TabPage()
        Me.dgvSecurityMeasures = New System.Windows.Forms.DataGridView()
        Me.securityMeasuresCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.securityMeasuresPhrase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.firstAidMeasures = New System.Windows.Forms.TabPage()
        Me.dgvFirstAidMeasures = New System.Windows.Forms.DataGridView()
        Me.firstAidMeasuresCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.firstAidMeasuresPhrase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.storage = New System.Windows.Forms.TabPage()
        Me.dgvStorage = New System.Windows.Forms.DataGridView()
        Me.storageCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.storagePhrase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.destruction = New System.Windows.Forms.TabPage()
        Me.dgvDestruction = New System.Windows.Forms.DataGridView()
        Me.destructionCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.destructionPhrase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvComponent = New System.Windows.Forms.DataGridView()
        Me.casNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chemicalNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.syuten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.contain = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.kanzanritu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxLabelElement.SuspendLayout()
        CType(Me.pbSymbol9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSymbol1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxHazards.SuspendLayout()
        Me.tbcHazards.SuspendLayout()
        Me.hazards.SuspendLayout()
        CType(Me.dgvHazards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.securityMeasures.SuspendLayout()
        CType(Me.dgvSecurityMeasures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.firstAidMeasures.SuspendLayout()
        CType(Me.dgvFirstAidMeasures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.storage.SuspendLayout()
        CType(Me.dgvStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.destruction.SuspendLayout()
        CType(Me.dgvDestruction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLabelElement
        '
        Me.lblLabelElement.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLabelElement.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLabelElement.Location = New System.Drawing.Point(310, 40)
        Me.lblLabelElement.Name = "lblLabelElement"
        Me.lblLabelElement.Size = New System.Drawing.Size(220, 24)
        Me.lblLabelElement.TabIndex = 29
        Me.lblLabelElement.Text = "Label element"
        Me.lblLabelElement.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(590, 649)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(230, 42)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Product information label element output list"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnEntry
        '
        Me.btnEntry.BackColor = System.Drawing.SystemColors.Control
        Me.btnEntry.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEntry.Location = New System.Drawing.Point(355, 649)
        Me.btnEntry.Name = "btnEntry"
        Me.btnEntry.Size = New System.Drawing.Size(230, 42)
        Me.btnEntry.TabIndex = 3
        Me.btnEntry.Text = "Entry"
        Me.btnEntry.UseVisualStyleBackColor = False
        '
        'btnGhsJudgeResult
        '
        Me.btnGhsJudgeResult.BackColor = System.Drawing.SystemColors.Control
        Me.btnGhsJudgeResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGhsJudgeResult.Location = New System.Drawing.Point(10, 649)
        Me.btnGhsJudgeResult.Name = "btnGhsJudgeResult"
        Me.btnGhsJudgeResult.Size = New System.Drawing.Size(230, 42)
        Me.btnGhsJudgeResult.TabIndex = 2
        Me.btnGhsJudgeResult.Text = "GHS classification determination"
        Me.btnGhsJudgeResult.UseVisualStyleBackColor = False
        '
        'gbxLabelElement
        '
        Me.gbxLabelElement.Controls.Add(Me.cmbBnriCountry)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol9)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol8)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol7)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol6)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol5)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol4)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol3)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol2)
        Me.gbxLabelElement.Controls.Add(Me.pbSymbol1)
        Me.gbxLabelElement.Controls.Add(Me.tctAttention)
        Me.gbxLabelElement.Controls.Add(Me.txtProductNum)
        Me.gbxLabelElement.Controls.Add(Me.txtProductName)
        Me.gbxLabelElement.Controls.Add(Me.lblAttention)
        Me.gbxLabelElement.Controls.Add(Me.lblSymbol)
        Me.gbxLabelElement.Controls.Add(Me.lblComponent)
        Me.gbxLabelElement.Controls.Add(Me.lblBnriCountry)
        Me.gbxLabelElement.Controls.Add(Me.lblProductNum)
        Me.gbxLabelElement.Controls.Add(Me.lblProductName)
        Me.gbxLabelElement.Controls.Add(Me.gbxHazards)
        Me.gbxLabelElement.Controls.Add(Me.dgvComponent)
        Me.gbxLabelElement.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxLabelElement.Location = New System.Drawing.Point(10, 70)
        Me.gbxLabelElement.Name = "gbxLabelElement"
        Me.gbxLabelElement.Size = New System.Drawing.Size(810, 573)
        Me.gbxLabelElement.TabIndex = 1
        Me.gbxLabelElement.TabStop = False
        '
        'cmbBnriCountry
        '
        Me.cmbBnriCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBnriCountry.FormattingEnabled = True
        Me.cmbBnriCountry.Location = New System.Drawing.Point(125, 25)
        Me.cmbBnriCountry.Name = "cmbBnriCountry"
        Me.cmbBnriCountry.Size = New System.Drawing.Size(121, 22)
        Me.cmbBnriCountry.TabIndex = 1
        '
        'pbSymbol9
        '
        Me.pbSymbol9.Location = New System.Drawing.Point(725, 210)
        Me.pbSymbol9.Name = "pbSymbol9"
        Me.pbSymbol9.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol9.TabIndex = 133
        Me.pbSymbol9.TabStop = False
        '
        'pbSymbol8
        '
        Me.pbSymbol8.Location = New System.Drawing.Point(650, 210)
        Me.pbSymbol8.Name = "pbSymbol8"
        Me.pbSymbol8.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol8.TabIndex = 133
        Me.pbSymbol8.TabStop = False
        '
        'pbSymbol7
        '
        Me.pbSymbol7.Location = New System.Drawing.Point(575, 210)
        Me.pbSymbol7.Name = "pbSymbol7"
        Me.pbSymbol7.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol7.TabIndex = 133
        Me.pbSymbol7.TabStop = False
        '
        'pbSymbol6
        '
        Me.pbSymbol6.Location = New System.Drawing.Point(500, 210)
        Me.pbSymbol6.Name = "pbSymbol6"
        Me.pbSymbol6.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol6.TabIndex = 133
        Me.pbSymbol6.TabStop = False
        '
        'pbSymbol5
        '
        Me.pbSymbol5.Location = New System.Drawing.Point(425, 210)
        Me.pbSymbol5.Name = "pbSymbol5"
        Me.pbSymbol5.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol5.TabIndex = 133
        Me.pbSymbol5.TabStop = False
        '
        'pbSymbol4
        '
        Me.pbSymbol4.Location = New System.Drawing.Point(350, 210)
        Me.pbSymbol4.Name = "pbSymbol4"
        Me.pbSymbol4.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol4.TabIndex = 133
        Me.pbSymbol4.TabStop = False
        '
        'pbSymbol3
        '
        Me.pbSymbol3.Location = New System.Drawing.Point(275, 210)
        Me.pbSymbol3.Name = "pbSymbol3"
        Me.pbSymbol3.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol3.TabIndex = 133
        Me.pbSymbol3.TabStop = False
        '
        'pbSymbol2
        '
        Me.pbSymbol2.Location = New System.Drawing.Point(200, 210)
        Me.pbSymbol2.Name = "pbSymbol2"
        Me.pbSymbol2.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol2.TabIndex = 133
        Me.pbSymbol2.TabStop = False
        '
        'pbSymbol1
        '
        Me.pbSymbol1.Location = New System.Drawing.Point(125, 210)
        Me.pbSymbol1.Name = "pbSymbol1"
        Me.pbSymbol1.Size = New System.Drawing.Size(70, 70)
        Me.pbSymbol1.TabIndex = 133
        Me.pbSymbol1.TabStop = False
        '
        'tctAttention
        '
        Me.tctAttention.Location = New System.Drawing.Point(125, 287)
        Me.tctAttention.Multiline = True
        Me.tctAttention.Name = "tctAttention"
        Me.tctAttention.ReadOnly = True
        Me.tctAttention.Size = New System.Drawing.Size(196, 21)
        Me.tctAttention.TabIndex = 5
        Me.tctAttention.TabStop = False
        '
        'txtProductNum
        '
        Me.txtProductNum.Location = New System.Drawing.Point(125, 55)
        Me.txtProductNum.Name = "txtProductNum"
        Me.txtProductNum.ReadOnly = True
        Me.txtProductNum.Size = New System.Drawing.Size(95, 21)
        Me.txtProductNum.TabIndex = 2
        Me.txtProductNum.TabStop = False
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(125, 85)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.ReadOnly = True
        Me.txtProductName.Size = New System.Drawing.Size(670, 21)
        Me.txtProductName.TabIndex = 3
        Me.txtProductName.TabStop = False
        '
        'lblAttention
        '
        Me.lblAttention.AutoSize = True
        Me.lblAttention.Location = New System.Drawing.Point(15, 290)
        Me.lblAttention.Name = "lblAttention"
        Me.lblAttention.Size = New System.Drawing.Size(79, 14)
        Me.lblAttention.TabIndex = 5
        Me.lblAttention.Text = "Signal words"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Location = New System.Drawing.Point(15, 213)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(49, 14)
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        '
        'lblComponent
        '
        Me.lblComponent.AutoSize = True
        Me.lblComponent.Location = New System.Drawing.Point(15, 118)
        Me.lblComponent.Name = "lblComponent"
        Me.lblComponent.Size = New System.Drawing.Size(73, 14)
        Me.lblComponent.TabIndex = 0
        Me.lblComponent.Text = "Component"
        '
        'lblBnriCountry
        '
        Me.lblBnriCountry.AutoSize = True
        Me.lblBnriCountry.Location = New System.Drawing.Point(15, 28)
        Me.lblBnriCountry.Name = "lblBnriCountry"
        Me.lblBnriCountry.Size = New System.Drawing.Size(76, 14)
        Me.lblBnriCountry.TabIndex = 1
        Me.lblBnriCountry.Text = "bnriCountry"
        '
        'lblProductNum
        '
        Me.lblProductNum.AutoSize = True
        Me.lblProductNum.Location = New System.Drawing.Point(15, 58)
        Me.lblProductNum.Name = "lblProductNum"
        Me.lblProductNum.Size = New System.Drawing.Size(101, 14)
        Me.lblProductNum.TabIndex = 0
        Me.lblProductNum.Text = "Product number"
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(15, 88)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(89, 14)
        Me.lblProductName.TabIndex = 0
        Me.lblProductName.Text = "Product name"
        '
        'gbxHazards
        '
        Me.gbxHazards.Controls.Add(Me.lblPrecautionaryCount)
        Me.gbxHazards.Controls.Add(Me.txtPrecautionaryCount)
        Me.gbxHazards.Controls.Add(Me.lblCautionFilter)
        Me.gbxHazards.Controls.Add(Me.cmbCautionFilter)
        Me.gbxHazards.Controls.Add(Me.tbcHazards)
        Me.gbxHazards.Location = New System.Drawing.Point(15, 317)
        Me.gbxHazards.Name = "gbxHazards"
        Me.gbxHazards.Size = New System.Drawing.Size(780, 250)
        Me.gbxHazards.TabIndex = 6
        Me.gbxHazards.TabStop = False
        Me.gbxHazards.Text = "Hazard statements and precautionary statements"
        '
        'lblPrecautionaryCount
        '
        Me.lblPrecautionaryCount.Location = New System.Drawing.Point(361, 50)
        Me.lblPrecautionaryCount.Name = "lblPrecautionaryCount"
        Me.lblPrecautionaryCount.Size = New System.Drawing.Size(269, 21)
        Me.lblPrecautionaryCount.TabIndex = 7
        Me.lblPrecautionaryCount.Text = "Precautionary Count"
        Me.lblPrecautionaryCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPrecautionaryCount
        '
        Me.txtPrecautionaryCount.Location = New System.Drawing.Point(640, 50)
        Me.txtPrecautionaryCount.Multiline = True
        Me.txtPrecautionaryCount.Name = "txtPrecautionaryCount"
        Me.txtPrecautionaryCount.ReadOnly = True
        Me.txtPrecautionaryCount.Size = New System.Drawing.Size(125, 21)
        Me.txtPrecautionaryCount.TabIndex = 6
        Me.txtPrecautionaryCount.TabStop = False
        Me.txtPrecautionaryCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCautionFilter
        '
        Me.lblCautionFilter.Location = New System.Drawing.Point(361, 23)
        Me.lblCautionFilter.Name = "lblCautionFilter"
        Me.lblCautionFilter.Size = New System.Drawing.Size(269, 19)
        Me.lblCautionFilter.TabIndex = 0
        Me.lblCautionFilter.Text = "Note Filter"
        Me.lblCautionFilter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbCautionFilter
        '
        Me.cmbCautionFilter.AutoCompleteCustomSource.AddRange(New String() {"レベル1", "レベル2", "レベル3"})
        Me.cmbCautionFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCautionFilter.FormattingEnabled = True
        Me.cmbCautionFilter.Items.AddRange(New Object() {"Level1", "Level2", "Level3", "Level4"})
        Me.cmbCautionFilter.Location = New System.Drawing.Point(640, 20)
        Me.cmbCautionFilter.Name = "cmbCautionFilter"
        Me.cmbCautionFilter.Size = New System.Drawing.Size(125, 22)
        Me.cmbCautionFilter.TabIndex = 1
        '
        'tbcHazards
        '
        Me.tbcHazards.Controls.Add(Me.hazards)
        Me.tbcHazards.Controls.Add(Me.securityMeasures)
        Me.tbcHazards.Controls.Add(Me.firstAidMeasures)
        Me.tbcHazards.Controls.Add(Me.storage)
        Me.tbcHazards.Controls.Add(Me.destruction)
        Me.tbcHazards.Location = New System.Drawing.Point(15, 78)
        Me.tbcHazards.Name = "tbcHazards"
        Me.tbcHazards.SelectedIndex = 0
        Me.tbcHazards.Size = New System.Drawing.Size(755, 160)
        Me.tbcHazards.TabIndex = 2
        '
        'hazards
        '
        Me.hazards.BackColor = System.Drawing.Color.WhiteSmoke
        Me.hazards.Controls.Add(Me.dgvHazards)
        Me.hazards.Location = New System.Drawing.Point(4, 24)
        Me.hazards.Name = "hazards"
        Me.hazards.Padding = New System.Windows.Forms.Padding(3)
        Me.hazards.Size = New System.Drawing.Size(747, 132)
        Me.hazards.TabIndex = 4
        Me.hazards.Text = "Hazards"
        '
        'dgvHazards
        '
        Me.dgvHazards.AllowUserToResizeRows = False
        Me.dgvHazards.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHazards.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.hazardsCode, Me.hazardsPhrase})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvHazards.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvHazards.Location = New System.Drawing.Point(15, 15)
        Me.dgvHazards.MultiSelect = False
        Me.dgvHazards.Name = "dgvHazards"
        Me.dgvHazards.RowHeadersVisible = False
        Me.dgvHazards.RowTemplate.Height = 21
        Me.dgvHazards.Size = New System.Drawing.Size(715, 108)
        Me.dgvHazards.TabIndex = 3
        '
        'hazardsCode
        '
        Me.hazardsCode.HeaderText = "Code"
        Me.hazardsCode.Name = "hazardsCode"
        Me.hazardsCode.ReadOnly = True
        Me.hazardsCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.hazardsCode.Width = 120
        '
        'hazardsPhrase
        '
        Me.hazardsPhrase.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.hazardsPhrase.HeaderText = "Hazard statements"
        Me.hazardsPhrase.Name = "hazardsPhrase"
        Me.hazardsPhrase.ReadOnly = True
        Me.hazardsPhrase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'securityMeasures
        '
        Me.securityMeasures.BackColor = System.Drawing.Color.WhiteSmoke
        Me.securityMeasures.Controls.Add(Me.dgvSecurityMeasures)
        Me.securityMeasures.Location = New System.Drawing.Point(4, 24)
        Me.securityMeasures.Name = "securityMeasures"
        Me.securityMeasures.Padding = New System.Windows.Forms.Padding(3)
        Me.securityMeasures.Size = New System.Drawing.Size(747, 132)
        Me.securityMeasures.TabIndex = 0
        Me.securityMeasures.Text = "Security measures"
        '
        'dgvSecurityMeasures
        '
        Me.dgvSecurityMeasures.AllowUserToResizeRows = False
        Me.dgvSecurityMeasures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSecurityMeasures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.securityMeasuresCode, Me.securityMeasuresPhrase})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSecurityMeasures.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSecurityMeasures.Location = New System.Drawing.Point(15, 15)
        Me.dgvSecurityMeasures.MultiSelect = False
        Me.dgvSecurityMeasures.Name = "dgvSecurityMeasures"
        Me.dgvSecurityMeasures.RowHeadersVisible = False
        Me.dgvSecurityMeasures.RowTemplate.Height = 21
        Me.dgvSecurityMeasures.Size = New System.Drawing.Size(715, 108)
        Me.dgvSecurityMeasures.TabIndex = 4
        Me.dgvSecurityMeasures.TabStop = False
        '
        'securityMeasuresCode
        '
        Me.securityMeasuresCode.HeaderText = "Code"
        Me.securityMeasuresCode.Name = "securityMeasuresCode"
        Me.securityMeasuresCode.ReadOnly = True
        Me.securityMeasuresCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.securityMeasuresCode.Width = 120
        '
        'securityMeasuresPhrase
        '
        Me.securityMeasuresPhrase.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.securityMeasuresPhrase.HeaderText = "Precautionary statements"
        Me.securityMeasuresPhrase.Name = "securityMeasuresPhrase"
        Me.securityMeasuresPhrase.ReadOnly = True
        Me.securityMeasuresPhrase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'firstAidMeasures
        '
        Me.firstAidMeasures.BackColor = System.Drawing.Color.WhiteSmoke
        Me.firstAidMeasures.Controls.Add(Me.dgvFirstAidMeasures)
        Me.firstAidMeasures.Location = New System.Drawing.Point(4, 24)
        Me.firstAidMeasures.Name = "firstAidMeasures"
        Me.firstAidMeasures.Padding = New System.Windows.Forms.Padding(3)
        Me.firstAidMeasures.Size = New System.Drawing.Size(747, 132)
        Me.firstAidMeasures.TabIndex = 1
        Me.firstAidMeasures.Text = "Emergency step"
        '
        'dgvFirstAidMeasures
        '
        Me.dgvFirstAidMeasures.AllowUserToResizeRows = False
        Me.dgvFirstAidMeasures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFirstAidMeasures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.firstAidMeasuresCode, Me.firstAidMeasuresPhrase})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFirstAidMeasures.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvFirstAidMeasures.Location = New System.Drawing.Point(15, 15)
        Me.dgvFirstAidMeasures.MultiSelect = False
        Me.dgvFirstAidMeasures.Name = "dgvFirstAidMeasures"
        Me.dgvFirstAidMeasures.RowHeadersVisible = False
        Me.dgvFirstAidMeasures.RowTemplate.Height = 21
        Me.dgvFirstAidMeasures.Size = New System.Drawing.Size(715, 108)
        Me.dgvFirstAidMeasures.TabIndex = 5
        '
        'firstAidMeasuresCode
        '
        Me.firstAidMeasuresCode.HeaderText = "Code"
        Me.firstAidMeasuresCode.Name = "firstAidMeasuresCode"
        Me.firstAidMeasuresCode.ReadOnly = True
        Me.firstAidMeasuresCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.firstAidMeasuresCode.Width = 120
        '
        'firstAidMeasuresPhrase
        '
        Me.firstAidMeasuresPhrase.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.firstAidMeasuresPhrase.HeaderText = "Precautionary statements"
        Me.firstAidMeasuresPhrase.Name = "firstAidMeasuresPhrase"
        Me.firstAidMeasuresPhrase.ReadOnly = True
        Me.firstAidMeasuresPhrase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'storage
        '
        Me.storage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.storage.Controls.Add(Me.dgvStorage)
        Me.storage.Location = New System.Drawing.Point(4, 24)
        Me.storage.Name = "storage"
        Me.storage.Size = New System.Drawing.Size(747, 132)
        Me.storage.TabIndex = 2
        Me.storage.Text = "Storage"
        '
        'dgvStorage
        '
        Me.dgvStorage.AllowUserToResizeRows = False
        Me.dgvStorage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStorage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.storageCode, Me.storagePhrase})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvStorage.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvStorage.Location = New System.Drawing.Point(15, 15)
        Me.dgvStorage.MultiSelect = False
        Me.dgvStorage.Name = "dgvStorage"
        Me.dgvStorage.RowHeadersVisible = False
        Me.dgvStorage.RowTemplate.Height = 21
        Me.dgvStorage.Size = New System.Drawing.Size(715, 108)
        Me.dgvStorage.TabIndex = 6
        '
        'storageCode
        '
        Me.storageCode.HeaderText = "Code"
        Me.storageCode.Name = "storageCode"
        Me.storageCode.ReadOnly = True
        Me.storageCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.storageCode.Width = 120
        '
        'storagePhrase
        '
        Me.storagePhrase.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.storagePhrase.HeaderText = "Precautionary statements"
        Me.storagePhrase.Name = "storagePhrase"
        Me.storagePhrase.ReadOnly = True
        Me.storagePhrase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'destruction
        '
        Me.destruction.BackColor = System.Drawing.Color.WhiteSmoke
        Me.destruction.Controls.Add(Me.dgvDestruction)
        Me.destruction.Location = New System.Drawing.Point(4, 24)
        Me.destruction.Name = "destruction"
        Me.destruction.Size = New System.Drawing.Size(747, 132)
        Me.destruction.TabIndex = 3
        Me.destruction.Text = "Disposal"
        '
        'dgvDestruction
        '
        Me.dgvDestruction.AllowUserToResizeRows = False
        Me.dgvDestruction.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDestruction.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.destructionCode, Me.destructionPhrase})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDestruction.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDestruction.Location = New System.Drawing.Point(15, 15)
        Me.dgvDestruction.MultiSelect = False
        Me.dgvDestruction.Name = "dgvDestruction"
        Me.dgvDestruction.RowHeadersVisible = False
        Me.dgvDestruction.RowTemplate.Height = 21
        Me.dgvDestruction.Size = New System.Drawing.Size(715, 108)
        Me.dgvDestruction.TabIndex = 7
        '
        'destructionCode
        '
        Me.destructionCode.HeaderText = "Code"
        Me.destructionCode.Name = "destructionCode"
        Me.destructionCode.ReadOnly = True
        Me.destructionCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.destructionCode.Width = 120
        '
        'destructionPhrase
        '
        Me.destructionPhrase.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.destructionPhrase.HeaderText = "Precautionary statements"
        Me.destructionPhrase.Name = "destructionPhrase"
        Me.destructionPhrase.ReadOnly = True
        Me.destructionPhrase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvComponent
        '
        Me.dgvComponent.AllowUserToResizeRows = False
        Me.dgvComponent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvComponent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.casNum, Me.chemicalNm, Me.syuten, Me.contain, Me.kanzanritu})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvComponent.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvComponent.Location = New System.Drawing.Point(125, 115)
        Me.dgvComponent.MultiSelect = False
        Me.dgvComponent.Name = "dgvComponent"
        Me.dgvComponent.RowHeadersVisible = False
        Me.dgvComponent.RowTemplate.Height = 21
        Me.dgvComponent.Size = New System.Drawing.Size(670, 87)
        Me.dgvComponent.TabIndex = 4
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
        Me.chemicalNm.FillWeight = 200.0!
        Me.chemicalNm.HeaderText = "Chemical name"
        Me.chemicalNm.Name = "chemicalNm"
        Me.chemicalNm.ReadOnly = True
        Me.chemicalNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'syuten
        '
        Me.syuten.HeaderText = "syuten"
        Me.syuten.Name = "syuten"
        Me.syuten.ReadOnly = True
        Me.syuten.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'contain
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.contain.DefaultCellStyle = DataGridViewCellStyle7
        Me.contain.HeaderText = "Content rate (%)"
        Me.contain.Name = "contain"
        Me.contain.ReadOnly = True
        Me.contain.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.contain.Width = 109
        '
        'kanzanritu
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.kanzanritu.DefaultCellStyle = DataGridViewCellStyle8
        Me.kanzanritu.HeaderText = "kanzanritu"
        Me.kanzanritu.Name = "kanzanritu"
        Me.kanzanritu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.kanzanritu.Width = 120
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
        Me.mspHelp.TabIndex = 0
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'PRD006
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(834, 703)
        Me.Controls.Add(Me.lblLabelElement)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnEntry)
        Me.Controls.Add(Me.btnGhsJudgeResult)
        Me.Controls.Add(Me.gbxLabelElement)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "PRD006"
        Me.Text = "GHS mixture classification tool"
        Me.gbxLabelElement.ResumeLayout(False)
        Me.gbxLabelElement.PerformLayout()
        CType(Me.pbSymbol9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSymbol1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxHazards.ResumeLayout(False)
        Me.gbxHazards.PerformLayout()
        Me.tbcHazards.ResumeLayout(False)
        Me.hazards.ResumeLayout(False)
        CType(Me.dgvHazards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.securityMeasures.ResumeLayout(False)
        CType(Me.dgvSecurityMeasures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.firstAidMeasures.ResumeLayout(False)
        CType(Me.dgvFirstAidMeasures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.storage.ResumeLayout(False)
        CType(Me.dgvStorage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.destruction.ResumeLayout(False)
        CType(Me.dgvDestruction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxLabelElement As System.Windows.Forms.GroupBox
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblComponent As System.Windows.Forms.Label
    Friend WithEvents gbxHazards As System.Windows.Forms.GroupBox
    Friend WithEvents tbcHazards As System.Windows.Forms.TabControl
    Friend WithEvents securityMeasures As System.Windows.Forms.TabPage
    Friend WithEvents firstAidMeasures As System.Windows.Forms.TabPage
    Friend WithEvents storage As System.Windows.Forms.TabPage
    Friend WithEvents destruction As System.Windows.Forms.TabPage
    Friend WithEvents dgvComponent As System.Windows.Forms.DataGridView
    Friend WithEvents btnGhsJudgeResult As System.Windows.Forms.Button
    Friend WithEvents btnEntry As System.Windows.Forms.Button
    Friend WithEvents hazards As System.Windows.Forms.TabPage
    Friend WithEvents txtProductNum As System.Windows.Forms.TextBox
    Friend WithEvents lblProductNum As System.Windows.Forms.Label
    Friend WithEvents lblSymbol As System.Windows.Forms.Label
    Friend WithEvents cmbCautionFilter As System.Windows.Forms.ComboBox
    Friend WithEvents lblCautionFilter As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dgvHazards As System.Windows.Forms.DataGridView
    Friend WithEvents lblLabelElement As System.Windows.Forms.Label
    Friend WithEvents tctAttention As System.Windows.Forms.TextBox
    Friend WithEvents lblAttention As System.Windows.Forms.Label
    Friend WithEvents dgvSecurityMeasures As System.Windows.Forms.DataGridView
    Friend WithEvents dgvFirstAidMeasures As System.Windows.Forms.DataGridView
    Friend WithEvents dgvStorage As System.Windows.Forms.DataGridView
    Friend WithEvents dgvDestruction As System.Windows.Forms.DataGridView
    Friend WithEvents pbSymbol1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol9 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol8 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol7 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol6 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol5 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSymbol2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbBnriCountry As System.Windows.Forms.ComboBox
    Friend WithEvents lblBnriCountry As System.Windows.Forms.Label
    Friend WithEvents hazardsCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hazardsPhrase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents securityMeasuresCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents securityMeasuresPhrase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents firstAidMeasuresCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents firstAidMeasuresPhrase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents storageCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents storagePhrase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents destructionCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents destructionPhrase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblPrecautionaryCount As System.Windows.Forms.Label
    Friend WithEvents txtPrecautionaryCount As System.Windows.Forms.TextBox
    Friend WithEvents casNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chemicalNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents syuten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents contain As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kanzanritu As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
