''' <summary>
''' ファイル項目名称 (One row of FRM_NAME_MST, from LanguageData.GetFrmNameList)
''' </summary>
Public Class FrmNameInfo
    ''' <summary>項目ID</summary>
    Public Property kmkId As String
    ''' <summary>項目名称</summary>
    Public Property kmkName As String
End Class
