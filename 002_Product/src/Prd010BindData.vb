''' <summary>
''' 取込結果一覧（PRD010）の1行
''' One row of the product import result list. The grid binds to the property names.
''' </summary>
Public Class Prd010BindData

#Region "プロパティ"
    ''' <summary>製品番号</summary>
    Public Property PROD_NO As String
    ''' <summary>製品名称</summary>
    Public Property PROD_NAME As String
    ''' <summary>分類国名称</summary>
    Public Property BNRI_COUNTRY_NAME As String
    ''' <summary>チェック結果</summary>
    Public Property CHK_RESULT As String
#End Region

End Class
