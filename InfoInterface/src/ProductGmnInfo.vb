''' <summary>
''' 製品画面情報
''' Screen data of one product.
''' </summary>
Public Class ProductGmnInfo

#Region "プロパティ"
    ''' <summary>画面の言語コード</summary>
    Public Property gmnLangCd As String
    ''' <summary>製品基本情報</summary>
    Public Property gmnSihnInfo As GmnSihnInfo
    ''' <summary>製品組成情報</summary>
    Public Property gmnSihnSsiInfo As GmnSihnSsiInfo
    ''' <summary>製品GHS分類情報</summary>
    Public Property gmnSihnGhsInfo As GmnSihnGhsInfo
    ''' <summary>製品ラベル情報</summary>
    Public Property gmnSihnLabelInfo As GmnSihnLabelInfo
    ''' <summary>国連番号情報</summary>
    Public Property gmnSihnUnNoInfo As SihnUnNoInfo
#End Region

End Class
