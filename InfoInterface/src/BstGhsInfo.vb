''' <summary>
''' 物質GHS分類情報（BST_GHS_MST の1行）
''' GHS classification of a substance for one source and class.
''' </summary>
Public Class BstGhsInfo

#Region "プロパティ"
    ''' <summary>物質番号</summary>
    Public Property bstNo As String
    ''' <summary>出典コード</summary>
    Public Property syutenCd As String
    ''' <summary>GHS分類コード</summary>
    Public Property classCd As String
    ''' <summary>区分コード</summary>
    Public Property kbnCd As String

    ''' <summary>
    ''' GHS分類コード（classCd の別名）
    ''' Another name of classCd.
    ''' </summary>
    Public Property classificationCd As String
        Get
            Return Me.classCd
        End Get
        Set(ByVal value As String)
            Me.classCd = value
        End Set
    End Property
#End Region

End Class
