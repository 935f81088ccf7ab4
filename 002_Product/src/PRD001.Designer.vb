<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD001
    Inherits Controller.Task

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。This Overrides dispose to clean up the component list.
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

    'Windows フォーム デザイナーで必要です。Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。'This Is required by the Windows Form Designer.
    'Windows フォーム デザイナーを使用して変更できます。'It can be modified using the Windows Form Designer. 
    'コード エディターを使って変更しないでください。'Do Not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.gbxProductList = New System.Windows.Forms.GroupBox()
        Me.dgvProductList = New System.Windows.Forms.DataGridView()
        Me.productSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.productDetail = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.productNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.userNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.productNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAllRelease = New System.Windows.Forms.Button()
        Me.btnAllSelect = New System.Windows.Forms.Button()
        Me.gbxSelect = New System.Windows.Forms.GroupBox()
        Me.cmbContain = New System.Windows.Forms.ComboBox()
        Me.cmbSearchCondition = New System.Windows.Forms.ComboBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.txtContain = New System.Windows.Forms.TextBox()
        Me.txtCasSikibetuNum = New System.Windows.Forms.TextBox()
        Me.txtUsetNo = New System.Windows.Forms.TextBox()
        Me.txtProductNo = New System.Windows.Forms.TextBox()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblContain = New System.Windows.Forms.Label()
        Me.lblCasNoExplanation = New System.Windows.Forms.Label()
        Me.lblCasSikibetuNum = New System.Windows.Forms.Label()
        Me.lblUserNo = New System.Windows.Forms.Label()
        Me.lblProductNum = New System.Windows.Forms.Label()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLang = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.lblProductList = New System.Windows.Forms.Label()
        Me.gbxProductList.SuspendLayout()
        CType(Me.dgvProductList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSelect.SuspendLayout()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(10, 519)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(105, 42)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Menu"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.AutoSize = True
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExport.Location = New System.Drawing.Point(770, 519)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(105, 42)
        Me.btnExport.TabIndex = 18
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnImport
        '
        Me.btnImport.AutoSize = True
        Me.btnImport.BackColor = System.Drawing.SystemColors.Control
        Me.btnImport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnImport.Location = New System.Drawing.Point(660, 519)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(105, 42)
        Me.btnImport.TabIndex = 17
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.AutoSize = True
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(440, 519)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(105, 42)
        Me.btnDelete.TabIndex = 15
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnUpdate
        '
        Me.btnUpdate.AutoSize = True
        Me.btnUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpdate.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(330, 519)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(105, 42)
        Me.btnUpdate.TabIndex = 14
        Me.btnUpdate.Text = "Change"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.AutoSize = True
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(220, 519)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(105, 42)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.Text = "Entry"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'gbxProductList
        '
        Me.gbxProductList.Controls.Add(Me.dgvProductList)
        Me.gbxProductList.Controls.Add(Me.btnAllRelease)
        Me.gbxProductList.Controls.Add(Me.btnAllSelect)
        Me.gbxProductList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxProductList.Location = New System.Drawing.Point(10, 211)
        Me.gbxProductList.Name = "gbxProductList"
        Me.gbxProductList.Size = New System.Drawing.Size(865, 300)
        Me.gbxProductList.TabIndex = 1
        Me.gbxProductList.TabStop = False
        Me.gbxProductList.Text = "Products List"
        '
        'dgvProductList
        '
        Me.dgvProductList.AllowUserToResizeRows = False
        Me.dgvProductList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.productSelect, Me.productDetail, Me.productNum, Me.userNo, Me.productNm})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProductList.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProductList.Location = New System.Drawing.Point(15, 25)
        Me.dgvProductList.MultiSelect = False
        Me.dgvProductList.Name = "dgvProductList"
        Me.dgvProductList.RowHeadersVisible = False
        Me.dgvProductList.Size = New System.Drawing.Size(835, 234)
        Me.dgvProductList.TabIndex = 9
        '
        'productSelect
        '
        Me.productSelect.HeaderText = "Selection"
        Me.productSelect.Name = "productSelect"
        Me.productSelect.TrueValue = "1"
        Me.productSelect.Width = 70
        '
        'productDetail
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = "Detail"
        Me.productDetail.DefaultCellStyle = DataGridViewCellStyle2
        Me.productDetail.HeaderText = "Detail"
        Me.productDetail.Name = "productDetail"
        Me.productDetail.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.productDetail.Width = 60
        '
        'productNum
        '
        Me.productNum.HeaderText = "Product number"
        Me.productNum.Name = "productNum"
        Me.productNum.ReadOnly = True
        Me.productNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.productNum.Width = 125
        '
        'userNo
        '
        Me.userNo.HeaderText = "userNo"
        Me.userNo.Name = "userNo"
        Me.userNo.ReadOnly = True
        Me.userNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.userNo.Width = 140
        '
        'productNm
        '
        Me.productNm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.productNm.HeaderText = "Product Name"
        Me.productNm.Name = "productNm"
        Me.productNm.ReadOnly = True
        Me.productNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnAllRelease
        '
        Me.btnAllRelease.AutoSize = True
        Me.btnAllRelease.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllRelease.Location = New System.Drawing.Point(730, 265)
        Me.btnAllRelease.Name = "btnAllRelease"
        Me.btnAllRelease.Size = New System.Drawing.Size(120, 27)
        Me.btnAllRelease.TabIndex = 11
        Me.btnAllRelease.Text = "Clear all"
        Me.btnAllRelease.UseVisualStyleBackColor = False
        '
        'btnAllSelect
        '
        Me.btnAllSelect.AutoSize = True
        Me.btnAllSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllSelect.Location = New System.Drawing.Point(605, 265)
        Me.btnAllSelect.Name = "btnAllSelect"
        Me.btnAllSelect.Size = New System.Drawing.Size(120, 27)
        Me.btnAllSelect.TabIndex = 10
        Me.btnAllSelect.Text = "Batch Selection"
        Me.btnAllSelect.UseVisualStyleBackColor = False
        '
        'gbxSelect
        '
        Me.gbxSelect.Controls.Add(Me.cmbContain)
        Me.gbxSelect.Controls.Add(Me.cmbSearchCondition)
        Me.gbxSelect.Controls.Add(Me.btnClear)
        Me.gbxSelect.Controls.Add(Me.btnSearch)
        Me.gbxSelect.Controls.Add(Me.txtProductName)
        Me.gbxSelect.Controls.Add(Me.txtContain)
        Me.gbxSelect.Controls.Add(Me.txtCasSikibetuNum)
        Me.gbxSelect.Controls.Add(Me.txtUsetNo)
        Me.gbxSelect.Controls.Add(Me.txtProductNo)
        Me.gbxSelect.Controls.Add(Me.lblProductName)
        Me.gbxSelect.Controls.Add(Me.lblContain)
        Me.gbxSelect.Controls.Add(Me.lblCasNoExplanation)
        Me.gbxSelect.Controls.Add(Me.lblCasSikibetuNum)
        Me.gbxSelect.Controls.Add(Me.lblUserNo)
        Me.gbxSelect.Controls.Add(Me.lblProductNum)
        Me.gbxSelect.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSelect.Location = New System.Drawing.Point(10, 70)
        Me.gbxSelect.Name = "gbxSelect"
        Me.gbxSelect.Size = New System.Drawing.Size(865, 136)
        Me.gbxSelect.TabIndex = 0
        Me.gbxSelect.TabStop = False
        Me.gbxSelect.Text = "Search condition"
        '
        'cmbContain
        '
        Me.cmbContain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbContain.FormattingEnabled = True
        Me.cmbContain.Items.AddRange(New Object() {"Or more", "Following"})
        Me.cmbContain.Location = New System.Drawing.Point(631, 85)
        Me.cmbContain.Name = "cmbContain"
        Me.cmbContain.Size = New System.Drawing.Size(100, 22)
        Me.cmbContain.TabIndex = 6
        '
        'cmbSearchCondition
        '
        Me.cmbSearchCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchCondition.FormattingEnabled = True
        Me.cmbSearchCondition.Items.AddRange(New Object() {"Partial Match", "Truncation", "Exact match"})
        Me.cmbSearchCondition.Location = New System.Drawing.Point(630, 55)
        Me.cmbSearchCondition.Name = "cmbSearchCondition"
        Me.cmbSearchCondition.Size = New System.Drawing.Size(125, 22)
        Me.cmbSearchCondition.TabIndex = 3
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(770, 85)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 27)
        Me.btnClear.TabIndex = 8
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(770, 55)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 27)
        Me.btnSearch.TabIndex = 7
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(120, 55)
        Me.txtProductName.MaxLength = 4000
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(500, 21)
        Me.txtProductName.TabIndex = 2
        '
        'txtContain
        '
        Me.txtContain.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtContain.Location = New System.Drawing.Point(555, 85)
        Me.txtContain.MaxLength = 7
        Me.txtContain.Name = "txtContain"
        Me.txtContain.Size = New System.Drawing.Size(60, 21)
        Me.txtContain.TabIndex = 5
        Me.txtContain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCasSikibetuNum
        '
        Me.txtCasSikibetuNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCasSikibetuNum.Location = New System.Drawing.Point(120, 85)
        Me.txtCasSikibetuNum.MaxLength = 279
        Me.txtCasSikibetuNum.Name = "txtCasSikibetuNum"
        Me.txtCasSikibetuNum.Size = New System.Drawing.Size(281, 21)
        Me.txtCasSikibetuNum.TabIndex = 4
        '
        'txtUsetNo
        '
        Me.txtUsetNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtUsetNo.Location = New System.Drawing.Point(370, 25)
        Me.txtUsetNo.MaxLength = 11
        Me.txtUsetNo.Name = "txtUsetNo"
        Me.txtUsetNo.Size = New System.Drawing.Size(120, 21)
        Me.txtUsetNo.TabIndex = 1
        '
        'txtProductNo
        '
        Me.txtProductNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtProductNo.Location = New System.Drawing.Point(120, 25)
        Me.txtProductNo.MaxLength = 11
        Me.txtProductNo.Name = "txtProductNo"
        Me.txtProductNo.Size = New System.Drawing.Size(95, 21)
        Me.txtProductNo.TabIndex = 0
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(15, 58)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(91, 14)
        Me.lblProductName.TabIndex = 0
        Me.lblProductName.Text = "Product Name"
        '
        'lblContain
        '
        Me.lblContain.AutoSize = True
        Me.lblContain.Location = New System.Drawing.Point(407, 88)
        Me.lblContain.Name = "lblContain"
        Me.lblContain.Size = New System.Drawing.Size(101, 14)
        Me.lblContain.TabIndex = 0
        Me.lblContain.Text = "Content rate (%)"
        '
        'lblCasNoExplanation
        '
        Me.lblCasNoExplanation.AutoSize = True
        Me.lblCasNoExplanation.Location = New System.Drawing.Point(16, 113)
        Me.lblCasNoExplanation.Name = "lblCasNoExplanation"
        Me.lblCasNoExplanation.Size = New System.Drawing.Size(364, 14)
        Me.lblCasNoExplanation.TabIndex = 0
        Me.lblCasNoExplanation.Text = "(It is multiple entries allowed ability by dividing with a comma)"
        '
        'lblCasSikibetuNum
        '
        Me.lblCasSikibetuNum.AutoSize = True
        Me.lblCasSikibetuNum.Location = New System.Drawing.Point(15, 88)
        Me.lblCasSikibetuNum.Name = "lblCasSikibetuNum"
        Me.lblCasSikibetuNum.Size = New System.Drawing.Size(80, 14)
        Me.lblCasSikibetuNum.TabIndex = 0
        Me.lblCasSikibetuNum.Text = "CAS number"
        '
        'lblUserNo
        '
        Me.lblUserNo.AutoSize = True
        Me.lblUserNo.Location = New System.Drawing.Point(232, 28)
        Me.lblUserNo.Name = "lblUserNo"
        Me.lblUserNo.Size = New System.Drawing.Size(50, 14)
        Me.lblUserNo.TabIndex = 0
        Me.lblUserNo.Text = "UserNo"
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
        'btnCopy
        '
        Me.btnCopy.AutoSize = True
        Me.btnCopy.BackColor = System.Drawing.SystemColors.Control
        Me.btnCopy.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCopy.Location = New System.Drawing.Point(550, 519)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(105, 42)
        Me.btnCopy.TabIndex = 16
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.UseVisualStyleBackColor = False
        '
        'lblProductList
        '
        Me.lblProductList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductList.Location = New System.Drawing.Point(320, 40)
        Me.lblProductList.Name = "lblProductList"
        Me.lblProductList.Size = New System.Drawing.Size(260, 24)
        Me.lblProductList.TabIndex = 0
        Me.lblProductList.Text = "Products List"
        Me.lblProductList.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PRD001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(884, 570)
        Me.Controls.Add(Me.lblProductList)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.gbxProductList)
        Me.Controls.Add(Me.gbxSelect)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "PRD001"
        Me.Text = "GHS mixture classification tool"
        Me.gbxProductList.ResumeLayout(False)
        Me.gbxProductList.PerformLayout()
        CType(Me.dgvProductList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSelect.ResumeLayout(False)
        Me.gbxSelect.PerformLayout()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents gbxProductList As System.Windows.Forms.GroupBox
    Friend WithEvents dgvProductList As System.Windows.Forms.DataGridView
    Friend WithEvents gbxSelect As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents txtProductNo As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblProductNum As System.Windows.Forms.Label
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents cmbSearchCondition As System.Windows.Forms.ComboBox
    Friend WithEvents txtContain As System.Windows.Forms.TextBox
    Friend WithEvents txtCasSikibetuNum As System.Windows.Forms.TextBox
    Friend WithEvents lblCasSikibetuNum As System.Windows.Forms.Label
    Friend WithEvents lblContain As System.Windows.Forms.Label
    Friend WithEvents cmbContain As System.Windows.Forms.ComboBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnAllSelect As System.Windows.Forms.Button
    Friend WithEvents btnAllRelease As System.Windows.Forms.Button
    Friend WithEvents lblProductList As System.Windows.Forms.Label
    Friend WithEvents tsmiLang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtUsetNo As System.Windows.Forms.TextBox
    Friend WithEvents lblUserNo As System.Windows.Forms.Label
    Friend WithEvents lblCasNoExplanation As System.Windows.Forms.Label
    Friend WithEvents productSelect As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents productDetail As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents productNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents userNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents productNm As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
