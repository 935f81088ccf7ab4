<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD010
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxUptakeDetails = New System.Windows.Forms.GroupBox()
        Me.dgvUptakeDetails = New System.Windows.Forms.DataGridView()
        Me.productNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.productNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bnriCountryNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.processingResult = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblProductImportList = New System.Windows.Forms.Label()
        Me.btnError = New System.Windows.Forms.Button()
        Me.lblNorResult = New System.Windows.Forms.Label()
        Me.lblErrResult = New System.Windows.Forms.Label()
        Me.lblNorNum = New System.Windows.Forms.Label()
        Me.lblErrNum = New System.Windows.Forms.Label()
        Me.gbxUptakeDetails.SuspendLayout()
        CType(Me.dgvUptakeDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxUptakeDetails
        '
        Me.gbxUptakeDetails.Controls.Add(Me.dgvUptakeDetails)
        Me.gbxUptakeDetails.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxUptakeDetails.Location = New System.Drawing.Point(10, 70)
        Me.gbxUptakeDetails.Name = "gbxUptakeDetails"
        Me.gbxUptakeDetails.Size = New System.Drawing.Size(815, 300)
        Me.gbxUptakeDetails.TabIndex = 1
        Me.gbxUptakeDetails.TabStop = False
        Me.gbxUptakeDetails.Text = "Capture details"
        '
        'dgvUptakeDetails
        '
        Me.dgvUptakeDetails.AllowUserToResizeRows = False
        Me.dgvUptakeDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUptakeDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.productNum, Me.productNm, Me.bnriCountryNm, Me.processingResult})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvUptakeDetails.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvUptakeDetails.Location = New System.Drawing.Point(15, 25)
        Me.dgvUptakeDetails.MultiSelect = False
        Me.dgvUptakeDetails.Name = "dgvUptakeDetails"
        Me.dgvUptakeDetails.RowHeadersVisible = False
        Me.dgvUptakeDetails.RowTemplate.Height = 21
        Me.dgvUptakeDetails.Size = New System.Drawing.Size(785, 255)
        Me.dgvUptakeDetails.TabIndex = 1
        '
        'productNum
        '
        Me.productNum.HeaderText = "Product number"
        Me.productNum.Name = "productNum"
        Me.productNum.ReadOnly = True
        Me.productNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.productNum.Width = 130
        '
        'productNm
        '
        Me.productNm.HeaderText = "Product Name"
        Me.productNm.Name = "productNm"
        Me.productNm.ReadOnly = True
        Me.productNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.productNm.Width = 400
        '
        'bnriCountryNm
        '
        Me.bnriCountryNm.HeaderText = "GHS"
        Me.bnriCountryNm.Name = "bnriCountryNm"
        Me.bnriCountryNm.ReadOnly = True
        Me.bnriCountryNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'processingResult
        '
        Me.processingResult.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.processingResult.HeaderText = "Processing result"
        Me.processingResult.Name = "processingResult"
        Me.processingResult.ReadOnly = True
        Me.processingResult.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        Me.tsmiHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(720, 380)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 42)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblProductImportList
        '
        Me.lblProductImportList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProductImportList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductImportList.Location = New System.Drawing.Point(213, 40)
        Me.lblProductImportList.Name = "lblProductImportList"
        Me.lblProductImportList.Size = New System.Drawing.Size(408, 24)
        Me.lblProductImportList.TabIndex = 0
        Me.lblProductImportList.Text = "Product information import list"
        Me.lblProductImportList.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnError
        '
        Me.btnError.AutoSize = True
        Me.btnError.BackColor = System.Drawing.SystemColors.Control
        Me.btnError.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnError.Location = New System.Drawing.Point(610, 380)
        Me.btnError.Name = "btnError"
        Me.btnError.Size = New System.Drawing.Size(105, 42)
        Me.btnError.TabIndex = 2
        Me.btnError.Text = "Error details"
        Me.btnError.UseVisualStyleBackColor = False
        '
        'lblNorResult
        '
        Me.lblNorResult.AutoSize = True
        Me.lblNorResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNorResult.Location = New System.Drawing.Point(10, 380)
        Me.lblNorResult.Name = "lblNorResult"
        Me.lblNorResult.Size = New System.Drawing.Size(92, 14)
        Me.lblNorResult.TabIndex = 0
        Me.lblNorResult.Text = "Success count"
        '
        'lblErrResult
        '
        Me.lblErrResult.AutoSize = True
        Me.lblErrResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblErrResult.Location = New System.Drawing.Point(10, 400)
        Me.lblErrResult.Name = "lblErrResult"
        Me.lblErrResult.Size = New System.Drawing.Size(84, 14)
        Me.lblErrResult.TabIndex = 0
        Me.lblErrResult.Text = "Failure count"
        '
        'lblNorNum
        '
        Me.lblNorNum.AutoSize = True
        Me.lblNorNum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNorNum.Location = New System.Drawing.Point(120, 380)
        Me.lblNorNum.Name = "lblNorNum"
        Me.lblNorNum.Size = New System.Drawing.Size(35, 14)
        Me.lblNorNum.TabIndex = 0
        Me.lblNorNum.Text = "0000"
        '
        'lblErrNum
        '
        Me.lblErrNum.AutoSize = True
        Me.lblErrNum.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblErrNum.Location = New System.Drawing.Point(120, 400)
        Me.lblErrNum.Name = "lblErrNum"
        Me.lblErrNum.Size = New System.Drawing.Size(35, 14)
        Me.lblErrNum.TabIndex = 0
        Me.lblErrNum.Text = "0000"
        '
        'PRD010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(834, 432)
        Me.Controls.Add(Me.lblErrNum)
        Me.Controls.Add(Me.lblNorNum)
        Me.Controls.Add(Me.lblErrResult)
        Me.Controls.Add(Me.lblNorResult)
        Me.Controls.Add(Me.btnError)
        Me.Controls.Add(Me.lblProductImportList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbxUptakeDetails)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "PRD010"
        Me.Text = "GHS mixture classification tool"
        Me.gbxUptakeDetails.ResumeLayout(False)
        CType(Me.dgvUptakeDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxUptakeDetails As System.Windows.Forms.GroupBox
    Friend WithEvents dgvUptakeDetails As System.Windows.Forms.DataGridView
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblProductImportList As System.Windows.Forms.Label
    Friend WithEvents btnError As System.Windows.Forms.Button
    Friend WithEvents lblNorResult As System.Windows.Forms.Label
    Friend WithEvents lblErrResult As System.Windows.Forms.Label
    Friend WithEvents lblNorNum As System.Windows.Forms.Label
    Friend WithEvents lblErrNum As System.Windows.Forms.Label
    Friend WithEvents productNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents productNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bnriCountryNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents processingResult As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
