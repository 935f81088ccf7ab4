''' <summary>
''' ケミカルTSV出力 標的臓器情報
''' One target organ line of a substance, for the TSV export.
''' </summary>
Public Class TsvChemiThzInfo

#Region "プロパティ"
    ''' <summary>連番</summary>
    Public Property renban As String
    ''' <summary>区分名称</summary>
    Public Property kbnNam As String
    ''' <summary>臓器名称</summary>
    Public Property zoukiNam As String
    ''' <summary>経路名称</summary>
    Public Property keiroNam As String
#End Region

End Class
