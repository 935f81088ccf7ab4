''' <summary>
''' オプション情報（OPTION_MST の1行）
''' The user's saved options.
''' </summary>
Public Class OptionData

#Region "プロパティ"
    ''' <summary>言語コード</summary>
    Public Property LangCd As String
    ''' <summary>既定の注意書きレベル</summary>
    Public Property AttentionLevel As String
#End Region

End Class
