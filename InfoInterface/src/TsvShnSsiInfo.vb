''' <summary>
''' 製品TSV 組成情報
''' One component of a product in the product TSV file.
''' </summary>
Public Class TsvShnSsiInfo

#Region "プロパティ"
    ''' <summary>組成連番</summary>
    Public Property ssiRen As String
    ''' <summary>物質番号</summary>
    Public Property bstNo As String
    ''' <summary>CAS登録番号</summary>
    Public Property casNo As String
    ''' <summary>物質名称</summary>
    Public Property bstName As String
    ''' <summary>含有率</summary>
    Public Property ganyuRitu As String
    ''' <summary>出典名称（取込時は出典コードに置き換えます）</summary>
    Public Property syutenName As String
#End Region

End Class
