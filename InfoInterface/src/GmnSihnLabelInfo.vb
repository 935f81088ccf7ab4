''' <summary>
''' 製品ラベル情報
''' Label elements of a product per classification country.
''' </summary>
Public Class GmnSihnLabelInfo

#Region "内部クラス"
    ''' <summary>
    ''' ラベル共通情報（SIHN_LABEL_COMMON_MST の1行）
    ''' Pictograms, signal word and attention level for one country.
    ''' </summary>
    Public Class SihnLabelCommon
        ''' <summary>分類国コード</summary>
        Public Property bnriCountryCd As String
        ''' <summary>注意喚起語コード</summary>
        Public Property attentionWordCd As String
        ''' <summary>シンボルコード1</summary>
        Public Property symbolCd1 As String
        ''' <summary>シンボルコード2</summary>
        Public Property symbolCd2 As String
        ''' <summary>シンボルコード3</summary>
        Public Property symbolCd3 As String
        ''' <summary>シンボルコード4</summary>
        Public Property symbolCd4 As String
        ''' <summary>シンボルコード5</summary>
        Public Property symbolCd5 As String
        ''' <summary>シンボルコード6</summary>
        Public Property symbolCd6 As String
        ''' <summary>シンボルコード7</summary>
        Public Property symbolCd7 As String
        ''' <summary>シンボルコード8</summary>
        Public Property symbolCd8 As String
        ''' <summary>シンボルコード9</summary>
        Public Property symbolCd9 As String
        ''' <summary>注意書きレベル</summary>
        Public Property attentionLevel As String
    End Class

    ''' <summary>
    ''' ラベル危険有害性情報（SIHN_LABEL_HZARD_MST の1行）
    ''' One hazard statement for one country.
    ''' </summary>
    Public Class SihnLabelHzard
        ''' <summary>分類国コード</summary>
        Public Property bnriCountryCd As String
        ''' <summary>危険有害性情報コード</summary>
        Public Property hazardCd As String
    End Class

    ''' <summary>
    ''' ラベル注意書き（SIHN_LABEL_ATTENTION_MST の1行）
    ''' One precautionary statement for one country.
    ''' </summary>
    Public Class SihnLabelAttention
        ''' <summary>分類国コード</summary>
        Public Property bnriCountryCd As String
        ''' <summary>注意書き区分</summary>
        Public Property attentionKbn As String
        ''' <summary>注意書きコード</summary>
        Public Property attentionCd As String
    End Class
#End Region

#Region "プロパティ"
    ''' <summary>ラベル共通情報リスト</summary>
    Public Property sihnLabelCommonInf As List(Of SihnLabelCommon)
    ''' <summary>ラベル危険有害性情報リスト</summary>
    Public Property sihnLabelHzardInf As List(Of SihnLabelHzard)
    ''' <summary>ラベル注意書きリスト</summary>
    Public Property sihnLabelAttentionInf As List(Of SihnLabelAttention)
#End Region

End Class
