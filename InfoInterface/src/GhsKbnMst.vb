''' <summary>
''' GHS区分マスタ情報
''' One GHS category of a class, with its display order.
''' </summary>
Public Class GhsKbnMst

#Region "プロパティ"
    ''' <summary>言語コード</summary>
    Public Property LangCd As String
    ''' <summary>GHS分類コード</summary>
    Public Property ClassCd As String
    ''' <summary>区分コード</summary>
    Public Property KbnCd As String
    ''' <summary>区分名称</summary>
    Public Property Name As String
    ''' <summary>表示順</summary>
    Public Property Hyouji As Integer
#End Region

End Class
