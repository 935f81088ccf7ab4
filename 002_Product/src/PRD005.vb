' Holds the designer-side control declarations for the PRD005 screen, which is a Controller.Task.
' Labels, TableLayoutPanels, group boxes, panels, combo boxes, buttons and DataGridView columns
' are declared as Friend WithEvents fields. The designer's initialization code creates and
' arranges them, and event handlers elsewhere in the partial class can bind to them with Handles
' clauses. A few private constants and a _gmnList of GmnNameMst entries for screen transitions are
' kept beside the controls.
Imports Controller
Imports Common
Imports InfoInterface
Imports Common.Message
Imports Common.ControlCommon
Imports Common.CollectionCommon
Imports Common.MasterComboCommon
Imports Common.FileCommon
Imports Common.GhsCommon
Imports r = Common.Resources
Imports Common.AttachmentUtility


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PRD005
    Inherits Controller.Task

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control here is a WithEvents field, so assigning a new instance detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one. Replacing a control at run
    ''' time therefore keeps its handlers without any AddHandler calls.
    ''' </summary>
    Friend WithEvents lblJikoHatunetuseiKagakuhin As System.Windows.Forms.Label
    Friend WithEvents lblSizenHakkaseiKotai As System.Windows.Forms.Label
    Friend WithEvents lblSizenHakkaseiEkitai As System.Windows.Forms.Label
    Friend WithEvents lblJikoHannouseiKagakuhin As System.Windows.Forms.Label
    Friend WithEvents lblKanenseiKotai As System.Windows.Forms.Label
    Friend WithEvents lblInkaseiEkitai As System.Windows.Forms.Label
    Friend WithEvents lblKouatsuGas As System.Windows.Forms.Label
    Friend WithEvents lblSinenseiOrSankaseiGas As System.Windows.Forms.Label
    Friend WithEvents lblAerosol As System.Windows.Forms.Label
    Friend WithEvents lblKanenseiOrInkaseiGas As System.Windows.Forms.Label
    Friend WithEvents lblBakuhatubutu As System.Windows.Forms.Label
    ''' <summary>
    ''' The three header labels that follow (Koumoku, BunruiKekka, Konkyo) repeat in the Kankyou and
    ''' Kenkou tables. Changes to one table's column layout usually need the same change in the
    ''' other two to keep them aligned.
    ''' </summary>
    Friend WithEvents tlpPhysicalScience As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblButuriKoumoku As System.Windows.Forms.Label
    Friend WithEvents lblButuriBunruiKekka As System.Windows.Forms.Label
    Friend WithEvents lblButuriKonkyo As System.Windows.Forms.Label
    ''' <summary>
    ''' This table, its panel and its group box hold one section. A control is only shown if it is
    ''' added to the Controls collection of one of these containers, so moving a row between
    ''' sections means re-parenting it, not just renaming it.
    ''' </summary>
    Friend WithEvents tlpKankyouYougaisei As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblKankyouKonkyo As System.Windows.Forms.Label
    Friend WithEvents lblKankyouBunruiKekka As System.Windows.Forms.Label
    Friend WithEvents lblKankyouKoumoku As System.Windows.Forms.Label
    Friend WithEvents pnlKankyouYougaisei As System.Windows.Forms.Panel
    Friend WithEvents gbxKankyouYougaisei As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The button, combo box and label fields in this section share suffixes, such as Ozone with
    ''' btnOzone, cmbOzone and lblOzone. Code that pairs a combo's selection with its button's
    ''' action must keep matching suffixes when controls are added or renamed.
    ''' </summary>
    Friend WithEvents btnOzone As System.Windows.Forms.Button
    Friend WithEvents btnSuiseiKankyouChouzikan As System.Windows.Forms.Button
    Friend WithEvents btnSuiseiKankyouKyuusei As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox only raises SelectedIndexChanged after its items are loaded. Handlers that read
    ''' SelectedValue will see Nothing until a data source or item list has been assigned.
    ''' </summary>
    Friend WithEvents cmbOzone As System.Windows.Forms.ComboBox
    Friend WithEvents lblOzone As System.Windows.Forms.Label
    Friend WithEvents cmbSuiseiKankyouChouzikan As System.Windows.Forms.ComboBox
    Friend WithEvents lblSuiseiKankyouChouzikan As System.Windows.Forms.Label
    Friend WithEvents cmbSuiseiKankyouKyuusei As System.Windows.Forms.ComboBox
    Friend WithEvents lblSuiseiKankyouKyuusei As System.Windows.Forms.Label
    ''' <summary>
    ''' The last table repeats the three-column header layout used by tlpPhysicalScience and
    ''' tlpKankyouYougaisei.
    ''' </summary>
    Friend WithEvents tlpKenkouYuugaisei As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblKenkouKoumoku As System.Windows.Forms.Label
    Friend WithEvents lblKenkouBunruiKekka As System.Windows.Forms.Label
    Friend WithEvents lblKenkouKonkyo As System.Windows.Forms.Label
    Friend WithEvents pnlKenkouYuugaisei As System.Windows.Forms.Panel
    Friend WithEvents gbxKenkouYuugaisei As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' From here, most combo boxes have a button and a label with the same suffix.
    ''' btnHanpukuBakuroKonkyo and btnTankaiBakuroKonkyo have no combo box of their own, so their
    ''' handlers cannot rely on a same-suffix combo existing.
    ''' </summary>
    Friend WithEvents cmbKyuuinseiKokyuukiYuugaisei As System.Windows.Forms.ComboBox
    Friend WithEvents btnKyuuinseiKokyuukiYuugaisei As System.Windows.Forms.Button
    Friend WithEvents lblHifuKansasei As System.Windows.Forms.Label
    Friend WithEvents cmbHanpukuBakuro As System.Windows.Forms.ComboBox
    Friend WithEvents lblKyuuinseiKokyuukiYuugaisei As System.Windows.Forms.Label
    Friend WithEvents btnHanpukuBakuro As System.Windows.Forms.Button
    Friend WithEvents btnHanpukuBakuroKonkyo As System.Windows.Forms.Button
    Friend WithEvents btnTankaiBakuroKonkyo As System.Windows.Forms.Button
    Friend WithEvents btnSeisyokuDokuseiJyunyuueikyou As System.Windows.Forms.Button
    Friend WithEvents btnSeisyokuDokusei As System.Windows.Forms.Button
    Friend WithEvents btnHatugansei As System.Windows.Forms.Button
    Friend WithEvents btnSeisyokuSaibouHeniGendsei As System.Windows.Forms.Button
    Friend WithEvents btnHifuKansasei As System.Windows.Forms.Button
    Friend WithEvents btnKokyuukiKansasei As System.Windows.Forms.Button
    Friend WithEvents btnMeSonsyousei As System.Windows.Forms.Button
    Friend WithEvents btnHifuFusyokuSigekisei As System.Windows.Forms.Button
    Friend WithEvents btnFunzinMist As System.Windows.Forms.Button
    Friend WithEvents btnJyouki As System.Windows.Forms.Button
    Friend WithEvents btnGas As System.Windows.Forms.Button
    Friend WithEvents btnKeihi As System.Windows.Forms.Button
    Friend WithEvents btnKeikou As System.Windows.Forms.Button
    Friend WithEvents btnTankaiBakuro As System.Windows.Forms.Button
    Friend WithEvents cmbTankaiBakuro As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSeisyokuDokuseiJyunyuueikyou As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSeisyokuDokusei As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeisyokuDokuseiJyunyuueikyou As System.Windows.Forms.Label
    Friend WithEvents cmbHatugansei As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeisyokuDokusei As System.Windows.Forms.Label
    Friend WithEvents cmbSeisyokuSaibouHeniGendsei As System.Windows.Forms.ComboBox
    Friend WithEvents lblHatugansei As System.Windows.Forms.Label
    Friend WithEvents cmbHifuKansasei As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeisyokuSaibouHeniGendsei As System.Windows.Forms.Label
    Friend WithEvents cmbKokyuukiKansasei As System.Windows.Forms.ComboBox
    Friend WithEvents lblKokyuukiKansasei As System.Windows.Forms.Label
    Friend WithEvents cmbMeSonsyousei As System.Windows.Forms.ComboBox
    Friend WithEvents lblMeSonsyousei As System.Windows.Forms.Label
    ''' <summary>
    ''' This combo box is named without the cmb prefix its neighbours use. Any lookup by name that
    ''' builds "cmb" plus a suffix will not find it, so refer to it by this exact name.
    ''' </summary>
    Friend WithEvents HifuFusyokuSigekisei As System.Windows.Forms.ComboBox
    Friend WithEvents lblHifuFusyokuSigekisei As System.Windows.Forms.Label
    Friend WithEvents cmbFunzinMist As System.Windows.Forms.ComboBox
    Friend WithEvents lblFunzinMist As System.Windows.Forms.Label
    Friend WithEvents cmbJyouki As System.Windows.Forms.ComboBox
    Friend WithEvents lblJyouki As System.Windows.Forms.Label
    Friend WithEvents cmbGas As System.Windows.Forms.ComboBox
    Friend WithEvents lblGas As System.Windows.Forms.Label
    Friend WithEvents cmbKeihi As System.Windows.Forms.ComboBox
    Friend WithEvents lblKeihi As System.Windows.Forms.Label
    Friend WithEvents cmbKeikou As System.Windows.Forms.ComboBox
    Friend WithEvents lblKeikou As System.Windows.Forms.Label
    ''' <summary>
    ''' The columns from here to chemicalData define a DataGridView layout. Their order in the
    ''' grid's Columns collection fixes the column indexes that cell-access code relies on.
    ''' </summary>
    Friend WithEvents casNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chemicalNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents syutten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ganyuuritu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kanzanritu As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A DataGridViewButtonColumn raises no Click event of its own. Clicks reach code through the
    ''' grid's CellContentClick or CellClick, and the handler must check that the column index is
    ''' this column's before acting.
    ''' </summary>
    Friend WithEvents chemicalData As System.Windows.Forms.DataGridViewButtonColumn

#Region "定数"
    ''' <summary>画面</summary>
    Private Const FORM As String = "0"

    ''' <summary>ヘルプ</summary>
    Private Const HELP As String = "0"

    ''' <summary>一覧ヘッダー</summary>
    Private Const LIST_HEADER As String = "0"
    ''' <summary>一覧データ</summary>
    Private Const LIST_DATA As String = "1"

    ''' <summary>Tabページ</summary>
    Private Const TAB_PAGE As String = "0"

    ''' <summary>標的臓器を持たない区分 (not entered, not classified, not applicable, no data)</summary>
    Private Shared ReadOnly NO_ORGAN_KBN As String() = {"99", "32", "33", "34"}

#End Region

#Region "変数"
    '画面遷移用リスト
    Private _gmnList As List(Of GmnNameMst)

    ''原子量・換算率用：文書所在国銘柄を格納する

    'リスト.ダブルクリックの表示フラグ

#End Region

End Class
