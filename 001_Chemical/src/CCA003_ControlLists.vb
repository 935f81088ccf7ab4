' Supplies the form's combo boxes and text boxes as two fixed-order sequences, so other members of
' this partial class can loop over them. Both are iterator functions, so each control field is
' read only when a caller enumerates, and every new enumeration restarts from the first control.
Option Strict Off

Partial Public Class CCA003
    Inherits Controller.Task

    ''' <summary>
    ''' GHS分類のコンボボックスを順に返します
    ''' </summary>
    Private Iterator Function GetComboList() As IEnumerable(Of ComboBox)

        ' Yields 36 combo boxes in this fixed order; adding or reordering a Yield shifts the
        ' positions any caller sees.
        Yield cmbBakuhatubutu
        Yield cmbKanenseiOrInkaseiGas
        Yield cmbAerosol
        Yield cmbSinenseiOrSankaseiGas
        Yield cmbKouatsuGas
        Yield cmbInkaseiEkitai
        Yield cmbKanenseiKotai
        Yield cmbJikoHannouseiKagakuhin
        Yield cmbSizenHakkaseiEkitai
        Yield cmbSizenHakkaseiKotai
        Yield cmbJikoHatunetuseiKagakuhin
        Yield cmbMizuHannouKanenseiKagakuhin
        Yield cmbSankaseiEkitai
        Yield cmbSankaseiKotai
        Yield cmbYuukikaSankabutu
        Yield cmbKinzokuFusyokuseiBussitu
        Yield cmbDonseikaBakuhatubutu
        Yield cmbKeikou
        Yield cmbKeihi
        Yield cmbGas
        Yield cmbJyouki
        Yield cmbFunzinMist
        Yield cmbHifuFusyokuSigekisei
        Yield cmbMeSonsyousei
        Yield cmbKokyuukiKansasei
        Yield cmbHifuKansasei
        Yield cmbSeisyokuSaibouHeniGendsei
        Yield cmbHatugansei
        Yield cmbSeisyokuDokusei
        Yield cmbSeisyokuDokuseiJyunyuueikyou
        Yield cmbTankaiBakuro
        Yield cmbHanpukuBakuro
        Yield cmbKyuuinseiKokyuukiYuugaisei
        Yield cmbSuiseiKankyouKyuusei
        Yield cmbSuiseiKankyouChouzikan
        Yield cmbOzone

    End Function

    ''' <summary>
    ''' 物性値入力のテキストボックスを順に返します
    ''' </summary>
    Private Iterator Function GetTextList() As IEnumerable(Of TextBox)

        ' Yields 14 text boxes. Some share a suffix with a combo box above, such as txtKeikou and
        ' cmbKeikou, but the two sequences differ in length and order, so their positions do not
        ' line up.
        Yield txtKeikou
        Yield txtKeihi
        Yield txtGas
        Yield txtJyouki
        Yield txtJyoukiPpm
        Yield txtFunzinMist
        Yield txtSuiseiKankyouKyuuseiGyorui
        Yield txtSuiseiKankyouKyuuseiKoukakurui
        Yield txtSuiseiKankyouKyuuseiSourui
        Yield txtDokuseiJyoritsuKyuusei
        Yield txtSuiseiKankyouChouzikanGyorui
        Yield txtSuiseiKankyouChouzikanKoukakurui
        Yield txtSuiseiKankyouChouzikanSourui
        Yield txtDokuseiJyoritsuChoukikan

    End Function

End Class
