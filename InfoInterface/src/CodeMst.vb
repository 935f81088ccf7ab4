''' <summary>
''' コードマスタ情報（CODE_MST の1行）
''' One code with its name in one language.
''' </summary>
Public Class CodeMst

#Region "プロパティ"
    ''' <summary>言語コード</summary>
    Public Property LangCd As String
    ''' <summary>種類</summary>
    Public Property Syurui As String
    ''' <summary>コード</summary>
    Public Property Code As String
    ''' <summary>名称</summary>
    Public Property Name As String
    ''' <summary>項目名称</summary>
    Public Property KmkName As String
#End Region

End Class
