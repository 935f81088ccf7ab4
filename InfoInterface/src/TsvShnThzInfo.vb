''' <summary>
''' 製品TSV 標的臓器情報
''' One target organ line of a product in the product TSV file.
''' </summary>
Public Class TsvShnThzInfo

#Region "プロパティ"
    ''' <summary>連番</summary>
    Public Property renban As String
    ''' <summary>分類項目（レコードコード 例: "H-4-2"）</summary>
    Public Property bunruiKoumoku As String
    ''' <summary>区分名称</summary>
    Public Property kbnNam As String
    ''' <summary>臓器名称</summary>
    Public Property zoukiNam As String
    ''' <summary>経路名称</summary>
    Public Property keiroNam As String
#End Region

End Class
