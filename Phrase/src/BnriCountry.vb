''' <summary>
''' 分類国 (a classification country and the precautionary statement level of its label)
''' </summary>
''' <remarks>
''' Product builds the list from the classification countries (CODE_MST SYURUI "17") and the
''' level stored for each country, or the option default.
''' </remarks>
Public Class BnriCountry

#Region "プロパティ"
    ''' <summary>
    ''' 分類国コード (CODE_MST SYURUI "17")
    ''' </summary>
    Public Property BnriCountryCd As String

    ''' <summary>
    ''' 注意レベル (CODE_MST SYURUI "15": "1" to "4")
    ''' </summary>
    ''' <remarks>
    ''' A precautionary statement goes on the label when its level in PHRASE_ATTENTION_MST is not
    ''' above this one; "4" gives all statements.
    ''' </remarks>
    Public Property AttentionLevel As String
#End Region

End Class
