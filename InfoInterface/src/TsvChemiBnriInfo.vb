''' <summary>
''' ケミカルTSV出力 分類情報
''' One GHS classification line of a substance, for the TSV export.
''' </summary>
Public Class TsvChemiBnriInfo

#Region "プロパティ"
    ''' <summary>連番</summary>
    Public Property renban As String
    ''' <summary>GHS分類（名称）</summary>
    Public Property ghsBunri As String
    ''' <summary>分類結果（区分名称）</summary>
    Public Property bunruiKekka As String
    ''' <summary>根拠内容</summary>
    Public Property konkyoNaiyo As String
#End Region

End Class
