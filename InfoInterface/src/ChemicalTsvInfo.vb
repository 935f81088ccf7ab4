''' <summary>
''' ケミカルTSV取込情報
''' One substance read from an import TSV file.
''' </summary>
Public Class ChemicalTsvInfo

#Region "プロパティ"
    ''' <summary>物質基本情報</summary>
    Public Property tsvBstInfo As BstInfo
    ''' <summary>GHS分類情報リスト</summary>
    Public Property tsvBstGhsInfo As List(Of BstGhsInfo)
    ''' <summary>GHS分類根拠情報リスト</summary>
    Public Property tsvBstKnkyoInfo As List(Of BstKnkyoInfo)
    ''' <summary>標的臓器情報リスト</summary>
    Public Property tsvBstThzInfo As List(Of BstThzInfo)
    ''' <summary>毒性情報</summary>
    Public Property tsvBstDksiInfo As BstDksiInfo
#End Region

End Class
