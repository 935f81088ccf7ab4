Option Compare Text
Option Strict Off
Option Explicit On

Imports Controller
Imports GHS
Imports InfoInterface

Partial Public Class PRD005
    Inherits Controller.Task

#Region "メソッド"

#Region "コントロール取得メソッド"

    ''' <summary>
    ''' ボタンコントロールリスト取得
    ''' </summary>
    ''' <returns>ボタンコントロールリスト</returns>
    ''' <remarks>ボタンコントロールリストを返す</remarks>
    Private Iterator Function GetButtonControls() As IEnumerable(Of Button)
        '爆発物
        Yield Me.btnBakuhatubutu

        '可燃性又は引火性ガス
        Yield Me.btnKanenseiOrInkaseiGas

        'エアゾール
        Yield Me.btnAerosol

        '支燃性又は酸化性ガス
        Yield Me.btnSinenseiOrSankaseiGas

        '高圧ガス
        Yield Me.btnKouatsuGas

        '引火性液体
        Yield Me.btnInkaseiEkitai

        '可燃性固体
        Yield Me.btnKanenseiKotai

        '自己反応性化学品
        Yield Me.btnJikoHannouseiKagakuhin

        '自然発火性液体
        Yield Me.btnSizenHakkaseiEkitai

        '自然発火性固体
        Yield Me.btnSizenHakkaseiKotai

        '自己発熱性化学品
        Yield Me.btnJikoHatunetuseiKagakuhin

        '水反応可燃性化学品
        Yield Me.btnMizuHannouKanenseiKagakuhin

        '酸化性液体
        Yield Me.btnSankaseiEkitai

        '酸化性固体
        Yield Me.btnSankaseiKotai

        '有機過酸化物
        Yield Me.btnYuukikaSankabutu

        '金属腐食性物質
        Yield Me.btnKinzokuFusyokuseiBussitu

        '鈍性化爆発物
        Yield Me.btnDonseikaBakuhatubutu

        '経口毒性
        Yield Me.btnKeikou

        '経皮毒性
        Yield Me.btnKeihi

        '吸入毒性
        Yield Me.btnGas

        '蒸気
        Yield Me.btnJyouki

        '粉塵
        Yield Me.btnFunzinMist

        '皮膚腐食性・刺激性
        Yield Me.btnHifuFusyokuSigekisei

        '眼への重篤な損傷性
        Yield Me.btnMeSonsyousei

        '呼吸器感作性
        Yield Me.btnKokyuukiKansasei

        '皮膚感作性
        Yield Me.btnHifuKansasei

        '生殖細胞変異原性
        Yield Me.btnSeisyokuSaibouHeniGendsei

        '発がん性
        Yield Me.btnHatugansei

        '生殖毒性
        Yield Me.btnSeisyokuDokusei

        '生殖毒性（授乳影響）
        Yield Me.btnSeisyokuDokuseiJyunyuueikyou

        '単回ばく露
        Yield Me.btnTankaiBakuroKonkyo

        '反復ばく露
        Yield Me.btnHanpukuBakuroKonkyo

        '吸引性呼吸器有害性
        Yield Me.btnKyuuinseiKokyuukiYuugaisei

        '水生環境急性有害性
        Yield Me.btnSuiseiKankyouKyuusei

        '水生環境慢性有害性
        Yield Me.btnSuiseiKankyouChouzikan

        'オゾン層への有害性
        Yield Me.btnOzone

    End Function

    ''' <summary>
    ''' コンボコントロールリスト取得
    ''' </summary>
    ''' <returns>コンボコントロールリスト</returns>
    ''' <remarks>コンボコントロールリストを返す</remarks>
    Private Iterator Function GetComboControls() As IEnumerable(Of ComboBox)
        '爆発物
        Yield Me.cmbBakuhatubutu

        '可燃性又は引火性ガス
        Yield Me.cmbKanenseiOrInkaseiGas

        'エアゾール
        Yield Me.cmbAerosol

        '支燃性又は酸化性ガス
        Yield Me.cmbSinenseiOrSankaseiGas

        '高圧ガス
        Yield Me.cmbKouatsuGas

        '引火性液体
        Yield Me.cmbInkaseiEkitai

        '可燃性固体
        Yield Me.cmbKanenseiKotai

        '自己反応性化学品
        Yield Me.cmbJikoHannouseiKagakuhin

        '自然発火性液体
        Yield Me.cmbSizenHakkaseiEkitai

        '自然発火性固体
        Yield Me.cmbSizenHakkaseiKotai

        '自己発熱性化学品
        Yield Me.cmbJikoHatunetuseiKagakuhin

        '水反応可燃性化学品
        Yield Me.cmbMizuHannouKanenseiKagakuhin

        '酸化性液体
        Yield Me.cmbSankaseiEkitai

        '酸化性固体
        Yield Me.cmbSankaseiKotai

        '有機過酸化物
        Yield Me.cmbYuukikaSankabutu

        '金属腐食性物質
        Yield Me.cmbKinzokuFusyokuseiBussitu

        '鈍性化爆発物
        Yield Me.cmbDonseikaBakuhatubutu

        '経口毒性
        Yield Me.cmbKeikou

        '経皮毒性
        Yield Me.cmbKeihi

        '吸入毒性
        Yield Me.cmbGas

        '蒸気
        Yield Me.cmbJyouki

        '粉塵
        Yield Me.cmbFunzinMist

        '皮膚腐食性・刺激性
        Yield Me.HifuFusyokuSigekisei

        '眼への重篤な損傷性
        Yield Me.cmbMeSonsyousei

        '呼吸器感作性
        Yield Me.cmbKokyuukiKansasei

        '皮膚感作性
        Yield Me.cmbHifuKansasei

        '生殖細胞変異原性
        Yield Me.cmbSeisyokuSaibouHeniGendsei

        '発がん性
        Yield Me.cmbHatugansei

        '生殖毒性
        Yield Me.cmbSeisyokuDokusei

        '生殖毒性（授乳影響）
        Yield Me.cmbSeisyokuDokuseiJyunyuueikyou

        '単回ばく露
        Yield Me.cmbTankaiBakuro

        '反復ばく露
        Yield Me.cmbHanpukuBakuro

        '吸引性呼吸器有害性
        Yield Me.cmbKyuuinseiKokyuukiYuugaisei

        '水生環境急性有害性
        Yield Me.cmbSuiseiKankyouKyuusei

        '水生環境慢性有害性
        Yield Me.cmbSuiseiKankyouChouzikan

        'オゾン層への有害性
        Yield Me.cmbOzone

    End Function

#End Region

#End Region

End Class
