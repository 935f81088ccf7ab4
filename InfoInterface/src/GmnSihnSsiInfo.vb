''' <summary>
''' 製品組成情報
''' Composition of a product.
''' </summary>
Public Class GmnSihnSsiInfo

#Region "内部クラス"
    ''' <summary>
    ''' 組成（SIHN_SSI_MST の1行）
    ''' One component of a product.
    ''' </summary>
    ''' <remarks>含有率・換算率も文字列で保持します（空文字は未入力）。値型: PRD004 は New なしの変数に項目を設定してリストに加えます。</remarks>
    Public Structure SsiInfo

        ''' <summary>
        ''' 成分一覧（DataTable）の列名
        ''' Column names of the composition tables (the SQL column names).
        ''' </summary>
        ''' <remarks>物質一覧の列名（BstInfo.BstColumnName）と同じ名前です。</remarks>
        Public NotInheritable Class SsiColumnName
            ''' <summary>物質番号</summary>
            Public Const bstNo As String = "BST_NO"
            ''' <summary>CAS登録番号</summary>
            Public Const casNo As String = "CAS_NO"
            ''' <summary>物質名称</summary>
            Public Const bstName As String = "BST_NAME"
            ''' <summary>含有率</summary>
            Public Const ganyuRitu As String = "GANYU_RITU"
            ''' <summary>換算率</summary>
            Public Const kanzanRitu As String = "KANZAN_RITU"
            ''' <summary>出典コード</summary>
            Public Const syutenCd As String = "SYUTEN_CD"
            ''' <summary>出典名称</summary>
            Public Const syutenName As String = "SYUTEN_NAME"

            Private Sub New()
            End Sub
        End Class

        ''' <summary>物質番号</summary>
        Public Property BstNo As String
        ''' <summary>CAS登録番号</summary>
        Public Property CasNo As String
        ''' <summary>物質名称</summary>
        Public Property BstName As String
        ''' <summary>含有率</summary>
        Public Property GanyuRitu As String
        ''' <summary>換算率</summary>
        Public Property KanzanRitu As String
        ''' <summary>出典コード</summary>
        Public Property Syuten As String
        ''' <summary>出典名称</summary>
        Public Property SyutenName As String
    End Structure
#End Region

#Region "プロパティ"
    ''' <summary>組成情報</summary>
    Public Property soseiJoho As SsiInfo()
#End Region

End Class
