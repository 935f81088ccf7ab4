''' <summary>
''' 製品国連番号情報（KOKUREN_MST の1行）
''' One UN number entry chosen for a product.
''' </summary>
Public Class SihnUnNoInfo

#Region "プロパティ"
    ''' <summary>国連番号連番（KOKUREN_NO_RENBN）</summary>
    Public Property id As Integer
    ''' <summary>国連番号</summary>
    Public Property unNo As String
    ''' <summary>品名</summary>
    Public Property hinMei As String
    ''' <summary>指針番号（ERG_NO）</summary>
    Public Property engNo As String
    ''' <summary>容器等級</summary>
    Public Property youkiTokyu As String
    ''' <summary>国連分類</summary>
    Public Property kokurenBunrui As String
    ''' <summary>副次危険性</summary>
    Public Property fukujiKiken As String
#End Region

End Class
