''' <summary>
''' 画面コントロール設定クラス
''' Puts item names, code lists and symbols into the controls of a screen.
''' </summary>
Public Class GmnControlManager

#Region "定数"
    ''' <summary>シンボル画像フォルダ（実行ファイルのフォルダ内）</summary>
    Private Const SYMBOL_IMAGE_FOLDER As String = "image"
    ''' <summary>シンボル画像の拡張子</summary>
    Private Const SYMBOL_IMAGE_EXT As String = ".png"
#End Region

#Region "名称の設定"
    ''' <summary>
    ''' フォームのタイトルを設定する
    ''' </summary>
    ''' <param name="data">画面項目名称（Nothing のときは何もしない）</param>
    ''' <param name="frm">フォーム</param>
    Public Sub SetFormText(ByVal data As InfoInterface.GmnNameMst, ByVal frm As Form)
        Common.LogOutPut.ProcStartWrtLog()
        If Not IsNothing(data) Then
            frm.Text = data.KmkName
        End If
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' メニュー項目の名称を設定する
    ''' </summary>
    ''' <param name="data">画面項目名称（Nothing のときは何もしない）</param>
    ''' <param name="item">メニュー項目</param>
    Public Sub SetToolStripMenuItemText(ByVal data As InfoInterface.GmnNameMst, ByVal item As ToolStripItem)
        Common.LogOutPut.ProcStartWrtLog()
        If Not IsNothing(data) Then
            item.Text = data.KmkName
        End If
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' タブページの名称を設定する
    ''' </summary>
    ''' <param name="data">画面項目名称（Nothing のときは何もしない）</param>
    ''' <param name="page">タブページ</param>
    Public Sub SetTabPageText(ByVal data As InfoInterface.GmnNameMst, ByVal page As TabPage)
        Common.LogOutPut.ProcStartWrtLog()
        If Not IsNothing(data) Then
            page.Text = data.KmkName
        End If
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 一覧の列見出しを設定する
    ''' </summary>
    ''' <param name="data">画面項目名称（Nothing のときは何もしない）</param>
    ''' <param name="column">列</param>
    Public Sub SetColumnHeaderText(ByVal data As InfoInterface.GmnNameMst, ByVal column As DataGridViewColumn)
        Common.LogOutPut.ProcStartWrtLog()
        If Not IsNothing(data) Then
            column.HeaderText = data.KmkName
        End If
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 一覧のセルの表示文字を設定する（ボタン列のボタンの文字）
    ''' </summary>
    ''' <param name="data">画面項目名称（Nothing のときは何もしない）</param>
    ''' <param name="column">列（ボタン列以外は何もしない）</param>
    Public Sub SetColumnCellText(ByVal data As InfoInterface.GmnNameMst, ByVal column As DataGridViewColumn)
        Common.LogOutPut.ProcStartWrtLog()
        If Not IsNothing(data) AndAlso TypeOf column Is DataGridViewButtonColumn Then
            Dim btnColumn As DataGridViewButtonColumn = CType(column, DataGridViewButtonColumn)
            btnColumn.Text = data.KmkName
            btnColumn.UseColumnTextForButtonValue = True
        End If
        Common.LogOutPut.ProcEndWrtLog()
    End Sub
#End Region

#Region "コンボボックスの設定"
    ''' <summary>
    ''' コンボボックスの項目（表示名と値）
    ''' </summary>
    ''' <remarks>A missing name is shown as an empty text.</remarks>
    Private Class CmbItem
        ''' <summary>表示名</summary>
        Public Property Name As String
        ''' <summary>値</summary>
        Public Property Value As String

        Public Sub New(ByVal itemName As String, ByVal itemValue As String)
            Name = If(itemName, String.Empty)
            Value = itemValue
        End Sub
    End Class

    ''' <summary>
    ''' コンボボックスにコード一覧を設定する（表示: Name、値: Code）
    ''' </summary>
    ''' <param name="dataList">コード一覧（CodeMst / GmnNameMst）</param>
    ''' <param name="cmb">コンボボックス</param>
    Public Sub SetCmbAll(ByVal dataList As IEnumerable(Of InfoInterface.CodeMst), ByVal cmb As ComboBox)
        Common.LogOutPut.ProcStartWrtLog()
        SetCmbData(cmb, (From item In dataList Select New CmbItem(item.Name, item.Code)).ToList())
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コンボボックスにGHS区分一覧を設定する（表示: Name、値: KbnCd）
    ''' </summary>
    ''' <param name="dataList">GHS区分一覧</param>
    ''' <param name="cmb">コンボボックス</param>
    Public Sub SetCmbAll(ByVal dataList As List(Of InfoInterface.GhsKbnMst), ByVal cmb As ComboBox)
        Common.LogOutPut.ProcStartWrtLog()
        SetCmbData(cmb, (From item In dataList Select New CmbItem(item.Name, item.KbnCd)).ToList())
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コンボボックスに出典一覧を設定する（表示: SyutenName、値: SyutenCd）
    ''' </summary>
    ''' <param name="dataList">出典一覧</param>
    ''' <param name="cmb">コンボボックス</param>
    Public Sub SetCmbAll(ByVal dataList As List(Of InfoInterface.SyutenData), ByVal cmb As ComboBox)
        Common.LogOutPut.ProcStartWrtLog()
        SetCmbData(cmb, (From item In dataList Select New CmbItem(item.SyutenName, item.SyutenCd)).ToList())
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 一覧のコンボボックス列にGHS区分一覧を設定する（表示: Name、値: KbnCd）
    ''' </summary>
    ''' <param name="dataList">GHS区分一覧</param>
    ''' <param name="column">コンボボックス列</param>
    ''' <param name="dataPropertyName">列に結び付けるデータの列名</param>
    Public Sub SetCmbAll(ByVal dataList As List(Of InfoInterface.GhsKbnMst), ByVal column As DataGridViewComboBoxColumn, ByVal dataPropertyName As String)
        Common.LogOutPut.ProcStartWrtLog()
        SetColumnData(column, (From item In dataList Select New CmbItem(item.Name, item.KbnCd)).ToList(), dataPropertyName)
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' 一覧のコンボボックス列にコード一覧を設定する（表示: Name、値: Code）
    ''' </summary>
    ''' <param name="dataList">コード一覧</param>
    ''' <param name="column">コンボボックス列</param>
    ''' <param name="dataPropertyName">列に結び付けるデータの列名</param>
    Public Sub SetCmbAll(ByVal dataList As IEnumerable(Of InfoInterface.CodeMst), ByVal column As DataGridViewComboBoxColumn, ByVal dataPropertyName As String)
        Common.LogOutPut.ProcStartWrtLog()
        SetColumnData(column, (From item In dataList Select New CmbItem(item.Name, item.Code)).ToList(), dataPropertyName)
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コンボボックスの選択値を設定する
    ''' </summary>
    ''' <param name="cmb">コンボボックス</param>
    ''' <param name="value">選択する値（Nothing または一覧に無い値のときは未選択）</param>
    Public Sub SetComboSelectedValue(ByVal cmb As ComboBox, ByVal value As String)
        Common.LogOutPut.ProcStartWrtLog()
        If IsNothing(value) Then
            cmb.SelectedIndex = -1
        Else
            cmb.SelectedValue = value
            ' A value that is not in the list leaves no item selected.
            If Not value.Equals(cmb.SelectedValue) Then
                cmb.SelectedIndex = -1
            End If
        End If
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' コンボボックスに項目を結び付ける
    ''' </summary>
    Private Sub SetCmbData(ByVal cmb As ComboBox, ByVal items As List(Of CmbItem))
        cmb.DataSource = Nothing
        cmb.Items.Clear()
        cmb.DisplayMember = "Name"
        cmb.ValueMember = "Value"
        cmb.DataSource = items
    End Sub

    ''' <summary>
    ''' 一覧のコンボボックス列に項目を結び付ける
    ''' </summary>
    Private Sub SetColumnData(ByVal column As DataGridViewComboBoxColumn, ByVal items As List(Of CmbItem), ByVal dataPropertyName As String)
        column.DataPropertyName = dataPropertyName
        column.DisplayMember = "Name"
        column.ValueMember = "Value"
        column.DataSource = items
        If Not IsNothing(column.DataGridView) Then
            RemoveHandler column.DataGridView.CellValueChanged, AddressOf ComboCellValueChanged
            AddHandler column.DataGridView.CellValueChanged, AddressOf ComboCellValueChanged
        End If
    End Sub

    ''' <summary>
    ''' 一覧のコンボボックスで選んだ項目の値を格納する
    ''' Mono's combo cell stores the chosen item's display name; the item's Value is stored instead.
    ''' </summary>
    Private Shared Sub ComboCellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            Return
        End If
        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim column As DataGridViewComboBoxColumn = TryCast(grid.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        If IsNothing(column) OrElse Not TypeOf column.DataSource Is List(Of CmbItem) Then
            Return
        End If
        Dim items As List(Of CmbItem) = CType(column.DataSource, List(Of CmbItem))
        Dim value As String = Convert.ToString(grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        Dim found As CmbItem = items.FirstOrDefault(Function(item) item.Name = value)
        If Not IsNothing(found) AndAlso Not items.Any(Function(item) item.Value = value) Then
            grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = found.Value
        End If
    End Sub
#End Region

#Region "シンボルの設定"
    ''' <summary>
    ''' シンボル（GHS絵表示）の画像を設定する
    ''' </summary>
    ''' <param name="symbolCd">シンボルコード</param>
    ''' <param name="pbox">画像を表示するピクチャボックス</param>
    ''' <remarks>
    ''' The image is &lt;exe folder&gt;/image/&lt;symbolCd&gt;.png. Without such a file a plain
    ''' diamond with the code in it is drawn instead.
    ''' </remarks>
    Public Sub SetSymbolImage(ByVal symbolCd As String, ByVal pbox As PictureBox)
        Common.LogOutPut.ProcStartWrtLog()

        Dim path As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, SYMBOL_IMAGE_FOLDER, symbolCd & SYMBOL_IMAGE_EXT)

        If System.IO.File.Exists(path) Then
            ' A copy is kept, so the file is not locked while it is shown.
            Using img As Image = Image.FromFile(path)
                pbox.Image = New Bitmap(img, pbox.ClientSize)
            End Using
        Else
            pbox.Image = DrawSymbol(symbolCd, pbox.ClientSize)
        End If

        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' シンボルの代わりの図（赤枠のひし形とコード）を描く
    ''' </summary>
    ''' <param name="symbolCd">シンボルコード</param>
    ''' <param name="imgSize">画像の大きさ</param>
    Private Function DrawSymbol(ByVal symbolCd As String, ByVal imgSize As Size) As Image
        Dim w As Integer = Math.Max(imgSize.Width, 10)
        Dim h As Integer = Math.Max(imgSize.Height, 10)
        Dim bmp As New Bitmap(w, h)

        Using g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(Color.White)

            Dim diamond() As Point = {New Point(w \ 2, 2), New Point(w - 3, h \ 2), New Point(w \ 2, h - 3), New Point(2, h \ 2)}
            Using pen As New Pen(Color.Red, 3)
                g.DrawPolygon(pen, diamond)
            End Using

            Using fnt As New Font(FontFamily.GenericSansSerif, 7.0F)
                Using fmt As New StringFormat
                    fmt.Alignment = StringAlignment.Center
                    fmt.LineAlignment = StringAlignment.Center
                    g.DrawString(symbolCd, fnt, Brushes.Black, New RectangleF(0, 0, w, h), fmt)
                End Using
            End Using
        End Using

        Return bmp
    End Function
#End Region

End Class
