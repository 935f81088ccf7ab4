<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CCA001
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblChemicalList = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.gbxSearchReselt = New System.Windows.Forms.GroupBox()
        Me.btnAllRelease = New System.Windows.Forms.Button()
        Me.btnAllSelect = New System.Windows.Forms.Button()
        Me.dgvSelectReselt = New System.Windows.Forms.DataGridView()
        Me.chemicalSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.chemicalDetail = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.chemicalbstNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.casSikibetuNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chemicalName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.syuten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxSelect = New System.Windows.Forms.GroupBox()
        Me.cmbReference = New System.Windows.Forms.ComboBox()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.cmbSearchCondition = New System.Windows.Forms.ComboBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtChemicalName = New System.Windows.Forms.TextBox()
        Me.txtCasSikibetuNum = New System.Windows.Forms.TextBox()
        Me.lblChemicalName = New System.Windows.Forms.Label()
        Me.lblCasNoExplanation = New System.Windows.Forms.Label()
        Me.lblCasSikibetuNum = New System.Windows.Forms.Label()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLang = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxSearchReselt.SuspendLayout()
        CType(Me.dgvSelectReselt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSelect.SuspendLayout()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblChemicalList
        '
        Me.lblChemicalList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChemicalList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalList.Location = New System.Drawing.Point(200, 40)
        Me.lblChemicalList.Name = "lblChemicalList"
        Me.lblChemicalList.Size = New System.Drawing.Size(500, 24)
        Me.lblChemicalList.TabIndex = 0
        Me.lblChemicalList.Text = "Information on chemical substances list"
        Me.lblChemicalList.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(10, 510)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(105, 42)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Menu"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.AutoSize = True
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExport.Location = New System.Drawing.Point(770, 510)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(105, 42)
        Me.btnExport.TabIndex = 16
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.AutoSize = True
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(220, 510)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(105, 42)
        Me.btnAdd.TabIndex = 11
        Me.btnAdd.Text = "Entry"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnImport
        '
        Me.btnImport.AutoSize = True
        Me.btnImport.BackColor = System.Drawing.SystemColors.Control
        Me.btnImport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnImport.Location = New System.Drawing.Point(660, 510)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(105, 42)
        Me.btnImport.TabIndex = 15
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'btnCopy
        '
        Me.btnCopy.AutoSize = True
        Me.btnCopy.BackColor = System.Drawing.SystemColors.Control
        Me.btnCopy.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCopy.Location = New System.Drawing.Point(550, 510)
        Me.btnCopy.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(105, 42)
        Me.btnCopy.TabIndex = 14
        Me.btnCopy.Text = "Source added"
        Me.btnCopy.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.AutoSize = True
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(440, 510)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(105, 42)
        Me.btnDelete.TabIndex = 13
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnUpdate
        '
        Me.btnUpdate.AutoSize = True
        Me.btnUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpdate.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(330, 510)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(105, 42)
        Me.btnUpdate.TabIndex = 12
        Me.btnUpdate.Text = "Change"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'gbxSearchReselt
        '
        Me.gbxSearchReselt.Controls.Add(Me.btnAllRelease)
        Me.gbxSearchReselt.Controls.Add(Me.btnAllSelect)
        Me.gbxSearchReselt.Controls.Add(Me.dgvSelectReselt)
        Me.gbxSearchReselt.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSearchReselt.Location = New System.Drawing.Point(10, 200)
        Me.gbxSearchReselt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gbxSearchReselt.Name = "gbxSearchReselt"
        Me.gbxSearchReselt.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gbxSearchReselt.Size = New System.Drawing.Size(865, 300)
        Me.gbxSearchReselt.TabIndex = 1
        Me.gbxSearchReselt.TabStop = False
        Me.gbxSearchReselt.Text = "Information on chemical substances list"
        '
        'btnAllRelease
        '
        Me.btnAllRelease.AutoSize = True
        Me.btnAllRelease.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllRelease.Location = New System.Drawing.Point(730, 265)
        Me.btnAllRelease.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAllRelease.Name = "btnAllRelease"
        Me.btnAllRelease.Size = New System.Drawing.Size(120, 27)
        Me.btnAllRelease.TabIndex = 9
        Me.btnAllRelease.Text = "Clear all"
        Me.btnAllRelease.UseVisualStyleBackColor = False
        '
        'btnAllSelect
        '
        Me.btnAllSelect.AutoSize = True
        Me.btnAllSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllSelect.Location = New System.Drawing.Point(605, 265)
        Me.btnAllSelect.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAllSelect.Name = "btnAllSelect"
        Me.btnAllSelect.Size = New System.Drawing.Size(120, 27)
        Me.btnAllSelect.TabIndex = 8
        Me.btnAllSelect.Text = "Batch Selection"
        Me.btnAllSelect.UseVisualStyleBackColor = False
        '
        'dgvSelectReselt
        '
        Me.dgvSelectReselt.AllowUserToResizeRows = False
        Me.dgvSelectReselt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSelectReselt.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chemicalSelect, Me.chemicalDetail, Me.chemicalbstNo, Me.casSikibetuNum, Me.chemicalName, Me.syuten})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectReselt.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSelectReselt.Location = New System.Drawing.Point(15, 25)
        Me.dgvSelectReselt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvSelectReselt.MultiSelect = False
        Me.dgvSelectReselt.Name = "dgvSelectReselt"
        Me.dgvSelectReselt.RowHeadersVisible = False
        Me.dgvSelectReselt.Size = New System.Drawing.Size(835, 234)
        Me.dgvSelectReselt.TabIndex = 7
        '
        'chemicalSelect
        '
        Me.chemicalSelect.HeaderText = "Selection"
        Me.chemicalSelect.Name = "chemicalSelect"
        Me.chemicalSelect.Width = 70
        '
        'chemicalDetail
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = "Detail"
        Me.chemicalDetail.DefaultCellStyle = DataGridViewCellStyle2
        Me.chemicalDetail.HeaderText = "Detail"
        Me.chemicalDetail.Name = "chemicalDetail"
        Me.chemicalDetail.Width = 60
        '
        'chemicalbstNo
        '
        Me.chemicalbstNo.HeaderText = "Substance number"
        Me.chemicalbstNo.Name = "chemicalbstNo"
        Me.chemicalbstNo.ReadOnly = True
        Me.chemicalbstNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.chemicalbstNo.Width = 125
        '
        'casSikibetuNum
        '
        Me.casSikibetuNum.HeaderText = "CAS number"
        Me.casSikibetuNum.Name = "casSikibetuNum"
        Me.casSikibetuNum.ReadOnly = True
        Me.casSikibetuNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.casSikibetuNum.Width = 140
        '
        'chemicalName
        '
        Me.chemicalName.HeaderText = "Chemical name"
        Me.chemicalName.Name = "chemicalName"
        Me.chemicalName.ReadOnly = True
        Me.chemicalName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.chemicalName.Width = 300
        '
        'syuten
        '
        Me.syuten.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.syuten.HeaderText = "Source"
        Me.syuten.Name = "syuten"
        Me.syuten.ReadOnly = True
        Me.syuten.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gbxSelect
        '
        Me.gbxSelect.Controls.Add(Me.cmbReference)
        Me.gbxSelect.Controls.Add(Me.lblReference)
        Me.gbxSelect.Controls.Add(Me.cmbSearchCondition)
        Me.gbxSelect.Controls.Add(Me.btnClear)
        Me.gbxSelect.Controls.Add(Me.btnSearch)
        Me.gbxSelect.Controls.Add(Me.txtChemicalName)
        Me.gbxSelect.Controls.Add(Me.txtCasSikibetuNum)
        Me.gbxSelect.Controls.Add(Me.lblChemicalName)
        Me.gbxSelect.Controls.Add(Me.lblCasNoExplanation)
        Me.gbxSelect.Controls.Add(Me.lblCasSikibetuNum)
        Me.gbxSelect.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSelect.Location = New System.Drawing.Point(10, 70)
        Me.gbxSelect.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gbxSelect.Name = "gbxSelect"
        Me.gbxSelect.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.gbxSelect.Size = New System.Drawing.Size(865, 125)
        Me.gbxSelect.TabIndex = 0
        Me.gbxSelect.TabStop = False
        Me.gbxSelect.Text = "Search condition"
        '
        'cmbReference
        '
        Me.cmbReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReference.FormattingEnabled = True
        Me.cmbReference.Items.AddRange(New Object() {"Its company data ", "NITE", "CLP", "KMA"})
        Me.cmbReference.Location = New System.Drawing.Point(120, 85)
        Me.cmbReference.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbReference.Name = "cmbReference"
        Me.cmbReference.Size = New System.Drawing.Size(160, 22)
        Me.cmbReference.TabIndex = 4
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(15, 88)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(48, 14)
        Me.lblReference.TabIndex = 0
        Me.lblReference.Text = "Source"
        '
        'cmbSearchCondition
        '
        Me.cmbSearchCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchCondition.FormattingEnabled = True
        Me.cmbSearchCondition.Items.AddRange(New Object() {"Partial Match", "Truncation", "Exact match"})
        Me.cmbSearchCondition.Location = New System.Drawing.Point(630, 55)
        Me.cmbSearchCondition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbSearchCondition.Name = "cmbSearchCondition"
        Me.cmbSearchCondition.Size = New System.Drawing.Size(125, 22)
        Me.cmbSearchCondition.TabIndex = 3
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(770, 85)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 27)
        Me.btnClear.TabIndex = 6
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(770, 55)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 27)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'txtChemicalName
        '
        Me.txtChemicalName.Location = New System.Drawing.Point(120, 55)
        Me.txtChemicalName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtChemicalName.MaxLength = 4000
        Me.txtChemicalName.Name = "txtChemicalName"
        Me.txtChemicalName.Size = New System.Drawing.Size(500, 21)
        Me.txtChemicalName.TabIndex = 2
        '
        'txtCasSikibetuNum
        '
        Me.txtCasSikibetuNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCasSikibetuNum.Location = New System.Drawing.Point(120, 25)
        Me.txtCasSikibetuNum.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCasSikibetuNum.MaxLength = 279
        Me.txtCasSikibetuNum.Name = "txtCasSikibetuNum"
        Me.txtCasSikibetuNum.Size = New System.Drawing.Size(355, 21)
        Me.txtCasSikibetuNum.TabIndex = 1
        '
        'lblChemicalName
        '
        Me.lblChemicalName.AutoSize = True
        Me.lblChemicalName.Location = New System.Drawing.Point(15, 58)
        Me.lblChemicalName.Name = "lblChemicalName"
        Me.lblChemicalName.Size = New System.Drawing.Size(95, 14)
        Me.lblChemicalName.TabIndex = 0
        Me.lblChemicalName.Text = "Chemical name"
        '
        'lblCasNoExplanation
        '
        Me.lblCasNoExplanation.AutoSize = True
        Me.lblCasNoExplanation.Location = New System.Drawing.Point(486, 28)
        Me.lblCasNoExplanation.Name = "lblCasNoExplanation"
        Me.lblCasNoExplanation.Size = New System.Drawing.Size(364, 14)
        Me.lblCasNoExplanation.TabIndex = 0
        Me.lblCasNoExplanation.Text = "(It is multiple entries allowed ability by dividing with a comma)"
        '
        'lblCasSikibetuNum
        '
        Me.lblCasSikibetuNum.AutoSize = True
        Me.lblCasSikibetuNum.Location = New System.Drawing.Point(15, 28)
        Me.lblCasSikibetuNum.Name = "lblCasSikibetuNum"
        Me.lblCasSikibetuNum.Size = New System.Drawing.Size(80, 14)
        Me.lblCasSikibetuNum.TabIndex = 0
        Me.lblCasSikibetuNum.Text = "CAS number"
        '
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp, Me.tsmiLang})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(884, 24)
        Me.mspHelp.TabIndex = 0
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'tsmiLang
        '
        Me.tsmiLang.Name = "tsmiLang"
        Me.tsmiLang.Size = New System.Drawing.Size(111, 20)
        Me.tsmiLang.Text = "LanguageSelect"
        '
        'CCA001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.lblChemicalList)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.gbxSearchReselt)
        Me.Controls.Add(Me.gbxSelect)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "CCA001"
        Me.Text = "GHS mixture classification tool"
        Me.gbxSearchReselt.ResumeLayout(False)
        Me.gbxSearchReselt.PerformLayout()
        CType(Me.dgvSelectReselt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSelect.ResumeLayout(False)
        Me.gbxSelect.PerformLayout()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxSelect As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtChemicalName As System.Windows.Forms.TextBox
    Friend WithEvents txtCasSikibetuNum As System.Windows.Forms.TextBox
    Friend WithEvents lblChemicalName As System.Windows.Forms.Label
    Friend WithEvents lblCasSikibetuNum As System.Windows.Forms.Label
    Friend WithEvents gbxSearchReselt As System.Windows.Forms.GroupBox
    Friend WithEvents dgvSelectReselt As System.Windows.Forms.DataGridView
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbSearchCondition As System.Windows.Forms.ComboBox
    Friend WithEvents btnAllRelease As System.Windows.Forms.Button
    Friend WithEvents btnAllSelect As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents lblChemicalList As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents cmbReference As System.Windows.Forms.ComboBox
    Friend WithEvents tsmiLang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCasNoExplanation As System.Windows.Forms.Label
    Friend WithEvents chemicalSelect As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents chemicalDetail As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents chemicalbstNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents casSikibetuNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chemicalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents syuten As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
