''' <summary>
''' ケミカル画面情報
''' Screen data of one substance: basic data and the per-source lists.
''' </summary>
Public Class ChemicalGmnInfo

#Region "プロパティ"
    ''' <summary>物質基本情報</summary>
    Public Property gmnBstInfo As BstInfo
    ''' <summary>GHS分類情報リスト</summary>
    Public Property gmnBstGhsInfo As List(Of BstGhsInfo)
    ''' <summary>GHS分類根拠情報リスト</summary>
    Public Property gmnBstKnkyoInfo As List(Of BstKnkyoInfo)
    ''' <summary>標的臓器情報リスト</summary>
    Public Property gmnBstThzInfo As List(Of BstThzInfo)
    ''' <summary>毒性情報リスト</summary>
    Public Property gmnBstDksiInfo As List(Of BstDksiInfo)
#End Region

End Class
