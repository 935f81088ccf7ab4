''' <summary>
''' 製品TSV 分類情報
''' One GHS classification line of a product in the product TSV file.
''' </summary>
Public Class TsvShnBnriInfo

#Region "プロパティ"
    ''' <summary>連番</summary>
    Public Property renban As String
    ''' <summary>分類項目（レコードコード 例: "D-1-1"）</summary>
    Public Property bunruiKoumoku As String
    ''' <summary>GHS分類</summary>
    Public Property ghsBunri As String
    ''' <summary>分類結果</summary>
    Public Property bunruiKekka As String
    ''' <summary>根拠内容</summary>
    Public Property konkyoNaiyo As String
#End Region

End Class
