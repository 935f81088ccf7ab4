' Declares the controls and fixed codes for one screen class that derives from Controller.Task, as
' one part of a designer-managed partial class. The controls are labels, text boxes, combo boxes,
' buttons and layout containers, all held in Friend WithEvents fields. The fixed codes are private
' constants: string codes for the form, help file, tab page, entry buttons and cancel buttons,
' plus one integer code. No methods are declared here, so nothing in this part sets a call order.
Imports System.Data.SqlClient
Imports Common
Imports Common.CommonConst
Imports Common.CommonClass
Imports Common.Validation
Imports InfoInterface

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CCA003
    Inherits Controller.Task

    ''' <summary>
    ''' Friend makes each control reachable from anywhere in the assembly. WithEvents lets any
    ''' method with a Handles clause on the field be hooked up again whenever a new control object
    ''' is assigned to it.
    ''' </summary>
    Friend WithEvents txtKeikou As System.Windows.Forms.TextBox
    Friend WithEvents cmbKeikou As System.Windows.Forms.ComboBox
    Friend WithEvents lblKeikou As System.Windows.Forms.Label
    ''' <summary>
    ''' The table layout panel, panel and group box are container fields. Controls added to their
    ''' Controls collections take their position and visibility from the container.
    ''' </summary>
    Friend WithEvents tlpKankyouYougaisei As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblKankyouKoumoku As System.Windows.Forms.Label
    Friend WithEvents lblKankyouBunruiKekka As System.Windows.Forms.Label
    Friend WithEvents lblKankyouDokuseichi As System.Windows.Forms.Label
    Friend WithEvents lblKankyouKoukyo As System.Windows.Forms.Label
    Friend WithEvents pnlKankyouYougaisei As System.Windows.Forms.Panel
    Friend WithEvents gbxKankyouYougaisei As System.Windows.Forms.GroupBox
    Friend WithEvents cmbKyuusokubunkaisei As System.Windows.Forms.ComboBox
    Friend WithEvents txtDokuseiJyoritsuKyuusei As System.Windows.Forms.TextBox
    Friend WithEvents lblDokuseiJyoritsuKyuusei As System.Windows.Forms.Label
    Friend WithEvents lblKyuusokubunkaisei As System.Windows.Forms.Label
    Friend WithEvents txtDokuseiJyoritsuChoukikan As System.Windows.Forms.TextBox
    Friend WithEvents lblDokuseiJyoritsuChoukikan As System.Windows.Forms.Label
    Friend WithEvents lblNOECAlgae As System.Windows.Forms.Label
    Friend WithEvents lblNOECCrustacean As System.Windows.Forms.Label
    Friend WithEvents lblNOECFish As System.Windows.Forms.Label
    Friend WithEvents lblEC50Algae As System.Windows.Forms.Label
    Friend WithEvents lblEC50Crustacean As System.Windows.Forms.Label
    Friend WithEvents lblLC50Fish As System.Windows.Forms.Label
    ''' <summary>
    ''' The three buttons are WithEvents fields like the rest, so their Click events reach a handler
    ''' only through a Handles clause or AddHandler.
    ''' </summary>
    Friend WithEvents btnOzone As System.Windows.Forms.Button
    Friend WithEvents btnSuiseiKankyouChouzikan As System.Windows.Forms.Button
    Friend WithEvents btnSuiseiKankyouKyuusei As System.Windows.Forms.Button
    Friend WithEvents lblSuiseiKankyouChouzikanMgLSourui As System.Windows.Forms.Label
    Friend WithEvents lblSuiseiKankyouKyuuseiMgLSourui As System.Windows.Forms.Label
    Friend WithEvents lblSuiseiKankyouChouzikanMgLKoukakurui As System.Windows.Forms.Label
    Friend WithEvents lblSuiseiKankyouKyuuseiMgLKoukakurui As System.Windows.Forms.Label
    Friend WithEvents lblSuiseiKankyouChouzikanMgLGyorui As System.Windows.Forms.Label
    Friend WithEvents lblSuiseiKankyouKyuuseiMgLGyorui As System.Windows.Forms.Label
    Friend WithEvents txtSuiseiKankyouChouzikanSourui As System.Windows.Forms.TextBox
    Friend WithEvents txtSuiseiKankyouKyuuseiSourui As System.Windows.Forms.TextBox
    Friend WithEvents txtSuiseiKankyouChouzikanKoukakurui As System.Windows.Forms.TextBox
    Friend WithEvents txtSuiseiKankyouChouzikanGyorui As System.Windows.Forms.TextBox
    Friend WithEvents txtSuiseiKankyouKyuuseiKoukakurui As System.Windows.Forms.TextBox
    Friend WithEvents txtSuiseiKankyouKyuuseiGyorui As System.Windows.Forms.TextBox
    Friend WithEvents cmbOzone As System.Windows.Forms.ComboBox
    Friend WithEvents lblOzone As System.Windows.Forms.Label
    Friend WithEvents cmbSuiseiKankyouChouzikan As System.Windows.Forms.ComboBox
    Friend WithEvents lblSuiseiKankyouChouzikan As System.Windows.Forms.Label
    Friend WithEvents cmbSuiseiKankyouKyuusei As System.Windows.Forms.ComboBox
    Friend WithEvents lblSuiseiKankyouKyuusei As System.Windows.Forms.Label

#Region "定数宣言"
    ''' <summary>
    ''' フォームID
    ''' </summary>
    Private Const FORM As String = "0"

    ''' <summary>
    ''' ヘルプファイルID
    ''' </summary>
    Private Const HELP As String = "0"

    ''' <summary>
    ''' タブページ
    ''' </summary>
    Private Const TAB_PAGE As String = "0"

    ''' <summary>
    ''' コード種別"1"(システム値)
    ''' </summary>
    Private Const SYSTEM_DATA As Integer = 1
#End Region

#Region "メンバ変数"
    ''' <summary>
    ''' A reference field with no initializer starts as Nothing. Any use of it needs an assignment
    ''' first, or a member access on it throws a NullReferenceException.
    ''' </summary>
    Private _gmnList As List(Of GmnNameMst)

#End Region

#Region "Designer変数"
    ''' <summary>
    ''' 新規登録ボタン押下時
    ''' </summary>
    Private Const INS_MODE_BTN_ENTRY As String = "0"

    ''' <summary>
    ''' 更新ボタン押下時
    ''' </summary>
    Private Const UPD_MODE_BTN_ENTRY As String = "1"

    ''' <summary>
    ''' The cancel codes are the strings "0", "1" and "2", so comparisons must use string values.
    ''' The new-entry code is also "0", so a stored "0" does not by itself show which of the two
    ''' constants it came from.
    ''' </summary>
    Private Const DEF_BTN_CANCEL As String = "0"

    Private Const PRE_MODE_BTN_CANCEL As String = "1"

    ''' <summary>
    ''' This code differs from the other two cancel codes only by its string value, and that value
    ''' is what a comparison tests.
    ''' </summary>
    Private Const PRD_PRE_MODE_BTN_CANCEL As String = "2"
#End Region

End Class
