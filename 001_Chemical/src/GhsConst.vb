''' <summary>
''' Defines the fixed codes that the chemical screens compare against: GHS classification codes,
''' physical state codes, CodeKbnMst category and kind codes, grid tag names and flag values. Apart
''' from VALUE_DIGITS and the Decimal values at the end, every code is a String, so matching is
''' textual and "1" does not equal "01". The same digits recur across groups, so a code has meaning
''' only within the group it is checked against. Because each value is a Const, it is compiled into
''' the code that uses it, so changing one means rebuilding every assembly that references it.
''' </summary>
Module GhsConst
    ''' <summary>
    ''' These three codes, "1" to "3", form one group, and TH_KBN_TANKAI, BST_CATEGORY_TRUE and
    ''' others reuse the same values, so compare them only within their own field.
    ''' </summary>
    Public Const GAS_JYOSU_THISO As String = "1"
    Public Const GAS_JYOSU_SANSO As String = "2"
    Public Const GAS_JYOSU_NOUDO As String = "3"

    ''' <summary>
    ''' 数値表示での小数点以下の桁数
    ''' </summary>
    ''' <remarks></remarks>
    Public Const VALUE_DIGITS As Integer = 2

    ''' <summary>
    ''' 濃度区分コード
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TH_KBN_TANKAI As String = "1"
    Public Const TH_KBN_HANPUKU As String = "2"

    Public Const BST_CATEGORY_TRUE As String = "1"
    Public Const BST_CATEGORY_OTR_TRUE As String = "2"

    ''' <summary>
    ''' 物理化学的危険性_危険)_分類コード
    ''' </summary>
    ''' <remarks></remarks>
    Public Const GHS_BNRI_BAKUHATU As String = "101"
    ''' <summary>
    ''' Physical hazard codes run from "101" to "117", health codes from "201" to "216" and
    ''' environmental codes from "301" to "303", so the leading digit names the group; for example,
    ''' "207" starts with 2 and is a health code.
    ''' </summary>
    Public Const GHS_BNRI_INKASEI_GAS As String = "102"
    Public Const GHS_BNRI_INKASEI_EZ As String = "103"
    Public Const GHS_BNRI_SANKASEI_GAS As String = "104"
    Public Const GHS_BNRI_KOATU_GAS As String = "105"
    Public Const GHS_BNRI_INKASEI_EKITAI As String = "106"
    Public Const GHS_BNRI_KANESEI_KOTAI As String = "107"
    Public Const GHS_BNRI_HANNOSEI_KAGAKU_HIN As String = "108"
    Public Const GHS_BNRI_HAKASEI_EKITAI As String = "109"
    Public Const GHS_BNRI_HAKASEI_KOTAI As String = "110"
    Public Const GHS_BNRI_HATUNETUSEI_KAGAKU_HIN As String = "111"
    Public Const GHS_BNRI_KANESEI_KAGAKU_HIN As String = "112"
    Public Const GHS_BNRI_SANKASEI_EKITAI As String = "113"
    Public Const GHS_BNRI_SANKASEI_KOTAI As String = "114"
    Public Const GHS_BNRI_YUKI_KASANKA_BUTU As String = "115"
    Public Const GHS_BNRI_FUSHOKUSEI_BUSITU As String = "116"
    Public Const GHS_BNRI_DONSEIKA_BAKUHATU_BUTU As String = "117"

    ''' <summary>
    ''' 保健物質の区分コード
    ''' </summary>
    ''' <remarks></remarks>
    Public Const GHS_BNRI_KEIKO As String = "201"
    Public Const GHS_BNRI_KEIHI As String = "202"
    Public Const GHS_BNRI_KYUNYU_GAS As String = "203"
    Public Const GHS_BNRI_KYUNYU_JYOKI As String = "204"
    Public Const GHS_BNRI_KYUNYU_FUNJIN_MIST As String = "205"
    Public Const GHS_BNRI_HIFU_FUSHOKU As String = "206"
    Public Const GHS_BNRI_ME_SIGEKI As String = "207"
    Public Const GHS_BNRI_KOKYU_KANSAKU As String = "208"
    Public Const GHS_BNRI_HIFU_KANSAKU As String = "209"
    Public Const GHS_BNRI_HENI_GENSEI As String = "210"
    Public Const GHS_BNRI_HATUGAN As String = "211"
    Public Const GHS_BNRI_SEISHOKU_DOKUSEI As String = "212"
    Public Const GHS_BNRI_SEISHOKU_DOKUSEI_JYUNYU As String = "213"
    Public Const GHS_BNRI_TANKAI_BAKURO As String = "214"
    Public Const GHS_BNRI_HANPUKU_BAKURO As String = "215"
    Public Const GHS_BNRI_KOKYUKI_YUUGAI As String = "216"

    ''' <summary>
    ''' 環境への危険性_危険)_分類コード
    ''' </summary>
    ''' <remarks></remarks>
    Public Const GHS_BNRI_SUISEI_KYUSEI As String = "301"
    Public Const GHS_BNRI_SUISEI_MANSEI As String = "302"
    Public Const GHS_BNRI_OZONSOU_YUGAI As String = "303"

    ''' <summary>
    ''' 物理的状態コード (SNKA_TYBT_MST：表示順 に準じる)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BTRI_JTAI_NOT As String = "0"
    ''' <summary>
    ''' The physical state codes start at "0" for BTRI_JTAI_NOT, so "0" is a real state value rather
    ''' than a missing one.
    ''' </summary>
    Public Const BTRI_JTAI_KITAI As String = "1"
    Public Const BTRI_JTAI_EKITAI As String = "2"
    Public Const BTRI_JTAI_KOTAI As String = "3"
    Public Const BTRI_JTAI_AIRZORU As String = "4"

    ''' <summary>
    ''' 危険有害性クラス区分分類コード
    ''' </summary>
    Public Const HAZARD_KBN_BKHATU As String = "1"

    ''' <summary>
    ''' カテゴリー画面で選択した内容
    ''' </summary>
    ''' <remarks>CodeKbnMstのKBN_CDとKBN_NAME_SYRUI=20と紐づける</remarks>
    Public Const CODE_KBN_CATEGORY_TKYU1_1 As String = "2"
    ''' <summary>
    ''' The category codes run from "2" to "35" without gaps, and CODE_KBN_CATEGORY_NOTHING stands
    ''' apart at "99"; the name kind 20 in the remark is the value held by
    ''' CODE_NAME_SYRUI_SNKA_EXIST below.
    ''' </summary>
    Public Const CODE_KBN_CATEGORY_TKYU1_2 As String = "3"
    Public Const CODE_KBN_CATEGORY_TKYU1_3 As String = "4"
    Public Const CODE_KBN_CATEGORY_TKYU1_4 As String = "5"
    Public Const CODE_KBN_CATEGORY_TKYU1_5 As String = "6"
    Public Const CODE_KBN_CATEGORY_TKYU1_6 As String = "7"

    ''' <summary>
    ''' Numbering carries on from the TKYU1 block, so 1, 1A, 1B and 1C are separate codes "8" to
    ''' "11", and a test for "8" does not match 1A to 1C.
    ''' </summary>
    Public Const CODE_KBN_CATEGORY_1 As String = "8"
    Public Const CODE_KBN_CATEGORY_1A As String = "9"
    Public Const CODE_KBN_CATEGORY_1B As String = "10"
    Public Const CODE_KBN_CATEGORY_1C As String = "11"
    Public Const CODE_KBN_CATEGORY_2 As String = "12"
    Public Const CODE_KBN_CATEGORY_2A As String = "13"
    Public Const CODE_KBN_CATEGORY_2B As String = "14"
    Public Const CODE_KBN_CATEGORY_3 As String = "15"

    Public Const CODE_KBN_CATEGORY_4 As String = "16"
    Public Const CODE_KBN_CATEGORY_5 As String = "17"
    Public Const CODE_KBN_CATEGORY_A As String = "18"
    Public Const CODE_KBN_CATEGORY_B As String = "19"

    ''' <summary>
    ''' Category code "20" here has the same text as CODE_NAME_SYRUI_SNKA_EXIST, but one is a KBN_CD
    ''' and the other is a name kind, so the two must not be interchanged.
    ''' </summary>
    Public Const CODE_KBN_CATEGORY_ASYKU_GAS As String = "20"
    Public Const CODE_KBN_CATEGORY_EKKA_GAS As String = "21"
    Public Const CODE_KBN_CATEGORY_SNRKA_GAS As String = "22"
    Public Const CODE_KBN_CATEGORY_YKAI_GAS As String = "23"

    Public Const CODE_KBN_CATEGORY_TYPE_A As String = "24"
    Public Const CODE_KBN_CATEGORY_TYPE_B As String = "25"
    Public Const CODE_KBN_CATEGORY_TYPE_C As String = "26"
    Public Const CODE_KBN_CATEGORY_TYPE_D As String = "27"
    Public Const CODE_KBN_CATEGORY_TYPE_E As String = "28"
    Public Const CODE_KBN_CATEGORY_TYPE_F As String = "29"
    Public Const CODE_KBN_CATEGORY_TYPE_G As String = "30"
    Public Const CODE_KBN_CATEGORY_JYUNYU As String = "31"
    Public Const CODE_KBN_CATEGORY_OUT_OF_CATEGORY As String = "32"

    Public Const CODE_KBN_CATEGORY_NOT_APPLICABLE As String = "33"
    Public Const CODE_KBN_CATEGORY_NO_DATA_AVAILABLE As String = "34"

    Public Const CODE_KBN_CATEGORY_EXIST As String = "35"

    ''' <summary>
    ''' "99" lies outside the "2" to "35" run, so a range test over the category codes leaves it
    ''' out.
    ''' </summary>
    Public Const CODE_KBN_CATEGORY_NOTHING As String = "99"

#Region "グリッド表示用 タグ名"
    ''' <summary>
    ''' Each tag value is the constant's name without its TAG_ prefix; for example, TAG_KBN_CD holds
    ''' "KBN_CD".
    ''' </summary>
    Public Const TAG_BNRI_COUNTRY_CD As String = "BNRI_COUNTRY_CD"

    Public Const TAG_PHYSICAL_HAZARDS_SETTING As String = "PHYSICAL_HAZARDS_SETTING"
    Public Const TAG_HEALTH_HAZARDS_SETTING As String = "HEALTH_HAZARDS_SETTING"
    Public Const TAG_ENVIRONMENTAL_HAZARDS_SETTING As String = "ENVIRONMENTAL_HAZARDS_SETTING"

    Public Const TAG_HAZARD_CLASS As String = "HAZARD_CLASS"
    Public Const TAG_CLASS_CD As String = "CLASS_CD"
    Public Const TAG_HAZARD_KBN As String = "HAZARD_KBN"
    Public Const TAG_KBN_CD As String = "KBN_CD"
    Public Const TAG_BUILDING_BLOCK As String = "BUILDING_BLOCK"
    Public Const TAG_REP_KBN_CD As String = "REP_KBN_CD"
    Public Const TAG_TWO_STEP_LIMIT_RANGE As String = "TWO_STEP_LIMIT_RANGE"

    Public Const TAG_USED_LIMIT_VALUE As String = "USED_LIMIT_VALUE"
    Public Const TAG_KRYO_VALUE As String = "KRYO_VALUE"

    Public Const TAG_LIMIT_VALUE1 As String = "LIMIT_VALUE1"
    Public Const TAG_LIMIT_VALUE2 As String = "LIMIT_VALUE2"
    Public Const TAG_LIMIT_VALUE3 As String = "LIMIT_VALUE3"
#End Region

    ''' <summary>
    ''' ビルディングブロック表示フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BUILDING_BLOCK_TRUE As String = "1"
    ''' <summary>
    ''' The flag is the text "1" or "0" and not a Boolean, so any other text, such as "True",
    ''' matches neither constant.
    ''' </summary>
    Public Const BUILDING_BLOCK_FALSE As String = "0"

    ''' <summary>
    ''' Two-step limit rangeフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TWO_STEP_LIMIT_RANGE_TRUE As String = "1"
    Public Const TWO_STEP_LIMIT_RANGE_FALSE As String = "0"

    ''' <summary>
    ''' 急速又は分解のおそれ有無の分類
    ''' </summary>
    ''' <remarks></remarks>
    Public Const KYUSOKU_BUNKAI_UM_UNKNOWN As String = "1"
    ''' <summary>
    ''' Here "1" means unknown, "2" true and "3" false, which differs from the BUILDING_BLOCK and
    ''' TWO_STEP flags, where "1" means true.
    ''' </summary>
    Public Const KYUSOKU_BUNKAI_UM_TRUE As String = "2"
    Public Const KYUSOKU_BUNKAI_UM_FALSE As String = "3"

    Public Const TAG_SUMMARY As String = "SUMMARY"
    Public Const TAG_ZOUKI As String = "ZOUKI"

#Region "区分マスタ"

    ''' <summary>
    ''' サマリー関係
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TAG_SUMMARY_LEVEL1 As String = "SUMMARY_LEVEL1"
    Public Const TAG_SUMMARY_LEVEL2 As String = "SUMMARY_LEVEL2"
    Public Const TAG_SUMMARY_LEVEL3 As String = "SUMMARY_LEVEL3"
    Public Const TAG_SUMMARY_LEVEL4 As String = "SUMMARY_LEVEL4"

    '''<summary>
    '''区分名称種類_CodeKbnMst ： 項目1 ～ 20
    '''
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CODE_NAME_SYRUI_BTRI_JYTAI As String = "1"     '物質の状態
    ''' <summary>
    ''' The name kinds "1", "4" and "20" are not consecutive, and "4" has the same text as
    ''' CODE_SYURUI_GHS_KBN, so the column being queried decides which one applies.
    ''' </summary>
    Public Const CODE_NAME_SYRUI_HAZARD_KBN As String = "4"     '危険有害性クラス区分分類
    Public Const CODE_NAME_SYRUI_SNKA_EXIST As String = "20"    '酸化性ガスの項目で使用

    '''<summary>
    '''区分種類_CodeKbnMst 
    '''
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CODE_SYURUI_GHS_CLASS As String = "3"
    Public Const CODE_SYURUI_GHS_KBN As String = "4"
    Public Const CODE_SYURUI_ORGAN As String = "7"
    Public Const CODE_SYURUI_ROUTE As String = "8"
    Public Const CODE_SYURUI_HAZARAD As String = "9"
    Public Const CODE_SYURUI_KYUSOKU_BUNKAI_UM As String = "22"
    Public Const CODE_SYURUI_BST_CATEGORY As String = "23"
    Public Const CODE_SYURUI_SYSTEM As String = "99"
    '''<summary>
    '''区分名称_CodeKbnMst_名称種類 =21 
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CODE_NAME_CODE_SNKA_TRUE As String = "1"
    Public Const CODE_NAME_CODE_SNKA_FALSE As String = "2"

    ''' <summary>
    ''' Both constants hold "1", as does KYUSOKU_BUNKAI_UM_UNKNOWN above, so the kind used in the
    ''' lookup decides the meaning.
    ''' </summary>
    Public Const CODE_NAME_KYUSOKU_BUNKAI_UM_UNKNOWN As String = "1"
    Public Const CODE_NAME_SYURUI_SYSTEM_NO_DATA As String = "1"
    ''' <summary>
    ''' These are the single Roman numeral characters Ⅰ, Ⅱ and Ⅲ, not ASCII letters, so text typed
    ''' as "II" does not equal YOUKI_TOKYU_II.
    ''' </summary>
    Public Const YOUKI_TOKYU_I As String = "Ⅰ"
    Public Const YOUKI_TOKYU_II As String = "Ⅱ"
    Public Const YOUKI_TOKYU_III As String = "Ⅲ"

#End Region

    ''' <summary>
    ''' These values are Decimal rather than Double, so a comparison such as value = 23.5D is exact
    ''' and has no binary rounding.
    ''' </summary>
    Public Const CONST_VALUE_NOTHING As Decimal = 0D
    Public Const SINEN_HANTEI_KBN_NUM As Decimal = 23.5D
    Public Const DEFAULT_SANSO_KEISU As Decimal = 40D

End Module
