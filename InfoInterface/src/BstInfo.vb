''' <summary>
''' 物質基本情報（BST_KHN_MST / BST_NAME_MST の1物質分）
''' Basic data of one substance.
''' </summary>
''' <remarks>数値項目も画面・TSVとの受け渡しのため文字列で保持します。</remarks>
Public Class BstInfo

#Region "列名"
    ''' <summary>
    ''' 物質一覧（DataTable）の列名
    ''' Column names of the substance list tables (the SQL column names).
    ''' </summary>
    ''' <remarks>成分一覧の列名（GmnSihnSsiInfo.SsiInfo.SsiColumnName）と同じ名前です。</remarks>
    Public NotInheritable Class BstColumnName
        ''' <summary>物質番号</summary>
        Public Const bstNo As String = "BST_NO"
        ''' <summary>CAS登録番号</summary>
        Public Const casNo As String = "CAS_NO"
        ''' <summary>物質名称</summary>
        Public Const bstName As String = "BST_NAME"
        ''' <summary>出典コード</summary>
        Public Const syutenCd As String = "SYUTEN_CD"
        ''' <summary>出典名称</summary>
        Public Const syutenName As String = "SYUTEN_NAME"

        Private Sub New()
        End Sub
    End Class
#End Region

#Region "プロパティ"
    ''' <summary>物質番号</summary>
    Public Property bstNo As String
    ''' <summary>CAS登録番号</summary>
    Public Property casNo As String
    ''' <summary>物質名称</summary>
    Public Property bstName As String
    ''' <summary>当量係数</summary>
    Public Property toukaKeisu As String
    ''' <summary>酸素当量係数</summary>
    Public Property sansoToryoKeisu As String
    ''' <summary>pH</summary>
    Public Property pH As String
    ''' <summary>可燃性ガス 濃度（上限）</summary>
    Public Property knenInkaGasHigh As String
    ''' <summary>可燃性ガス 濃度（下限）</summary>
    Public Property knenInkaGasLow As String
    ''' <summary>酸</summary>
    Public Property san As String
    ''' <summary>塩基</summary>
    Public Property enki As String
    ''' <summary>無機</summary>
    Public Property muki As String
    ''' <summary>アルデヒド</summary>
    Public Property arudehido As String
    ''' <summary>フェノール</summary>
    Public Property fuenol As String
    ''' <summary>界面活性剤その他</summary>
    Public Property kaimenSonota As String
    ''' <summary>備考</summary>
    Public Property bikou As String
    ''' <summary>出典コード</summary>
    Public Property syutenCd As String
    ''' <summary>出典名称</summary>
    Public Property syutenName As String
    ''' <summary>システム提供フラグ（0:ユーザ、0以外:システム提供）</summary>
    Public Property systemCdFlag As Integer
#End Region

End Class
