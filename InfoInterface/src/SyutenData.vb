''' <summary>
''' 出典情報（SYUTEN_MST / SYUTEN_NAME_MST の1行）
''' One data source (office) with its name.
''' </summary>
Public Class SyutenData

#Region "プロパティ"
    ''' <summary>出典コード</summary>
    Public Property SyutenCd As String
    ''' <summary>出典名称</summary>
    Public Property SyutenName As String
    ''' <summary>システム提供フラグ（1:システム提供）</summary>
    Public Property SystemFlag As Integer
#End Region

End Class
