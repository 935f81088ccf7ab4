''' <summary>
''' 取込結果一覧（CCA007）の1行
''' One row of the substance import result list. The grid binds to the property names.
''' </summary>
Public Class Cca007BindData

#Region "プロパティ"
    ''' <summary>CAS登録番号</summary>
    Public Property CAS_NO As String
    ''' <summary>物質名称</summary>
    Public Property BST_NAME As String
    ''' <summary>出典名称</summary>
    Public Property SYUTEN_NAME As String
    ''' <summary>チェック結果</summary>
    Public Property CHK_RESULT As String
#End Region

End Class
