''' <summary>
''' 物質GHS分類根拠情報（BST_KNKYO_MST の1行）
''' Basis text of a substance's classification for one source and class.
''' </summary>
Public Class BstKnkyoInfo

#Region "プロパティ"
    ''' <summary>言語コード</summary>
    Public Property langCd As String
    ''' <summary>物質番号</summary>
    Public Property bstNo As String
    ''' <summary>出典コード</summary>
    Public Property syutenCd As String
    ''' <summary>GHS分類コード</summary>
    Public Property classCd As String
    ''' <summary>根拠内容</summary>
    Public Property konkyoNaiyo As String
#End Region

End Class
