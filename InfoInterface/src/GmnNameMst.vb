''' <summary>
''' 画面項目名称マスタ情報（GMN_NAME_MST の1行）
''' Name of one screen item in one language.
''' </summary>
''' <remarks>
''' CodeMst を継承します（KmkName 等）。GetKbnData の結果は CodeMst 型の変数にも代入されます。
''' </remarks>
Public Class GmnNameMst
    Inherits CodeMst

#Region "プロパティ"
    ''' <summary>項目ID（コントロール名、CTL_ID）</summary>
    Public Property KmkId As String
    ''' <summary>GHS分類コード</summary>
    Public Property ClassCd As String

    ''' <summary>
    ''' コントロールID（KmkId の別名）
    ''' Another name of KmkId.
    ''' </summary>
    Public Property CtlId As String
        Get
            Return Me.KmkId
        End Get
        Set(ByVal value As String)
            Me.KmkId = value
        End Set
    End Property

    ''' <summary>
    ''' 項目ID（KmkId の別名）
    ''' Another name of KmkId.
    ''' </summary>
    Public Property KoumokuId As String
        Get
            Return Me.KmkId
        End Get
        Set(ByVal value As String)
            Me.KmkId = value
        End Set
    End Property
#End Region

End Class
