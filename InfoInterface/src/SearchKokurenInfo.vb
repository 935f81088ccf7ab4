''' <summary>
''' 国連番号検索情報
''' A UN number with its sequence number.
''' </summary>
Public Class SearchKokurenInfo

#Region "プロパティ"
    ''' <summary>国連番号</summary>
    Public Property kokurenNo As String
    ''' <summary>国連番号連番</summary>
    Public Property kokurenNoRenbn As String
#End Region

End Class
