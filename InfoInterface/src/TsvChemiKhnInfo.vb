''' <summary>
''' ケミカルTSV出力 基本・毒性情報
''' Basic and toxicity data of one substance and source, for the TSV export.
''' </summary>
Public Class TsvChemiKhnInfo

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
    Public Property ph As String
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
    ''' <summary>出典名称</summary>
    Public Property syutenName As String
    ''' <summary>急性毒性 経口</summary>
    Public Property kyuseiDokuseKeiko As String
    ''' <summary>急性毒性 経皮</summary>
    Public Property kyuseiDokuseKeihi As String
    ''' <summary>急性毒性 ガス</summary>
    Public Property kyuseiDokuseGas As String
    ''' <summary>急性毒性 蒸気(ppm)</summary>
    Public Property kyuseiDokuseJyouki1 As String
    ''' <summary>急性毒性 蒸気(mg/l)</summary>
    Public Property kyuseiDokuseJyouki2 As String
    ''' <summary>急性毒性 粉塵・ミスト</summary>
    Public Property kyuseiFunjinMisuto As String
    ''' <summary>LC50(魚類)</summary>
    Public Property lc50Gyorui As String
    ''' <summary>LC50(甲殻類)</summary>
    Public Property lc50Kokakurui As String
    ''' <summary>LC50(藻類)</summary>
    Public Property lc50Sourui As String
    ''' <summary>急性水生環境有害性 毒性乗率</summary>
    Public Property dokuseiJyoritsuKyuusei As String
    ''' <summary>NOEC(魚類)</summary>
    Public Property noecGyorui As String
    ''' <summary>NOEC(甲殻類)</summary>
    Public Property noecKokakurui As String
    ''' <summary>NOEC(藻類)</summary>
    Public Property noecSorui As String
    ''' <summary>急速分解性</summary>
    Public Property kyusokuBunkaiUm As String
    ''' <summary>長期間有害性 毒性乗率</summary>
    Public Property dokuseiJyoritsuChoukikan As String
#End Region

End Class
