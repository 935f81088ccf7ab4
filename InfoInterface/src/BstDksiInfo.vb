''' <summary>
''' 物質毒性情報（BST_DKSI_MST の1行）
''' Toxicity data of a substance for one source.
''' </summary>
Public Class BstDksiInfo

#Region "プロパティ"
    ''' <summary>物質番号</summary>
    Public Property bstNo As String
    ''' <summary>出典コード</summary>
    Public Property syutenCd As String
    ''' <summary>急性毒性 経口(mg/kg)</summary>
    Public Property kyuseiDokuseKeiko As String
    ''' <summary>急性毒性 経皮(mg/kg)</summary>
    Public Property kyuseiDokuseKeihi As String
    ''' <summary>急性毒性 ガス</summary>
    Public Property kyuseiDokuseGas As String
    ''' <summary>急性毒性 蒸気(ppm)</summary>
    Public Property kyuseiDokuseJyouki1 As String
    ''' <summary>急性毒性 蒸気(mg/l)</summary>
    Public Property kyuseiDokuseJyouki2 As String
    ''' <summary>急性毒性 粉塵・ミスト(mg/l)</summary>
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
    ''' <summary>急速分解性（KYUSOKU_BUNKAI_UM）</summary>
    Public Property kyusokuBunkai As String
    ''' <summary>長期間有害性 毒性乗率</summary>
    Public Property dokuseiJyoritsuChoukikan As String
#End Region

End Class
