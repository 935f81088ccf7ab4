''' <summary>
''' 物質標的臓器情報（BST_THZ_MST の1行）
''' Target organ row of a substance.
''' </summary>
Public Class BstThzInfo

#Region "プロパティ"
    ''' <summary>物質番号</summary>
    Public Property bstNo As String
    ''' <summary>出典コード</summary>
    Public Property syutenCd As String
    ''' <summary>単回/反復区分（1:単回、2:反復）</summary>
    Public Property thKbn As String
    ''' <summary>連番</summary>
    Public Property renban As String
    ''' <summary>区分コード</summary>
    Public Property kbnCd As String
    ''' <summary>臓器コード</summary>
    Public Property zoukiCd As String
    ''' <summary>経路コード</summary>
    Public Property keiroCd As String
#End Region

End Class
