<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PRD003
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.gbxSearch = New System.Windows.Forms.GroupBox
        Me.btnKokurenNumClear = New System.Windows.Forms.Button
        Me.btnKokurenNumSearch = New System.Windows.Forms.Button
        Me.txtKokurenNum = New System.Windows.Forms.TextBox
        Me.lblKokurenNum = New System.Windows.Forms.Label
        Me.gbxSearchResult = New System.Windows.Forms.GroupBox
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView
        Me.sentaku = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.hinmei = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.kokurenBunrui = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fukugiKiken = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.youkiToukyuu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sisinBangou = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblKokurenNumSearch = New System.Windows.Forms.Label
        Me.mspHelp = New System.Windows.Forms.MenuStrip
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbxSearch.SuspendLayout()
        Me.gbxSearchResult.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mspHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxSearch
        '
        Me.gbxSearch.Controls.Add(Me.btnKokurenNumClear)
        Me.gbxSearch.Controls.Add(Me.btnKokurenNumSearch)
        Me.gbxSearch.Controls.Add(Me.txtKokurenNum)
        Me.gbxSearch.Controls.Add(Me.lblKokurenNum)
        Me.gbxSearch.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSearch.Location = New System.Drawing.Point(10, 70)
        Me.gbxSearch.Name = "gbxSearch"
        Me.gbxSearch.Size = New System.Drawing.Size(810, 60)
        Me.gbxSearch.TabIndex = 0
        Me.gbxSearch.TabStop = False
        Me.gbxSearch.Text = "Search condition"
        '
        'btnKokurenNumClear
        '
        Me.btnKokurenNumClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnKokurenNumClear.Location = New System.Drawing.Point(265, 25)
        Me.btnKokurenNumClear.Name = "btnKokurenNumClear"
        Me.btnKokurenNumClear.Size = New System.Drawing.Size(80, 27)
        Me.btnKokurenNumClear.TabIndex = 3
        Me.btnKokurenNumClear.Text = "Clear"
        Me.btnKokurenNumClear.UseVisualStyleBackColor = False
        '
        'btnKokurenNumSearch
        '
        Me.btnKokurenNumSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnKokurenNumSearch.Location = New System.Drawing.Point(175, 25)
        Me.btnKokurenNumSearch.Name = "btnKokurenNumSearch"
        Me.btnKokurenNumSearch.Size = New System.Drawing.Size(80, 27)
        Me.btnKokurenNumSearch.TabIndex = 2
        Me.btnKokurenNumSearch.Text = "Search"
        Me.btnKokurenNumSearch.UseVisualStyleBackColor = False
        '
        'txtKokurenNum
        '
        Me.txtKokurenNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKokurenNum.Location = New System.Drawing.Point(100, 25)
        Me.txtKokurenNum.MaxLength = 4
        Me.txtKokurenNum.Name = "txtKokurenNum"
        Me.txtKokurenNum.Size = New System.Drawing.Size(60, 21)
        Me.txtKokurenNum.TabIndex = 1
        '
        'lblKokurenNum
        '
        Me.lblKokurenNum.AutoSize = True
        Me.lblKokurenNum.Location = New System.Drawing.Point(15, 28)
        Me.lblKokurenNum.Name = "lblKokurenNum"
        Me.lblKokurenNum.Size = New System.Drawing.Size(72, 14)
        Me.lblKokurenNum.TabIndex = 158
        Me.lblKokurenNum.Text = "UN number"
        '
        'gbxSearchResult
        '
        Me.gbxSearchResult.Controls.Add(Me.dgvSearchResult)
        Me.gbxSearchResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSearchResult.Location = New System.Drawing.Point(10, 135)
        Me.gbxSearchResult.Name = "gbxSearchResult"
        Me.gbxSearchResult.Size = New System.Drawing.Size(810, 235)
        Me.gbxSearchResult.TabIndex = 1
        Me.gbxSearchResult.TabStop = False
        Me.gbxSearchResult.Text = "Search result"
        '
        'dgvSearchResult
        '
        Me.dgvSearchResult.AllowUserToResizeRows = False
        Me.dgvSearchResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sentaku, Me.hinmei, Me.kokurenBunrui, Me.fukugiKiken, Me.youkiToukyuu, Me.sisinBangou})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSearchResult.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSearchResult.Location = New System.Drawing.Point(15, 25)
        Me.dgvSearchResult.MultiSelect = False
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.RowHeadersVisible = False
        Me.dgvSearchResult.Size = New System.Drawing.Size(780, 192)
        Me.dgvSearchResult.TabIndex = 4
        '
        'sentaku
        '
        Me.sentaku.FillWeight = 150.0!
        Me.sentaku.HeaderText = ""
        Me.sentaku.Name = "sentaku"
        Me.sentaku.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.sentaku.Width = 60
        '
        'hinmei
        '
        Me.hinmei.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.hinmei.HeaderText = "Name of product"
        Me.hinmei.Name = "hinmei"
        Me.hinmei.ReadOnly = True
        Me.hinmei.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.hinmei.Width = 200
        '
        'kokurenBunrui
        '
        Me.kokurenBunrui.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.kokurenBunrui.HeaderText = "UN classification"
        Me.kokurenBunrui.Name = "kokurenBunrui"
        Me.kokurenBunrui.ReadOnly = True
        Me.kokurenBunrui.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.kokurenBunrui.Width = 130
        '
        'fukugiKiken
        '
        Me.fukugiKiken.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.fukugiKiken.HeaderText = "Secondary risk"
        Me.fukugiKiken.Name = "fukugiKiken"
        Me.fukugiKiken.ReadOnly = True
        Me.fukugiKiken.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.fukugiKiken.Width = 120
        '
        'youkiToukyuu
        '
        Me.youkiToukyuu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.youkiToukyuu.HeaderText = "Container grade"
        Me.youkiToukyuu.Name = "youkiToukyuu"
        Me.youkiToukyuu.ReadOnly = True
        Me.youkiToukyuu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.youkiToukyuu.Width = 130
        '
        'sisinBangou
        '
        Me.sisinBangou.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.sisinBangou.HeaderText = "Guideline number"
        Me.sisinBangou.Name = "sisinBangou"
        Me.sisinBangou.ReadOnly = True
        Me.sisinBangou.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(455, 380)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(180, 42)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "accrue"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblKokurenNumSearch
        '
        Me.lblKokurenNumSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblKokurenNumSearch.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokurenNumSearch.Location = New System.Drawing.Point(305, 40)
        Me.lblKokurenNumSearch.Name = "lblKokurenNumSearch"
        Me.lblKokurenNumSearch.Size = New System.Drawing.Size(300, 24)
        Me.lblKokurenNumSearch.TabIndex = 151
        Me.lblKokurenNumSearch.Text = "UN Number Search"
        Me.lblKokurenNumSearch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'mspHelp
        '
        Me.mspHelp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!)
        Me.mspHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp})
        Me.mspHelp.Location = New System.Drawing.Point(0, 0)
        Me.mspHelp.Name = "mspHelp"
        Me.mspHelp.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.mspHelp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mspHelp.Size = New System.Drawing.Size(834, 24)
        Me.mspHelp.TabIndex = 152
        Me.mspHelp.Text = "MenuStrip1"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(45, 20)
        Me.tsmiHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(640, 380)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(180, 42)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'PRD003
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(834, 432)
        Me.Controls.Add(Me.mspHelp)
        Me.Controls.Add(Me.lblKokurenNumSearch)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.gbxSearchResult)
        Me.Controls.Add(Me.gbxSearch)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.mspHelp
        Me.MaximizeBox = False
        Me.Name = "PRD003"
        Me.Text = "GHS mixture classification tool"
        Me.gbxSearch.ResumeLayout(False)
        Me.gbxSearch.PerformLayout()
        Me.gbxSearchResult.ResumeLayout(False)
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mspHelp.ResumeLayout(False)
        Me.mspHelp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents btnKokurenNumSearch As System.Windows.Forms.Button
    Friend WithEvents txtKokurenNum As System.Windows.Forms.TextBox
    Friend WithEvents lblKokurenNum As System.Windows.Forms.Label
    Friend WithEvents gbxSearchResult As System.Windows.Forms.GroupBox
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblKokurenNumSearch As System.Windows.Forms.Label
    Friend WithEvents mspHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnKokurenNumClear As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents sentaku As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents hinmei As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kokurenBunrui As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fukugiKiken As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents youkiToukyuu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sisinBangou As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
