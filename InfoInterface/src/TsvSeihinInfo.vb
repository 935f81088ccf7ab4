''' <summary>
''' 製品TSV 取込情報
''' One product read from the product TSV file: its basic data and the lists of its parts.
''' </summary>
Public Class TsvSeihinInfo

#Region "プロパティ"
    ''' <summary>基本情報</summary>
    Public Property tsvShnKhnInfo As TsvShnKhnInfo
    ''' <summary>組成情報リスト</summary>
    Public Property tsvShnSsiInfoList As List(Of TsvShnSsiInfo)
    ''' <summary>分類情報リスト</summary>
    Public Property tsvShnBnriInfoList As List(Of TsvShnBnriInfo)
    ''' <summary>標的臓器情報リスト</summary>
    Public Property tsvShnThzInfoList As List(Of TsvShnThzInfo)
#End Region

End Class
