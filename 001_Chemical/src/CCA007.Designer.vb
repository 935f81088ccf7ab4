<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CCA007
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
        Me.mspHelp = New System.Windows.Forms.MenuStrip()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxChemicalImportDetail = New System.Windows.Forms.GroupBox()
        Me.dgvChemicalImportList = New System.Windows.Forms.DataGridView()
        Me.casNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chemicalName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.syuten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.result = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblChemicalImportList = New System.Windows.Forms.Label()
        Me.btnError = New System.Windows.Forms.Button()
        Me.lblErrNum = New System.Windows.Forms.Label()
        Me.lblNorNum = New System.Windows.Forms.Label()
        Me.lblErrResult = New System.Windows.Forms.Label()
        Me.lblNorResult = New System.Windows.Forms.Label()
        Me.mspHelp.SuspendLayout()
        Me.gbxChemicalImportDetail.SuspendLayout()
        CType(Me.dgvChemicalImportList, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'gbxChemicalImportDetail
        '
        Me.gbxChemicalImportDetail.Controls.Add(Me.dgvChemicalImportList)
        Me.gbxChemicalImportDetail.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxChemicalImportDetail.Location = New System.Drawing.Point(10, 70)
        Me.gbxChemicalImportDetail.Name = "gbxChemicalImportDetail"
        Me.gbxChemicalImportDetail.Size = New System.Drawing.Size(815, 300)
        Me.gbxChemicalImportDetail.TabIndex = 0
        Me.gbxChemicalImportDetail.TabStop = False
        Me.gbxChemicalImportDetail.Text = "Capture details"
        '
        'dgvChemicalImportList
        '
        Me.dgvChemicalImportList.AllowUserToResizeRows = False
        Me.dgvChemicalImportList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChemicalImportList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.casNo, Me.chemicalName, Me.syuten, Me.result})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvChemicalImportList.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvChemicalImportList.Location = New System.Drawing.Point(15, 25)
        Me.dgvChemicalImportList.MultiSelect = False
        Me.dgvChemicalImportList.Name = "dgvChemicalImportList"
        Me.dgvChemicalImportList.RowHeadersVisible = False
        Me.dgvChemicalImportList.RowTemplate.Height = 21
        Me.dgvChemicalImportList.Size = New System.Drawing.Size(785, 255)
        Me.dgvChemicalImportList.TabIndex = 1
        '
        'casNo
        '
        Me.casNo.HeaderText = "CAS number"
        Me.casNo.Name = "casNo"
        Me.casNo.ReadOnly = True
        Me.casNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.casNo.Width = 140
        '
        'chemicalName
        '
        Me.chemicalName.HeaderText = "Chemical name"
        Me.chemicalName.Name = "chemicalName"
        Me.chemicalName.ReadOnly = True
        Me.chemicalName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.chemicalName.Width = 400
        '
        'syuten
        '
        Me.syuten.HeaderText = "Source"
        Me.syuten.Name = "syuten"
        Me.syuten.ReadOnly = True
        Me.syuten.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'result
        '
        Me.result.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.result.HeaderText = "Processing result"
        Me.result.Name = "result"
        Me.result.ReadOnly = True
        Me.result.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        'lblChemicalImportList
        '
        Me.lblChemicalImportList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChemicalImportList.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChemicalImportList.Location = New System.Drawing.Point(160, 40)
        Me.lblChemicalImportList.Name = "lblChemicalImportList"
        Me.lblChemicalImportList.Size = New System.Drawing.Size(530, 24)
        Me.lblChemicalImportList.TabIndex = 0
        Me.lblChemicalImportList.Text = "Information on chemical substances import list"
        Me.lblChemicalImportList.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'CCA007
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(834, 432)
        Me.Controls.Add(Me.lblErrNum)
        Me.Controls.Add(Me.lblNorNum)
        Me.Controls.Add(Me.lblErrResult)
        Me.Controls.Add(Me.lblNorResult)
        Me.Controls.Add(Me.lblChemicalImportList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnError)
        Me.Controls.Add(Me.gbxChemicalImportDetail)
        Me.Controls.Add(Me.mspHelp)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.Name = "CCA007"
        Me.Text = "GHS mixture classification tool"
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.gbxChemicalImportDetail.ResumeLayout(False)
        CType(Me.dgvChemicalImportList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxChemicalImportDetail As System.Windows.Forms.GroupBox
    Friend WithEvents dgvChemicalImportList As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblChemicalImportList As System.Windows.Forms.Label
    Friend WithEvents btnError As System.Windows.Forms.Button
    Friend WithEvents lblErrNum As System.Windows.Forms.Label
    Friend WithEvents lblNorNum As System.Windows.Forms.Label
    Friend WithEvents lblErrResult As System.Windows.Forms.Label
    Friend WithEvents lblNorResult As System.Windows.Forms.Label
    Friend WithEvents casNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chemicalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents syuten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents result As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
