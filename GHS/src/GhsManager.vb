Imports System.Globalization
Imports System.Xml.Linq
Imports InfoInterface
Imports Common

''' <summary>
''' GHS分類管理 (Classifies a product, a mixture, from its components)
''' </summary>
''' <remarks>
''' For each country and GHS class the mixture's category is derived from the components'
''' stored classifications and data by the GHS mixture rules. Building blocks and concentration
''' limits per country come from the block configuration XML; target organs are grouped through
''' the organ summary XML. The results go into ProductGmnInfo.gmnSihnGhsInfo.
''' </remarks>
Public Class GhsManager

#Region "定数"
    ''' <summary>分類コード一覧 (101 to 303)</summary>
    Private Shared ReadOnly CLASS_LIST As String() = { _
        GHS_BNRI_BAKUHATU, GHS_BNRI_INKASEI_GAS, GHS_BNRI_INKASEI_EZ, GHS_BNRI_SANKASEI_GAS, _
        GHS_BNRI_KOATU_GAS, GHS_BNRI_INKASEI_EKITAI, GHS_BNRI_KANESEI_KOTAI, GHS_BNRI_HANNOSEI_KAGAKU_HIN, _
        GHS_BNRI_HAKASEI_EKITAI, GHS_BNRI_HAKASEI_KOTAI, GHS_BNRI_HATUNETUSEI_KAGAKU_HIN, _
        GHS_BNRI_KANESEI_KAGAKU_HIN, GHS_BNRI_SANKASEI_EKITAI, GHS_BNRI_SANKASEI_KOTAI, _
        GHS_BNRI_YUKI_KASANKA_BUTU, GHS_BNRI_FUSHOKUSEI_BUSITU, GHS_BNRI_DONSEIKA_BAKUHATU_BUTU, _
        GHS_BNRI_KEIKO, GHS_BNRI_KEIHI, GHS_BNRI_KYUNYU_GAS, GHS_BNRI_KYUNYU_JYOKI, _
        GHS_BNRI_KYUNYU_FUNJIN_MIST, GHS_BNRI_HIFU_FUSHOKU, GHS_BNRI_ME_SIGEKI, GHS_BNRI_KOKYU_KANSAKU, _
        GHS_BNRI_HIFU_KANSAKU, GHS_BNRI_HENI_GENSEI, GHS_BNRI_HATUGAN, GHS_BNRI_SEISHOKU_DOKUSEI, _
        GHS_BNRI_SEISHOKU_DOKUSEI_JYUNYU, GHS_BNRI_TANKAI_BAKURO, GHS_BNRI_HANPUKU_BAKURO, _
        GHS_BNRI_KOKYUKI_YUUGAI, GHS_BNRI_SUISEI_KYUSEI, GHS_BNRI_SUISEI_MANSEI, GHS_BNRI_OZONSOU_YUGAI}

    ''' <summary>区分1 (1, 1A, 1B, 1C)</summary>
    Private Shared ReadOnly CATEGORY1_LIST As String() = { _
        CODE_KBN_CATEGORY_1, CODE_KBN_CATEGORY_1A, CODE_KBN_CATEGORY_1B, CODE_KBN_CATEGORY_1C}

    ''' <summary>重みづけ係数 (GHS summation weighting factor)</summary>
    Private Const WEIGHT As Decimal = 10D

    ''' <summary>極端なpH (acid pH at or below, base pH at or above)</summary>
    Private Const PH_SAN As Decimal = 2D
    ''' <summary>
    ''' IsExtremePh uses this bound and PH_SAN only for a component that has the matching ENKI or
    ''' SAN flag and a stored PH. A pH value alone never marks a component as extreme.
    ''' </summary>
    Private Const PH_ENKI As Decimal = 11.5D

    ''' <summary>未知成分の補正を行う合計含有率 (%)</summary>
    Private Const UNKNOWN_LIMIT As Decimal = 10D

    ''' <summary>引火性液体の引火点 (°C: below 23 Cat 1/2, to 60 Cat 3, to 93 Cat 4) と初留点 (Cat 1 at or below 35)</summary>
    Private Const INKATEN_KBN2 As Decimal = 23D
    ''' <summary>
    ''' Worked example for JudgeFlammableLiquid: a flash point of 40 is not below 23 but is at most
    ''' 60, so the product is Cat 3. A flash point of exactly 60 is also Cat 3.
    ''' </summary>
    Private Const INKATEN_KBN3 As Decimal = 60D
    ''' <summary>
    ''' The comparison is inclusive. A flash point of 93 gives Cat 4, and 93.5 gives Not classified.
    ''' </summary>
    Private Const INKATEN_KBN4 As Decimal = 93D
    ''' <summary>
    ''' The initial boiling point is consulted only when the flash point is below 23. It then
    ''' separates Cat 1 (35 or less) from Cat 2.
    ''' </summary>
    Private Const SYORYUTEN_KBN1 As Decimal = 35D

#End Region

#Region "内部クラス"
    ''' <summary>
    ''' 成分 (one component of the composition with its stored data)
    ''' </summary>
    Private Class Component
        ''' <summary>
        ''' The substance number is the key for every GhsSelect read in ReadComponents, and it opens
        ''' each basis line through Label.
        ''' </summary>
        Public BstNo As String
        ''' <summary>
        ''' The percentage used in every sum. ReadComponents takes it from KanzanRitu or GanyuRitu
        ''' for the whole composition at once, and unparsable text becomes 0.
        ''' </summary>
        Public Ratio As Decimal
        ''' <summary>
        ''' Maps a class code to the component's stored category code. Kbn reads this map and turns
        ''' a missing class into String.Empty.
        ''' </summary>
        Public Ghs As Dictionary(Of String, String)
        ''' <summary>
        ''' Each row is read by JudgeStot as {TH_KBN, category code, organ code, route code}. Rows
        ''' whose TH_KBN differs from the exposure being judged are ignored.
        ''' </summary>
        Public Thz As List(Of String())
        ''' <summary>
        ''' Numeric data keyed by column name. Value searches it before Khn, and AquaticKbnFromData
        ''' scans its keys for the LC50_/NOEC_ columns.
        ''' </summary>
        Public Dksi As Dictionary(Of String, String)
        ''' <summary>
        ''' Basic data keyed by column name. Value reads it only when Dksi lacks the column, and
        ''' Flag reads only this map.
        ''' </summary>
        Public Khn As Dictionary(Of String, String)

        ''' <summary>分類の区分コード (none gives String.Empty)</summary>
        Public Function Kbn(ByVal classCd As String) As String
            ' A class with no stored row gives String.Empty. IsNoData treats that the same as an
            ' explicit no-data or nothing code.
            If Ghs.ContainsKey(classCd) Then
                Return Ghs(classCd)
            End If
            Return String.Empty
        End Function

        ''' <summary>数値データ (not set gives -1)</summary>
        Public Function Value(ByVal columnName As String) As Decimal
            ' The -1 default lets callers test for missing data with "<= 0" or "< 0". As a result,
            ' a stored 0 is also treated as absent by the ATE, LFL, M-factor and coefficient
            ' checks.
            Dim text As String = String.Empty
            ' Dksi wins when both maps hold the same column name.
            If Dksi.ContainsKey(columnName) Then
                text = Dksi(columnName)
            ElseIf Khn.ContainsKey(columnName) Then
                text = Khn(columnName)
            End If
            ' Non-numeric text such as "n/a" also falls back to -1 through ToDecimal.
            Return ToDecimal(text, -1D)
        End Function

        ''' <summary>フラグデータ (SAN/ENKI checked "1", MUKI etc. CODE_NAME_CODE_SNKA_TRUE)</summary>
        Public Function Flag(ByVal columnName As String) As Boolean
            ' Only an exact match with CODE_NAME_CODE_SNKA_TRUE counts. A missing column or any
            ' other text is False.
            Return Khn.ContainsKey(columnName) AndAlso Khn(columnName) = CODE_NAME_CODE_SNKA_TRUE
        End Function

        ''' <summary>根拠表示 (BST_NO and content)</summary>
        Public Function Label() As String
            ' The ratio is printed with up to three decimals in invariant culture. For example,
            ' 33.33333 becomes "33.333%", and 50 becomes "50%".
            Return BstNo & " " & Ratio.ToString("0.###", CultureInfo.InvariantCulture) & "%"
        End Function
    End Class

    ''' <summary>
    ''' 区分設定 (one HAZARD_KBN of the block configuration)
    ''' </summary>
    Private Class KbnSetting
        ''' <summary>
        ''' The category this entry configures. Every lookup helper (GetSettings callers, Lim, Kryo,
        ''' ApplyBlock) finds the entry by comparing against this code.
        ''' </summary>
        Public KbnCd As String
        ''' <summary>
        ''' ApplyBlock treats a category as not adopted only when this equals BUILDING_BLOCK_FALSE.
        ''' </summary>
        Public BuildingBlock As String
        ''' <summary>
        ''' The replacement category that ApplyBlock moves to when this category is not adopted. An
        ''' empty value stops the replacement.
        ''' </summary>
        Public RepKbnCd As String
        ''' <summary>
        ''' JudgeStot switches to its two-step Cat 1/Cat 2 rule only when this equals
        ''' TWO_STEP_LIMIT_RANGE_TRUE.
        ''' </summary>
        Public TwoStep As String
        ''' <summary>
        ''' Raw text naming which LIMIT_VALUE UsedValue returns. Anything other than 1, 2 or 3 means
        ''' LIMIT_VALUE1.
        ''' </summary>
        Public UsedLimit As String
        ''' <summary>
        ''' The minimum content a component needs before the judges count it in this category.
        ''' ReadBlockConfig stores 0 when the XML lacks it, so every ratio passes.
        ''' </summary>
        Public Kryo As Decimal
        ''' <summary>LIMIT_VALUE1 to 3 in 1 to 3 (not set gives -1)</summary>
        Public Limit(3) As Decimal

        ''' <summary>USED_LIMIT_VALUE で選ぶ濃度限界 (LIMIT_VALUE1 when not set)</summary>
        Public Function UsedValue() As Decimal
            ' Integer.TryParse writes 0 into no when the text does not parse. The range check
            ' below is what turns empty or bad text back into 1.
            Dim no As Integer = 1
            Integer.TryParse(UsedLimit, no)
            ' Example: "2" selects Limit(2), while "5", "0" or "x" all select Limit(1).
            If no < 1 OrElse no > 3 Then
                no = 1
            End If
            ' The result can be -1 when the chosen limit was not configured. JudgeCutOff skips
            ' such a setting.
            Return Limit(no)
        End Function
    End Class

    ''' <summary>
    ''' 判定結果 (category, basis and target organ rows {thKbn, kbnCd, zoukiCd, keiroCd})
    ''' </summary>
    Private Class JudgeResult
        ''' <summary>
        ''' Set by a Judge method, then possibly rewritten by ClassifyClass through ApplyBlock or
        ''' replaced with CODE_KBN_CATEGORY_EXIST when organ rows remain.
        ''' </summary>
        Public KbnCd As String
        ''' <summary>
        ''' The basis text is written in English. SetKnkyo passes it through Localize before storing
        ''' it.
        ''' </summary>
        Public Basis As String
        ''' <summary>
        ''' Uses the same four-slot row layout as Component.Thz. Every result starts with an empty
        ''' list, and among the judges shown only JudgeStot adds rows.
        ''' </summary>
        Public Thz As New List(Of String())
    End Class
#End Region

#Region "変数"
    ''' <summary>国 → 分類 → 区分設定</summary>
    Private blockConfig As Dictionary(Of String, Dictionary(Of String, List(Of KbnSetting)))
    ''' <summary>臓器 → サマリー臓器</summary>
    Private zoukiSummary As Dictionary(Of String, String)
    ''' <summary>成分</summary>
    Private components As List(Of Component)
    ''' <summary>言語コード (gmnLangCd: "1" は根拠を日本語で書く)</summary>
    Private langCd As String
    ''' <summary>製品基本情報 (physical state, flash point, initial boiling point)</summary>
    Private product As GmnSihnInfo
    ''' <summary>製品の国連番号情報 (packing group; Nothing when none is chosen)</summary>
    Private unNo As SihnUnNoInfo
#End Region

#Region "公開メソッド"
    ''' <summary>
    ''' GHS分類実行 (classify the product for each country)
    ''' </summary>
    ''' <param name="countryCodes">分類国コード一覧</param>
    ''' <param name="blockConfigXml">ビルディングブロック設定XMLのパス</param>
    ''' <param name="zoukiSummaryXml">臓器サマリーXMLのパス</param>
    ''' <param name="dbAcc">DB接続 (connected; the reads run in a transaction of their own)</param>
    ''' <param name="gmnInfo">商品画面データ (gmnSihnGhsInfo receives the results)</param>
    ''' <returns>True: 分類結果を設定した、False: 組成がない</returns>
    ''' <remarks>
    ''' ghsInf gets each class's category, knkyoInf a basis line per class, ghsThzInf the target
    ''' organs of single (TH_KBN 1) and repeated (TH_KBN 2) exposure, for each country given.
    ''' </remarks>
    Public Function GhsAssistance(ByVal countryCodes As List(Of String), _
                                  ByVal blockConfigXml As String, _
                                  ByVal zoukiSummaryXml As String, _
                                  ByVal dbAcc As DbAccess, _
                                  ByVal gmnInfo As ProductGmnInfo) As Boolean
        ' ProcEndWrtLog runs in the Finally block, so the start and end log entries stay paired on
        ' the early exit and on exceptions.
        LogOutPut.ProcStartWrtLog()

        ' Tracks whether a transaction is open. The Catch block then rolls back only between
        ' StartTransaction and Commit, never for a failure in the XML loading or the
        ' classification.
        Dim isTrans As Boolean = False
        ' Stays False when the composition is empty. In that case gmnSihnGhsInfo is left exactly
        ' as it came in.
        Dim result As Boolean = False

        ' Every failure is rethrown to the caller. Nothing here turns an error into a False
        ' result.
        Try
            '組成がない場合は何もしない
            If gmnInfo.gmnSihnSsiInfo Is Nothing OrElse gmnInfo.gmnSihnSsiInfo.soseiJoho Is Nothing _
               OrElse gmnInfo.gmnSihnSsiInfo.soseiJoho.Count = 0 Then
                ' Exit Try skips straight to the Finally block, so no XML is read and no database
                ' work is done.
                Exit Try
            End If

            '設定XMLの読込
            langCd = gmnInfo.gmnLangCd
            ' The Judge methods read product, unNo, blockConfig, zoukiSummary, components and
            ' langCd from fields rather than parameters. They must all be set before ClassifyClass
            ' runs, and each call overwrites them.
            product = gmnInfo.gmnSihnInfo
            unNo = gmnInfo.gmnSihnUnNoInfo
            ' The XML files are loaded before the transaction starts. A missing or malformed file
            ' therefore throws while isTrans is still False, and no rollback is attempted.
            blockConfig = ReadBlockConfig(blockConfigXml)
            zoukiSummary = ReadZoukiSummary(zoukiSummaryXml)

            '成分データの読込
            dbAcc.StartTransaction(IsolationLevel.ReadCommitted)
            ' Set immediately after StartTransaction, so a failure inside ReadComponents is rolled
            ' back.
            isTrans = True
            ' All component data is read once, before the loops. Every country and class is then
            ' judged from this same in-memory snapshot.
            components = ReadComponents(gmnInfo.gmnSihnSsiInfo.soseiJoho.ToList, dbAcc)
            ' The transaction only covers reads. It is committed before any classification work
            ' begins.
            dbAcc.Commit()
            isTrans = False

            ' The existing result arrays are copied into lists, so rows of countries not in
            ' countryCodes survive unchanged. gmnSihnGhsInfo itself must exist; only its arrays
            ' may be Nothing.
            Dim ghsList As List(Of GmnSihnGhsInfo.SihnGhsInfo) = ToSafeList(gmnInfo.gmnSihnGhsInfo.ghsInf)
            Dim thzList As List(Of GmnSihnGhsInfo.SihnThzInfo) = ToSafeList(gmnInfo.gmnSihnGhsInfo.ghsThzInf)
            Dim knkyoList As List(Of GmnSihnGhsInfo.SihnKnkyoInfo) = ToSafeList(gmnInfo.gmnSihnGhsInfo.knkyoInf)

            ' A country listed twice is harmless. Its organ rows are removed again and rebuilt,
            ' and its class and basis rows are updated in place, so the outcome matches a single
            ' pass.
            For Each country As String In countryCodes
                '対象国の標的臓器を入れ替える
                thzList.RemoveAll(Function(t) t.bnriCountryCd = country)

                ' Every class in CLASS_LIST gets a category and a basis line for the country,
                ' including classes with no mixture rule, which get NotDerivable.
                For Each classCd As String In CLASS_LIST
                    ' ClassifyClass has already applied the building blocks and the organ-row
                    ' rules, so the values written below are final.
                    Dim judge As JudgeResult = ClassifyClass(country, classCd)

                    ' Updates the existing row for this country and class, or appends one.
                    ' Categories chosen earlier for other classes are left alone.
                    SetGhs(ghsList, country, classCd, judge.KbnCd)
                    ' The basis is localized inside SetKnkyo according to langCd.
                    SetKnkyo(knkyoList, country, classCd, judge.Basis)
                    ' Renumbering starts from the rows already in thzList for this country.
                    ' Because the country's rows were removed above, numbering restarts at 1 for
                    ' each country and exposure kind.
                    AddThz(thzList, country, judge)
                Next
            Next

            ' The arrays are replaced only after every country succeeded. An exception anywhere in
            ' the loops leaves the caller's original arrays untouched.
            gmnInfo.gmnSihnGhsInfo.ghsInf = ghsList.ToArray
            gmnInfo.gmnSihnGhsInfo.ghsThzInf = thzList.ToArray
            gmnInfo.gmnSihnGhsInfo.knkyoInf = knkyoList.ToArray
            ' True means results were written, even when every class came out as not classified or
            ' no data.
            result = True

        Catch ex As Exception
            ' Reached when ReadComponents or Commit fails with the transaction still open.
            If isTrans Then
                dbAcc.Rollback()
            End If
            ' The exception is rethrown after the rollback, so the caller sees the original error.
            Throw
        Finally
            ' Runs on normal return, on Exit Try and on exceptions.
            LogOutPut.ProcEndWrtLog()
        End Try

        ' False here only follows the empty-composition exit. Failures leave by exception, not by
        ' this return.
        Return result
    End Function
#End Region

#Region "読込"
    ''' <summary>
    ''' 成分データを読み込む
    ''' </summary>
    ''' <param name="soseiList">組成</param>
    ''' <param name="dbAcc">DB接続</param>
    ''' <returns>成分一覧</returns>
    ''' <remarks>The 100% converted ratio is used when the composition has one.</remarks>
    Private Function ReadComponents(ByVal soseiList As List(Of GmnSihnSsiInfo.SsiInfo), ByVal dbAcc As DbAccess) As List(Of Component)
        ' A single GhsSelect on the caller's connection serves every read below, inside the
        ' transaction opened by GhsAssistance.
        Dim db As New GhsSelect(dbAcc)
        Dim list As New List(Of Component)
        ' The choice is made once for the whole composition. If any KanzanRitu is positive, every
        ' component takes its KanzanRitu; for example, with A at 60 and B empty, B gets ratio 0
        ' rather than its GanyuRitu.
        Dim useKanzan As Boolean = soseiList.Sum(Function(s) ToDecimal(s.KanzanRitu, 0D)) > 0

        ' Composition order is kept. A substance listed twice becomes two components, and both are
        ' counted in every sum.
        For Each ssi As GmnSihnSsiInfo.SsiInfo In soseiList
            Dim comp As New Component
            comp.BstNo = ssi.BstNo
            If useKanzan Then
                comp.Ratio = ToDecimal(ssi.KanzanRitu, 0D)
            Else
                comp.Ratio = ToDecimal(ssi.GanyuRitu, 0D)
            End If
            ' Classifications, organ rows and numeric data are read for the substance together
            ' with its chosen source (Syuten).
            comp.Ghs = db.GetBstGhs(ssi.BstNo, ssi.Syuten)
            comp.Thz = db.GetBstThz(ssi.BstNo, ssi.Syuten)
            comp.Dksi = db.GetBstDksi(ssi.BstNo, ssi.Syuten)
            ' Basic data is keyed by substance number alone, so it is the same whatever source the
            ' composition picked.
            comp.Khn = db.GetBstKhn(ssi.BstNo)
            ' A component with no stored data still enters the list. Its empty maps make Kbn give
            ' String.Empty and Value give -1.
            list.Add(comp)
        Next

        Return list
    End Function

    ''' <summary>
    ''' ビルディングブロック設定XMLを読み込む
    ''' </summary>
    ''' <param name="path">XMLパス</param>
    ''' <returns>国 → 分類 → 区分設定</returns>
    ''' <remarks>
    ''' The element holding BNRI_COUNTRY_CD is a country; under it each HAZARD_CLASS (in any of
    ''' the *_HAZARDS_SETTING groups) holds CLASS_CD and its HAZARD_KBN entries.
    ''' </remarks>
    Private Function ReadBlockConfig(ByVal path As String) As Dictionary(Of String, Dictionary(Of String, List(Of KbnSetting)))
        Dim result As New Dictionary(Of String, Dictionary(Of String, List(Of KbnSetting)))
        ' XDocument.Load throws on a missing file or malformed XML. The exception propagates out
        ' of GhsAssistance without a rollback, since no transaction is open yet.
        Dim doc As XDocument = XDocument.Load(path)

        ' BNRI_COUNTRY_CD elements are found at any depth. Each one's parent element marks the
        ' scope of that country's settings.
        For Each countryCd As XElement In doc.Descendants(TAG_BNRI_COUNTRY_CD)
            Dim classes As New Dictionary(Of String, List(Of KbnSetting))
            ' Descendants of the parent are used, so HAZARD_CLASS elements at any depth below the
            ' country are collected, whichever settings group holds them.
            For Each hazardClass As XElement In countryCd.Parent.Descendants(TAG_HAZARD_CLASS)
                Dim kbnList As New List(Of KbnSetting)
                ' Only direct HAZARD_KBN children count. Their document order is kept and matters,
                ' because lookups take the first matching KbnCd.
                For Each hazardKbn As XElement In hazardClass.Elements(TAG_HAZARD_KBN)
                    Dim setting As New KbnSetting
                    setting.KbnCd = ElementText(hazardKbn, TAG_KBN_CD)
                    setting.BuildingBlock = ElementText(hazardKbn, TAG_BUILDING_BLOCK)
                    setting.RepKbnCd = ElementText(hazardKbn, TAG_REP_KBN_CD)
                    setting.TwoStep = ElementText(hazardKbn, TAG_TWO_STEP_LIMIT_RANGE)
                    setting.UsedLimit = ElementText(hazardKbn, TAG_USED_LIMIT_VALUE)
                    ' A missing KRYO_VALUE becomes 0, so the category has no minimum content.
                    setting.Kryo = ToDecimal(ElementText(hazardKbn, TAG_KRYO_VALUE), 0D)
                    ' -1 marks an unset limit. Lim then falls back to its GHS default, and
                    ' UsedValue reports it as negative.
                    setting.Limit(1) = ToDecimal(ElementText(hazardKbn, TAG_LIMIT_VALUE1), -1D)
                    setting.Limit(2) = ToDecimal(ElementText(hazardKbn, TAG_LIMIT_VALUE2), -1D)
                    setting.Limit(3) = ToDecimal(ElementText(hazardKbn, TAG_LIMIT_VALUE3), -1D)
                    kbnList.Add(setting)
                Next
                ' Assignment by key means a repeated CLASS_CD replaces the earlier list. A
                ' HAZARD_CLASS without CLASS_CD is stored under String.Empty.
                classes(ElementText(hazardClass, TAG_CLASS_CD)) = kbnList
            Next
            ' The country code is trimmed before use as a key. A country appearing twice keeps
            ' only its last block.
            result(countryCd.Value.Trim) = classes
        Next

        Return result
    End Function

    ''' <summary>
    ''' 臓器サマリーXMLを読み込む
    ''' </summary>
    ''' <param name="path">XMLパス</param>
    ''' <returns>臓器コード → まとめ先の臓器コード</returns>
    ''' <remarks>
    ''' Each SUMMARY maps ZOUKI to the code it is reported under: the first non-empty of
    ''' SUMMARY_LEVEL1 to SUMMARY_LEVEL4 (level 1 the narrowest grouping).
    ''' </remarks>
    Private Function ReadZoukiSummary(ByVal path As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        Dim doc As XDocument = XDocument.Load(path)
        ' The array order is the priority: level 1 is tried first.
        Dim levels As String() = {TAG_SUMMARY_LEVEL1, TAG_SUMMARY_LEVEL2, TAG_SUMMARY_LEVEL3, TAG_SUMMARY_LEVEL4}

        ' Every SUMMARY element is read wherever it sits in the document.
        For Each summary As XElement In doc.Descendants(TAG_SUMMARY)
            Dim zouki As String = ElementText(summary, TAG_ZOUKI)
            For Each level As String In levels
                ' Example: with SUMMARY_LEVEL1 empty and SUMMARY_LEVEL2 set, the organ maps to the
                ' level 2 code. If all four are empty, no entry is added, and SummaryZouki returns
                ' the organ unchanged.
                If ElementText(summary, level) <> String.Empty Then
                    ' A later SUMMARY for the same ZOUKI overwrites an earlier one.
                    result(zouki) = ElementText(summary, level)
                    Exit For
                End If
            Next
        Next

        Return result
    End Function
#End Region

#Region "分類判定"
    ''' <summary>
    ''' 分類ごとの判定 (rule family by class, then the country's building blocks)
    ''' </summary>
    ''' <param name="country">分類国コード</param>
    ''' <param name="classCd">分類コード</param>
    ''' <returns>判定結果</returns>
    Private Function ClassifyClass(ByVal country As String, ByVal classCd As String) As JudgeResult
        ' Each branch below produces a JudgeResult. The building-block mapping and the organ-row
        ' rules after the Select apply to all of them.
        Dim judge As JudgeResult

        Select Case classCd
            Case GHS_BNRI_INKASEI_GAS
                ' VB's If operator evaluates only the chosen branch, so a product that is not a
                ' gas never reaches JudgeFlammableGas and gets NotDerivable.
                judge = If(product.buturiJyotai = BTRI_JTAI_KITAI, JudgeFlammableGas(country, classCd), NotDerivable())
            Case GHS_BNRI_SANKASEI_GAS
                ' The country is not passed because the oxidizing-gas decision uses the fixed
                ' SINEN_HANTEI_KBN_NUM rather than the block configuration. ApplyBlock below still
                ' applies the country's settings.
                judge = If(product.buturiJyotai = BTRI_JTAI_KITAI, JudgeOxidizingGas(classCd), NotDerivable())
            Case GHS_BNRI_INKASEI_EKITAI
                ' The physical-state check for liquids happens inside JudgeFlammableLiquid.
                judge = JudgeFlammableLiquid()
            Case GHS_BNRI_KEIKO, GHS_BNRI_KEIHI, GHS_BNRI_KYUNYU_GAS, GHS_BNRI_KYUNYU_JYOKI, GHS_BNRI_KYUNYU_FUNJIN_MIST
                ' All five acute toxicity routes share one additivity method. AteColumn picks
                ' which stored value each route reads.
                judge = JudgeAcuteToxicity(country, classCd)
            Case GHS_BNRI_HIFU_FUSHOKU
                judge = JudgeSkin(country, classCd)
            Case GHS_BNRI_ME_SIGEKI
                judge = JudgeEye(country, classCd)
            Case GHS_BNRI_KOKYU_KANSAKU, GHS_BNRI_HIFU_KANSAKU, GHS_BNRI_HENI_GENSEI, GHS_BNRI_HATUGAN, _
                 GHS_BNRI_SEISHOKU_DOKUSEI, GHS_BNRI_SEISHOKU_DOKUSEI_JYUNYU, GHS_BNRI_OZONSOU_YUGAI
                ' All of these classes use the same rule: the most severe component category at or
                ' above its own concentration limit.
                judge = JudgeCutOff(country, classCd)
            Case GHS_BNRI_TANKAI_BAKURO
                ' TH_KBN_TANKAI selects the single-exposure organ rows of each component and is
                ' written into every resulting organ row.
                judge = JudgeStot(country, classCd, TH_KBN_TANKAI)
            Case GHS_BNRI_HANPUKU_BAKURO
                ' TH_KBN_HANPUKU selects the repeated-exposure organ rows.
                judge = JudgeStot(country, classCd, TH_KBN_HANPUKU)
            Case GHS_BNRI_KOKYUKI_YUUGAI
                judge = JudgeAspiration(country, classCd)
            Case GHS_BNRI_SUISEI_KYUSEI
                ' The acute aquatic class reads LC50_ columns and takes its M-factor from
                ' DOKUSEI_JYORITSU_KYUUSEI.
                judge = JudgeAquatic(country, classCd, "LC50_", "DOKUSEI_JYORITSU_KYUUSEI")
            Case GHS_BNRI_SUISEI_MANSEI
                ' The chronic aquatic class reads NOEC_ columns, and JudgeAquatic also enables its
                ' Cat 4 rule and rapid-degradability thresholds.
                judge = JudgeAquatic(country, classCd, "NOEC_", "DOKUSEI_JYORITSU_CHOUKI")
            Case Else
                ' Every other class in CLASS_LIST (for example explosives or self-heating
                ' substances) has no mixture rule here and gets the not-derivable result.
                judge = NotDerivable()
        End Select

        'ビルディングブロック (a category the country does not adopt is replaced by REP_KBN_CD)
        Dim finalKbn As String = ApplyBlock(country, classCd, judge.KbnCd)
        ' The note is appended in English before SetKnkyo localizes the whole basis, so it is
        ' translated together with the rest.
        If finalKbn <> judge.KbnCd Then
            judge.Basis &= " Building block not adopted by country " & country & ": " & KbnLabel(judge.KbnCd) & " → " & KbnLabel(finalKbn) & "."
            judge.KbnCd = finalKbn
        End If
        ' Organ rows are mapped in place through the same building blocks, so an organ's category
        ' can change or drop out independently of the class category.
        For Each row As String() In judge.Thz
            ' Slot 1 holds the row's category code.
            row(1) = ApplyBlock(country, classCd, row(1))
        Next
        ' Only rows that end as Cat 1, 2 or 3 survive. For example, a row mapped to Not classified
        ' by a building block is dropped.
        judge.Thz.RemoveAll(Function(r) Not (r(1) = CODE_KBN_CATEGORY_1 OrElse r(1) = CODE_KBN_CATEGORY_2 _
                                              OrElse r(1) = CODE_KBN_CATEGORY_3))

        '標的臓器があれば分類は「区分あり（標的臓器参照）」: PRD005 の単回/反復コンボは 35 で区分を示す
        If judge.Thz.Count > 0 Then
            ' Only JudgeStot fills Thz, so this applies to the two STOT classes. Their detailed
            ' categories then live only in the organ rows, while the basis still names the
            ' computed category.
            judge.KbnCd = CODE_KBN_CATEGORY_EXIST
        End If

        ' KbnCd and Thz are final here and go straight into SetGhs and AddThz.
        Return judge
    End Function

    ''' <summary>
    ''' 急性毒性 (additivity formula 100/ATEmix = Σ Ci/ATEi)
    ''' </summary>
    ''' <remarks>
    ''' A component's ATE is its stored value or, known only by category, the category's
    ''' conversion value (LIMIT_VALUE2); LIMIT_VALUE1 is the category's upper ATE bound.
    ''' Components without data above 10% in total reduce the 100 (GHS 3.1.3.6.2.3).
    ''' </remarks>
    Private Function JudgeAcuteToxicity(ByVal country As String, ByVal classCd As String) As JudgeResult
        ' The result uses the additivity formula. The component's own category is used only when
        ' it has no ATE value.
        Dim judge As New JudgeResult
        ' The stored-value column for this route.
        Dim column As String = AteColumn(classCd)
        ' Only categories with a positive upper bound are kept, sorted ascending, so the first
        ' setting whose bound is at or above an ATE is the most severe match. With bounds 5, 50,
        ' 300 and 2000, an ATE of 120 falls in the 300 category.
        Dim settings As List(Of KbnSetting) = GetSettings(country, classCd).Where(Function(s) s.Limit(1) > 0).OrderBy(Function(s) s.Limit(1)).ToList
        ' Accumulates Σ Ci/ATEi over contributing components.
        Dim total As Decimal = 0D
        ' Accumulates the content of components with neither an ATE nor a category.
        Dim unknown As Decimal = 0D
        Dim parts As New List(Of String)

        For Each comp As Component In components
            ' Returns -1 when the component has no value in this column.
            Dim ate As Decimal = comp.Value(column)
            Dim kbn As String = comp.Kbn(classCd)
            Dim setting As KbnSetting = Nothing
            Dim source As String

            ' A known ATE above every category bound finds no setting. The component is then
            ' skipped and, having a value, is not counted as unknown either.
            If ate > 0 Then
                setting = settings.FirstOrDefault(Function(s) ate <= s.Limit(1))
                source = "ATE " & FormatValue(ate)
            Else
                ' Only the stored category is left. Its conversion value (LIMIT_VALUE2) stands in
                ' for the ATE; an unset conversion value stays -1 and the component is skipped
                ' below.
                setting = settings.FirstOrDefault(Function(s) s.KbnCd = kbn)
                If Not setting Is Nothing Then
                    ate = setting.Limit(2)
                End If
                ' This text is used only when the component actually contributes below.
                source = KbnLabel(kbn) & " → conversion value " & FormatValue(ate)
            End If

            ' Components that cannot contribute end here. Only those with no category data at all,
            ' no stored value, and content at or above the smallest KRYO_VALUE (0 with no
            ' settings) count toward the unknown share.
            If setting Is Nothing OrElse ate <= 0 Then
                '未知成分は考慮する含有率 (1%) 以上のものだけ数える
                If IsNoData(kbn) AndAlso comp.Value(column) <= 0 _
                   AndAlso comp.Ratio >= settings.Select(Function(s) s.Kryo).DefaultIfEmpty(0D).Min Then
                    ' Example: two unknown components at 6% and 7% give 13%, which is above
                    ' UNKNOWN_LIMIT, so 13 is deducted from 100 later.
                    unknown += comp.Ratio
                End If
                ' A component with a category but no usable ATE or conversion value is neither
                ' summed nor counted as unknown.
                Continue For
            End If
            ' Content below the matched category's KRYO_VALUE is ignored entirely. It counts
            ' neither in the sum nor as unknown.
            If comp.Ratio < setting.Kryo Then
                Continue For
            End If

            ' Worked example: 50% with ATE 500 adds 0.1, and 10% with ATE 100 adds 0.1. The total
            ' of 0.2 gives ATEmix = 100 / 0.2 = 500.
            total += comp.Ratio / ate
            parts.Add(comp.Label & ": " & source)
        Next

        ' Without any contribution the formula cannot be applied. NoneJudge then chooses between
        ' Not classified and no data from whether any component has a category.
        If total = 0 Then
            Return NoneJudge(classCd, "Acute toxicity additivity: no component with an ATE or category.")
        End If

        Dim ateMix As Decimal
        ' The deduction needs more than 10% of unknowns; exactly 10 is not deducted. With 20%
        ' unknown and total 0.2, ATEmix = 80 / 0.2 = 400.
        If unknown > UNKNOWN_LIMIT Then
            ateMix = (100D - unknown) / total
        Else
            ateMix = 100D / total
        End If

        ' ATEmix is matched against the same ascending bounds as the components. For example, 400
        ' falls in the 2000 category when the bounds are 5, 50, 300 and 2000.
        Dim hit As KbnSetting = settings.FirstOrDefault(Function(s) ateMix <= s.Limit(1))
        If hit Is Nothing Then
            ' An ATEmix above every configured bound, or no configured bounds at all, means Not
            ' classified.
            judge.KbnCd = CODE_KBN_CATEGORY_OUT_OF_CATEGORY
        Else
            judge.KbnCd = hit.KbnCd
        End If
        ' The deduction note appears only when the deduction was applied.
        judge.Basis = "Acute toxicity additivity: ATEmix = " & FormatValue(ateMix) _
                      & If(unknown > UNKNOWN_LIMIT, " (unknown " & FormatValue(unknown) & "% deducted)", "") _
                      & " from " & String.Join("; ", parts) & " → " & KbnLabel(judge.KbnCd) & "."
        Return judge
    End Function

    ''' <summary>
    ''' 皮膚腐食性/刺激性 (summation with weighting, Table 3.2.3; no-additivity ingredients Table 3.2.4)
    ''' </summary>
    ''' <remarks>
    ''' LIMIT_VALUE1: summation limit (Cat 1: 5, Cat 2: 10, Cat 3: 10); LIMIT_VALUE2: the limit
    ''' for ingredients where additivity may not apply (Cat 1: 1, Cat 2: 3). Cat 1 sub-categories
    ''' are summed 1A, 1A+1B, 1A+1B+1C; 10×Cat1+Cat2 at a tenth of the Cat 3 limit is Cat 3 too.
    ''' </remarks>
    Private Function JudgeSkin(ByVal country As String, ByVal classCd As String) As JudgeResult
        ' The checks run in a fixed order: no-additivity Cat 1, Cat 1 summation, no-additivity Cat
        ' 2, weighted Cat 2 summation, then Cat 3. The first rule that holds decides the category.
        Dim judge As New JudgeResult
        Dim sum1 As Decimal = 0D
        Dim sum2 As Decimal = 0D
        Dim sum3 As Decimal = 0D
        ' Content per Cat 1 code (1, 1A, 1B, 1C). It is used to choose the Cat 1 sub-category.
        Dim subSum As New Dictionary(Of String, Decimal)
        ' The most severe Cat 1 code among no-additivity components. Empty until one is found.
        Dim worst1 As String = String.Empty
        Dim noAdd1 As New List(Of String)
        Dim noAdd2 As New List(Of String)
        Dim parts As New List(Of String)

        For Each comp As Component In components
            Dim kbn As String = comp.Kbn(classCd)
            ' Plain Cat 1 and its 1A, 1B and 1C sub-categories all count as Cat 1.
            Dim isCat1 As Boolean = CATEGORY1_LIST.Contains(kbn)

            ' Components flagged as acid, base, inorganic, aldehyde, phenol or surfactant are
            ' tested against the no-additivity limits first. They still take part in the summation
            ' below.
            If IsNoAdditivity(comp) Then
                ' Example: an acid-flagged component at pH 1.5 and 2% content exceeds the default
                ' 1% limit, so it counts as Cat 1 even without a stored skin category.
                If (isCat1 OrElse IsExtremePh(comp)) AndAlso comp.Ratio >= Lim(country, classCd, CODE_KBN_CATEGORY_1, 2, 1D) Then
                    noAdd1.Add(comp.Label & If(isCat1, " " & KbnLabel(kbn), " pH " & FormatValue(comp.Value("PH"))))
                    If Not isCat1 Then
                        ' The pH-based Cat 1 also replaces kbn for the rest of this iteration, so
                        ' the same component is summed as plain Cat 1 below.
                        kbn = CODE_KBN_CATEGORY_1
                        isCat1 = True
                    End If
                    ' Tracks the most severe code found. An extreme-pH component contributes plain
                    ' Cat 1.
                    worst1 = Worse(worst1, kbn)
                ElseIf kbn = CODE_KBN_CATEGORY_2 AndAlso comp.Ratio >= Lim(country, classCd, CODE_KBN_CATEGORY_2, 2, 3D) Then
                    noAdd2.Add(comp.Label & " " & KbnLabel(kbn))
                End If
            End If

            ' KRYO_VALUE is looked up for the component's own (possibly promoted) category. A
            ' category without a setting has no minimum.
            If comp.Ratio < Kryo(country, classCd, kbn) Then
                Continue For
            End If
            If isCat1 Then
                sum1 += comp.Ratio
                ' The running content per sub-category feeds the 1A, 1A+1B, 1A+1B+1C comparison
                ' below.
                subSum(kbn) = If(subSum.ContainsKey(kbn), subSum(kbn), 0D) + comp.Ratio
                parts.Add(comp.Label & " " & KbnLabel(kbn))
            ElseIf kbn = CODE_KBN_CATEGORY_2 Then
                sum2 += comp.Ratio
                parts.Add(comp.Label & " " & KbnLabel(kbn))
            ElseIf kbn = CODE_KBN_CATEGORY_3 Then
                sum3 += comp.Ratio
                parts.Add(comp.Label & " " & KbnLabel(kbn))
            End If
        Next

        ' The basis shows all three weighted sums, whichever rule finally decides.
        Dim sumText As String = "Skin summation: Cat1 " & FormatValue(sum1) & "%, 10×Cat1+Cat2 = " & FormatValue(WEIGHT * sum1 + sum2) _
                                & "%, 10×Cat1+Cat2+Cat3 = " & FormatValue(WEIGHT * sum1 + sum2 + sum3) & "% (" & String.Join("; ", parts) & ")"

        '区分1の細区分: 1A の合計、1A+1B、1A+1B+1C の順に限界と比べる (細区分なしの区分1があれば区分1)
        Dim sumCat1 As String = CODE_KBN_CATEGORY_1
        ' Any plain Cat 1 component keeps the result at plain Cat 1, and no sub-category is
        ' chosen.
        If Not subSum.ContainsKey(CODE_KBN_CATEGORY_1) Then
            Dim cumulative As Decimal = 0D
            ' The cumulative sum stops at the first sub-category reaching its own LIMIT_VALUE1.
            ' Example with 5% limits: 1A 2% stays below, then adding 1B 4% gives 6%, so the result
            ' is 1B. If none reaches it, the loop ends on 1C.
            For Each subKbn As String In New String() {CODE_KBN_CATEGORY_1A, CODE_KBN_CATEGORY_1B, CODE_KBN_CATEGORY_1C}
                cumulative += If(subSum.ContainsKey(subKbn), subSum(subKbn), 0D)
                sumCat1 = subKbn
                ' Each sub-category's own LIMIT_VALUE1 is used, with 5% as the default.
                If cumulative >= Lim(country, classCd, subKbn, 1, 5D) Then
                    Exit For
                End If
            Next
        End If

        ' A no-additivity Cat 1 component outranks every summation result.
        If noAdd1.Count > 0 Then
            judge.KbnCd = worst1
            judge.Basis = "Skin, additivity not applicable (acid/base/pH/other): " & String.Join("; ", noAdd1) _
                          & " ≥ " & FormatValue(Lim(country, classCd, CODE_KBN_CATEGORY_1, 2, 1D)) & "% → " & KbnLabel(worst1) & "."
        ElseIf sum1 > 0 AndAlso sum1 >= Lim(country, classCd, sumCat1, 1, 5D) Then
            judge.KbnCd = sumCat1
            judge.Basis = sumText & " → " & KbnLabel(sumCat1) & "."
        ElseIf noAdd2.Count > 0 Then
            judge.KbnCd = CODE_KBN_CATEGORY_2
            judge.Basis = "Skin, additivity not applicable: " & String.Join("; ", noAdd2) _
                          & " ≥ " & FormatValue(Lim(country, classCd, CODE_KBN_CATEGORY_2, 2, 3D)) & "% → Cat 2."
        ElseIf WEIGHT * sum1 + sum2 >= Lim(country, classCd, CODE_KBN_CATEGORY_2, 1, 10D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_2
            judge.Basis = sumText & " → Cat 2."
        ElseIf WEIGHT * sum1 + sum2 + sum3 >= Lim(country, classCd, CODE_KBN_CATEGORY_3, 1, 10D) _
               OrElse (WEIGHT * sum1 + sum2 > 0 AndAlso WEIGHT * sum1 + sum2 >= Lim(country, classCd, CODE_KBN_CATEGORY_3, 1, 10D) / WEIGHT) Then
            '区分3: 10×区分1+区分2 が限界の1/10 (1%) 以上でも区分3
            judge.KbnCd = CODE_KBN_CATEGORY_3
            ' Reached, for example, with Cat 2 at 1.5% alone. The full sum 1.5 is below 10, but
            ' 1.5 reaches a tenth of the Cat 3 limit (1), so the result is Cat 3.
            judge.Basis = sumText & " → Cat 3."
        Else
            ' Below every limit, NoneJudge decides between Not classified and no data.
            Return NoneJudge(classCd, sumText & ": below the limits.")
        End If

        Return judge
    End Function

    ''' <summary>
    ''' 眼損傷性/眼刺激性 (summation with weighting, Table 3.3.3; no-additivity ingredients Table 3.3.4)
    ''' </summary>
    ''' <remarks>
    ''' Skin Cat 1 components count as eye Cat 1. LIMIT_VALUE1: Cat 1: 3, Cat 2A/2B: 10;
    ''' LIMIT_VALUE2: no-additivity limit (Cat 1: 1, Cat 2: 3). Cat 2B only when every relevant
    ''' component is Cat 2B; otherwise Cat 2 summation gives Cat 2A.
    ''' </remarks>
    Private Function JudgeEye(ByVal country As String, ByVal classCd As String) As JudgeResult
        ' The checks run in a fixed order: no-additivity Cat 1, Cat 1 summation, no-additivity Cat
        ' 2, Cat 2B-only summation, then weighted Cat 2A summation.
        Dim judge As New JudgeResult
        Dim sum1 As Decimal = 0D
        Dim sum2A As Decimal = 0D
        Dim sum2B As Decimal = 0D
        Dim noAdd1 As New List(Of String)
        Dim noAdd2 As New List(Of String)
        Dim parts As New List(Of String)

        For Each comp As Component In components
            Dim kbn As String = comp.Kbn(classCd)
            ' A component with a skin Cat 1 code is treated as eye Cat 1 even if its eye category
            ' differs or is missing.
            Dim isCat1 As Boolean = CATEGORY1_LIST.Contains(kbn) OrElse CATEGORY1_LIST.Contains(comp.Kbn(GHS_BNRI_HIFU_FUSHOKU))
            ' Cat 2, 2A and 2B all count as Cat 2 for the no-additivity test.
            Dim isCat2 As Boolean = (kbn = CODE_KBN_CATEGORY_2 OrElse kbn = CODE_KBN_CATEGORY_2A OrElse kbn = CODE_KBN_CATEGORY_2B)

            If IsNoAdditivity(comp) Then
                ' Example: a base-flagged component at pH 12 and 1.5% content reaches the default
                ' 1% limit and gives eye Cat 1.
                If (isCat1 OrElse IsExtremePh(comp)) AndAlso comp.Ratio >= Lim(country, classCd, CODE_KBN_CATEGORY_1, 2, 1D) Then
                    noAdd1.Add(comp.Label & If(isCat1, " Cat 1", " pH " & FormatValue(comp.Value("PH"))))
                    ' Extreme-pH components are also summed as Cat 1 below.
                    isCat1 = True
                ElseIf isCat2 AndAlso comp.Ratio >= Lim(country, classCd, CODE_KBN_CATEGORY_2A, 2, 3D) Then
                    noAdd2.Add(comp.Label & " " & KbnLabel(kbn))
                End If
            End If

            If isCat1 Then
                ' The eye Cat 1 KRYO_VALUE applies even to components that are Cat 1 only through
                ' their skin classification.
                If comp.Ratio >= Kryo(country, classCd, CODE_KBN_CATEGORY_1) Then
                    sum1 += comp.Ratio
                    parts.Add(comp.Label & " Cat 1 (eye/skin)")
                End If
            ElseIf isCat2 AndAlso comp.Ratio >= Kryo(country, classCd, kbn) Then
                ' Only explicit 2B goes to sum2B. Plain Cat 2 and 2A are summed together as 2A.
                If kbn = CODE_KBN_CATEGORY_2B Then
                    sum2B += comp.Ratio
                Else
                    sum2A += comp.Ratio
                End If
                parts.Add(comp.Label & " " & KbnLabel(kbn))
            End If
        Next

        ' The basis shows one weighted sum covering all Cat 2 kinds.
        Dim sumText As String = "Eye summation: Cat1 " & FormatValue(sum1) & "%, 10×Cat1+Cat2 = " & FormatValue(WEIGHT * sum1 + sum2A + sum2B) _
                                & "% (" & String.Join("; ", parts) & ")"

        If noAdd1.Count > 0 Then
            judge.KbnCd = CODE_KBN_CATEGORY_1
            judge.Basis = "Eye, additivity not applicable (acid/base/pH/other): " & String.Join("; ", noAdd1) _
                          & " ≥ " & FormatValue(Lim(country, classCd, CODE_KBN_CATEGORY_1, 2, 1D)) & "% → Cat 1."
        ElseIf sum1 > 0 AndAlso sum1 >= Lim(country, classCd, CODE_KBN_CATEGORY_1, 1, 3D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_1
            judge.Basis = sumText & " → Cat 1."
        ElseIf noAdd2.Count > 0 Then
            ' No-additivity Cat 2 components give 2A even when they are 2B.
            judge.KbnCd = CODE_KBN_CATEGORY_2A
            judge.Basis = "Eye, additivity not applicable: " & String.Join("; ", noAdd2) _
                          & " ≥ " & FormatValue(Lim(country, classCd, CODE_KBN_CATEGORY_2A, 2, 3D)) & "% → Cat 2A."
        ElseIf sum1 + sum2A = 0D AndAlso sum2B >= Lim(country, classCd, CODE_KBN_CATEGORY_2B, 1, 10D) Then
            '区分2B: 関連成分がすべて区分2Bのとき
            judge.KbnCd = CODE_KBN_CATEGORY_2B
            ' Example: 2B at 12% with no Cat 1 or 2A content gives 2B. Adding 1% of 2A makes sum2A
            ' non-zero, and the 13% total then gives 2A at the next check.
            judge.Basis = sumText & " → Cat 2B."
        ElseIf WEIGHT * sum1 + sum2A + sum2B >= Lim(country, classCd, CODE_KBN_CATEGORY_2A, 1, 10D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_2A
            judge.Basis = sumText & " → Cat 2A."
        Else
            ' Below every limit, NoneJudge decides between Not classified and no data.
            Return NoneJudge(classCd, sumText & ": below the limits.")
        End If

        Return judge
    End Function

    ''' <summary>
    ''' 濃度限界 (cut-off: sensitisers, CMR, lactation, ozone)
    ''' </summary>
    ''' <remarks>
    ''' A component of a category at or above that category's limit (LIMIT_VALUE chosen by
    ''' USED_LIMIT_VALUE) classifies the mixture in that category; the most severe one wins.
    ''' </remarks>
    Private Function JudgeCutOff(ByVal country As String, ByVal classCd As String) As JudgeResult
        ' The most severe qualifying category found so far. Empty means none.
        Dim judge As New JudgeResult
        Dim worst As String = String.Empty
        Dim parts As New List(Of String)

        For Each comp As Component In components
            Dim kbn As String = comp.Kbn(classCd)
            ' A component whose category has no setting for this country, including no-data
            ' components, is skipped and not mentioned in the basis.
            Dim setting As KbnSetting = GetSettings(country, classCd).FirstOrDefault(Function(s) s.KbnCd = kbn)
            ' A negative UsedValue means the chosen LIMIT_VALUE is not configured, so the
            ' component cannot be judged.
            If setting Is Nothing OrElse setting.UsedValue < 0 Then
                Continue For
            End If

            ' Example: a 1B component at 0.2% against a limit of 0.1 qualifies. A Cat 2 component
            ' at 0.5% against a limit of 1 is only listed as below.
            If comp.Ratio >= setting.UsedValue Then
                ' Worse keeps the more severe code by Rank, so one strong component decides even
                ' when many weaker ones qualify.
                worst = Worse(worst, kbn)
                parts.Add(comp.Label & " " & KbnLabel(kbn) & " ≥ " & FormatValue(setting.UsedValue) & "%")
            Else
                parts.Add(comp.Label & " " & KbnLabel(kbn) & " < " & FormatValue(setting.UsedValue) & "%")
            End If
        Next

        ' When no component qualifies, the basis still lists the components that fell below their
        ' limits.
        If worst = String.Empty Then
            Return NoneJudge(classCd, "Cut-off values: " & If(parts.Count = 0, "no classified component", String.Join("; ", parts)) & ".")
        End If

        ' The category of the most severe qualifying component becomes the mixture's category as
        ' it is.
        judge.KbnCd = worst
        judge.Basis = "Cut-off values: " & String.Join("; ", parts) & " → " & KbnLabel(worst) & "."
        Return judge
    End Function

    ''' <summary>
    ''' 特定標的臓器毒性 (single/repeated exposure, cut-off with two steps, Cat 3 additivity)
    ''' </summary>
    ''' <param name="thKbn">1: 単回暴露, 2: 反復暴露</param>
    ''' <remarks>
    ''' Cat 1 with TWO_STEP_LIMIT_RANGE: ≥ LIMIT_VALUE2 → Cat 1, LIMIT_VALUE1 to LIMIT_VALUE2 → Cat 2.
    ''' Cat 2: ≥ the used limit → Cat 2. Cat 3 (single exposure): components of one effect
    ''' (organ code) summed against LIMIT_VALUE1. Each contributing organ and route is carried,
    ''' grouped through the organ summary.
    ''' </remarks>
    Private Function JudgeStot(ByVal country As String, ByVal classCd As String, ByVal thKbn As String) As JudgeResult
        ' The checks are cut-offs for Cat 1 and Cat 2 per component and organ row, then a
        ' per-organ summation for Cat 3. The organ rows are merged at the end.
        Dim judge As New JudgeResult
        Dim worst As String = String.Empty
        Dim parts As New List(Of String)
        Dim rows As New List(Of String())
        ' Cat 3 content per summary organ key.
        Dim cat3Sum As New Dictionary(Of String, Decimal)
        ' The organ rows waiting for each Cat 3 key. They are emitted only if that key's sum
        ' reaches the limit.
        Dim cat3Rows As New Dictionary(Of String, List(Of String()))

        For Each comp As Component In components
            '成分の臓器行 (none: the class category without an organ)
            Dim organs As List(Of String()) = comp.Thz.Where(Function(t) t(0) = thKbn).ToList
            ' A component with a class category but no organ rows still counts, through a row with
            ' empty organ and route. That row affects the category but is dropped when organ rows
            ' are merged.
            If organs.Count = 0 AndAlso comp.Kbn(classCd) <> String.Empty Then
                organs.Add(New String() {thKbn, comp.Kbn(classCd), String.Empty, String.Empty})
            End If

            For Each organ As String() In organs
                ' The category comes from the organ row, so one component can contribute different
                ' categories for different organs.
                Dim kbn As String = organ(1)
                Dim mixKbn As String = String.Empty
                ' A category without a setting for this country is ignored for this organ row.
                Dim setting As KbnSetting = GetSettings(country, classCd).FirstOrDefault(Function(s) s.KbnCd = kbn)
                If setting Is Nothing Then
                    Continue For
                End If

                ' Cat 3 is never judged by cut-off. It is only summed per organ key below.
                If kbn = CODE_KBN_CATEGORY_3 Then
                    ' Organs are grouped by their summary code. Components listing different
                    ' organs under the same summary are therefore added together.
                    Dim key As String = SummaryZouki(organ(2))
                    ' The key is created even when the content is below KRYO_VALUE, so it appears
                    ' in the loop below with a possibly zero sum.
                    If Not cat3Sum.ContainsKey(key) Then
                        cat3Sum(key) = 0D
                        cat3Rows(key) = New List(Of String())
                    End If
                    If comp.Ratio >= setting.Kryo Then
                        cat3Sum(key) += comp.Ratio
                        ' The row already carries the summary organ code in slot 2, not the
                        ' component's own organ code.
                        cat3Rows(key).Add(New String() {thKbn, kbn, key, organ(3)})
                        parts.Add(comp.Label & " Cat 3 (" & key & ")")
                    End If
                    Continue For
                End If

                ' Two-step example with LIMIT_VALUE1 1 and LIMIT_VALUE2 10: 12% keeps the
                ' component's category, 5% gives Cat 2, and 0.5% gives nothing.
                If setting.TwoStep = TWO_STEP_LIMIT_RANGE_TRUE Then
                    If comp.Ratio >= setting.Limit(2) Then
                        mixKbn = kbn
                    ElseIf comp.Ratio >= setting.Limit(1) Then
                        mixKbn = CODE_KBN_CATEGORY_2
                    End If
                ElseIf comp.Ratio >= setting.UsedValue Then
                    mixKbn = kbn
                End If

                ' Below the limit the organ row contributes nothing. It is still named in the
                ' basis.
                If mixKbn = String.Empty Then
                    parts.Add(comp.Label & " " & KbnLabel(kbn) & " below limit")
                    Continue For
                End If
                worst = Worse(worst, mixKbn)
                ' The row records the mixture category (which may be Cat 2 from the two-step rule)
                ' and the summary organ code.
                rows.Add(New String() {thKbn, mixKbn, SummaryZouki(organ(2)), organ(3)})
                parts.Add(comp.Label & " " & KbnLabel(kbn) & If(organ(2) = String.Empty, "", " organ " & organ(2)) & " → " & KbnLabel(mixKbn))
            Next
        Next

        '区分3: 効果ごとの加算
        For Each key As String In cat3Sum.Keys
            ' Example with the default 20%: two Cat 3 components at 12% under the same summary
            ' organ give 24%, so both rows are added. A single 12% component gives nothing.
            If cat3Sum(key) >= Lim(country, classCd, CODE_KBN_CATEGORY_3, 1, 20D) Then
                worst = Worse(worst, CODE_KBN_CATEGORY_3)
                rows.AddRange(cat3Rows(key))
                parts.Add("Cat 3 sum (" & key & ") " & FormatValue(cat3Sum(key)) & "% → Cat 3")
            End If
        Next

        ' No cut-off hit and no Cat 3 sum reached, so the class has no organ rows.
        If worst = String.Empty Then
            Return NoneJudge(classCd, "STOT cut-off values: " & If(parts.Count = 0, "no classified component", String.Join("; ", parts)) & ".")
        End If

        '臓器・経路のまとめ (one row per category, organ and route; an organ keeps only its most severe category)
        For Each row As String() In rows
            ' Rows without an organ (the class-only fallback) never reach the organ list.
            If row(2) = String.Empty Then
                Continue For
            End If
            ' The row is copied to a local variable so the lambdas below capture this row rather
            ' than the loop variable.
            Dim r As String() = row
            ' An existing row for the same organ and route with an equal or more severe category
            ' wins. A duplicate or weaker row is skipped.
            If judge.Thz.Any(Function(t) t(2) = r(2) AndAlso t(3) = r(3) AndAlso Rank(t(1)) <= Rank(r(1))) Then
                Continue For
            End If
            ' A weaker row for the same organ and route is replaced. Example: a Cat 2 row for
            ' organ X via route R is removed when a Cat 1 row for X via R arrives.
            judge.Thz.RemoveAll(Function(t) t(2) = r(2) AndAlso t(3) = r(3))
            judge.Thz.Add(r)
        Next

        ' ClassifyClass replaces this with CODE_KBN_CATEGORY_EXIST if any Cat 1 to 3 organ row
        ' survives its building-block mapping.
        judge.KbnCd = worst
        judge.Basis = "STOT cut-off values: " & String.Join("; ", parts) & "; mixture " & KbnLabel(worst) & "."
        Return judge
    End Function

    ''' <summary>
    ''' 誤えん有害性 (Cat 1 components summed ≥ LIMIT_VALUE1; viscosity is not stored)
    ''' </summary>
    Private Function JudgeAspiration(ByVal country As String, ByVal classCd As String) As JudgeResult
        ' No KRYO_VALUE filter applies here. Every Cat 1 or Cat 2 component is summed with its
        ' full content.
        Dim judge As New JudgeResult
        Dim sum1 As Decimal = 0D
        Dim sum2 As Decimal = 0D
        Dim parts As New List(Of String)

        For Each comp As Component In components
            Dim kbn As String = comp.Kbn(classCd)
            ' Only plain Cat 1 and Cat 2 codes are summed. Other codes are ignored.
            If kbn = CODE_KBN_CATEGORY_1 Then
                sum1 += comp.Ratio
                parts.Add(comp.Label & " Cat 1")
            ElseIf kbn = CODE_KBN_CATEGORY_2 Then
                sum2 += comp.Ratio
                parts.Add(comp.Label & " Cat 2")
            End If
        Next

        Dim sumText As String = "Aspiration: Cat1 " & FormatValue(sum1) & "%, Cat1+Cat2 " & FormatValue(sum1 + sum2) _
                                & "% (" & String.Join("; ", parts) & "; viscosity not stored)"
        ' The sum1 > 0 guard stops a zero limit from firing without Cat 1 content.
        If sum1 > 0 AndAlso sum1 >= Lim(country, classCd, CODE_KBN_CATEGORY_1, 1, 10D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_1
        ElseIf sum1 + sum2 > 0 AndAlso sum1 + sum2 >= Lim(country, classCd, CODE_KBN_CATEGORY_2, 1, 10D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_2
        Else
            Return NoneJudge(classCd, sumText & ": below the limits.")
        End If

        ' The basis states that viscosity was not considered, whichever category was chosen.
        judge.Basis = sumText & " → " & KbnLabel(judge.KbnCd) & "."
        Return judge
    End Function

    ''' <summary>
    ''' 水生環境有害性 (summation method with M-factors)
    ''' </summary>
    ''' <param name="prefix">LC50_ (acute) or NOEC_ (chronic)</param>
    ''' <param name="mColumn">M-factor column</param>
    ''' <remarks>
    ''' Acute: Cat 1: ΣM×C1 ≥ L; Cat 2: ΣM×10×C1 + C2 ≥ L; Cat 3: ΣM×100×C1 + 10×C2 + C3 ≥ L.
    ''' Chronic adds Cat 4: C1 + C2 + C3 + C4 ≥ L. L is LIMIT_VALUE1 (25). A component without a
    ''' stored category is placed by its lowest LC50 or NOEC (with rapid degradability).
    ''' </remarks>
    Private Function JudgeAquatic(ByVal country As String, ByVal classCd As String, ByVal prefix As String, ByVal mColumn As String) As JudgeResult
        ' The tiers are checked from most severe down, each using the weighted sums of the more
        ' severe tiers.
        Dim judge As New JudgeResult
        ' The class code alone decides whether the chronic thresholds and the Cat 4 rule apply.
        Dim isChronic As Boolean = (classCd = GHS_BNRI_SUISEI_MANSEI)
        Dim c1 As Decimal = 0D
        Dim c2 As Decimal = 0D
        Dim c3 As Decimal = 0D
        Dim sumAll As Decimal = 0D
        Dim parts As New List(Of String)

        For Each comp As Component In components
            Dim kbn As String = comp.Kbn(classCd)
            ' A component without a stored category gets one derived from its LC50 or NOEC data.
            ' It may come out as String.Empty or Not classified, and then contributes nothing.
            If IsNoData(kbn) Then
                kbn = AquaticKbnFromData(comp, prefix, isChronic)
            End If
            ' KRYO_VALUE is looked up for the stored or derived category. An empty category
            ' usually has no setting, so it passes with 0.
            If comp.Ratio < Kryo(country, classCd, kbn) Then
                Continue For
            End If

            ' The M-factor applies only to Cat 1 content.
            Dim m As Decimal = comp.Value(mColumn)
            ' A missing or non-positive M-factor counts as 1.
            If m <= 0 Then
                m = 1D
            End If

            Select Case kbn
                Case CODE_KBN_CATEGORY_1
                    c1 += comp.Ratio * m
                    parts.Add(comp.Label & " Cat 1 M=" & FormatValue(m))
                Case CODE_KBN_CATEGORY_2
                    c2 += comp.Ratio
                    parts.Add(comp.Label & " Cat 2")
                Case CODE_KBN_CATEGORY_3
                    c3 += comp.Ratio
                    parts.Add(comp.Label & " Cat 3")
                ' Cat 4 content is only listed here. It enters the sums solely through sumAll.
                Case CODE_KBN_CATEGORY_4
                    parts.Add(comp.Label & " Cat 4")
            End Select
            ' sumAll adds the plain content of Cat 1 to 4 components, without the M-factor, for
            ' the chronic Cat 4 rule.
            If {CODE_KBN_CATEGORY_1, CODE_KBN_CATEGORY_2, CODE_KBN_CATEGORY_3, CODE_KBN_CATEGORY_4}.Contains(kbn) Then
                sumAll += comp.Ratio
            End If
        Next

        Dim sumText As String = If(isChronic, "Chronic", "Acute") & " aquatic summation: M×Cat1 " & FormatValue(c1) _
                                & "%, 10×M×Cat1+Cat2 " & FormatValue(WEIGHT * c1 + c2) _
                                & "%, 100×M×Cat1+10×Cat2+Cat3 " & FormatValue(WEIGHT * WEIGHT * c1 + WEIGHT * c2 + c3) _
                                & "% (" & String.Join("; ", parts) & ")"

        ' Example with L = 25: Cat 1 at 0.5% with M 10 gives c1 = 5, below 25. With Cat 2 at 20%,
        ' the next check gives 10×5 + 20 = 70, which reaches 25, so the result is Cat 2.
        If c1 > 0 AndAlso c1 >= Lim(country, classCd, CODE_KBN_CATEGORY_1, 1, 25D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_1
        ElseIf WEIGHT * c1 + c2 > 0 AndAlso WEIGHT * c1 + c2 >= Lim(country, classCd, CODE_KBN_CATEGORY_2, 1, 25D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_2
        ElseIf WEIGHT * WEIGHT * c1 + WEIGHT * c2 + c3 > 0 _
               AndAlso WEIGHT * WEIGHT * c1 + WEIGHT * c2 + c3 >= Lim(country, classCd, CODE_KBN_CATEGORY_3, 1, 25D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_3
        ElseIf isChronic AndAlso sumAll > 0 AndAlso sumAll >= Lim(country, classCd, CODE_KBN_CATEGORY_4, 1, 25D) Then
            '区分4: 区分1+2+3+4 の合計 (M を掛けない)
            judge.KbnCd = CODE_KBN_CATEGORY_4
        Else
            ' NoneJudge tests the stored categories only. A component whose category was derived
            ' from data does not by itself make the result Not classified.
            Return NoneJudge(classCd, sumText & ": below the limits.")
        End If

        ' The basis shows the three weighted sums, even when Cat 4 decided.
        judge.Basis = sumText & " → " & KbnLabel(judge.KbnCd) & "."
        Return judge
    End Function

    ''' <summary>
    ''' 可燃性ガス (Le Chatelier from the components' flammable limits)
    ''' </summary>
    ''' <remarks>
    ''' LFLmix = 100 / Σ(Ci/LFLi), UFLmix = 100 / Σ(Ci/UFLi). Not flammable when LFLmix ≥ 100;
    ''' Cat 1 when LFLmix ≤ LIMIT_VALUE1 (13) or the range ≥ LIMIT_VALUE2 (12); else Cat 2.
    ''' </remarks>
    Private Function JudgeFlammableGas(ByVal country As String, ByVal classCd As String) As JudgeResult
        ' The result follows Le Chatelier over the components that have a lower flammable limit.
        ' The range rule uses the upper limits where stored.
        Dim judge As New JudgeResult
        Dim sumLow As Decimal = 0D
        Dim sumHigh As Decimal = 0D
        Dim parts As New List(Of String)

        For Each comp As Component In components
            Dim low As Decimal = comp.Value("KNEN_INKA_GAS_LOW")
            Dim high As Decimal = comp.Value("KNEN_INKA_GAS_HIGH")
            ' A component without a lower limit is left out of both sums entirely. Its content
            ' acts as inert, which raises the mixture's LFL.
            If low <= 0 Then
                Continue For
            End If
            sumLow += comp.Ratio / low
            ' A component with a lower limit but no upper limit adds nothing to the UFL sum.
            If high > 0 Then
                sumHigh += comp.Ratio / high
            End If
            parts.Add(comp.Label & " LFL " & FormatValue(low) & " UFL " & FormatValue(high))
        Next

        ' No usable data gives no data directly, instead of NoneJudge.
        If sumLow = 0 Then
            judge.KbnCd = CODE_KBN_CATEGORY_NO_DATA_AVAILABLE
            judge.Basis = "Flammable gas: no component with flammable limits."
            Return judge
        End If

        ' Example: 50% at LFL 5 and 50% at LFL 15 give a sum of 10 + 3.333, so LFL = 100 / 13.333
        ' = 7.5, which is Cat 1. With only 10% of an LFL 5 gas, the sum is 2 and LFL = 50.
        Dim lfl As Decimal = 100D / sumLow
        ' UFL stays at 100 when no component has an upper limit.
        Dim ufl As Decimal = 100D
        If sumHigh > 0 Then
            ' UFL is capped at 100.
            ufl = Math.Min(100D, 100D / sumHigh)
        End If

        ' A computed LFL of 100 or more cannot be reached in air, so the result is Not classified.
        If lfl >= 100D Then
            judge.KbnCd = CODE_KBN_CATEGORY_OUT_OF_CATEGORY
        ElseIf lfl <= Lim(country, classCd, CODE_KBN_CATEGORY_1, 1, 13D) OrElse ufl - lfl >= Lim(country, classCd, CODE_KBN_CATEGORY_1, 2, 12D) Then
            judge.KbnCd = CODE_KBN_CATEGORY_1
        Else
            judge.KbnCd = CODE_KBN_CATEGORY_2
        End If
        judge.Basis = "Flammable gas (Le Chatelier): LFL " & FormatValue(lfl) & " vol%, UFL " & FormatValue(ufl) _
                      & " vol% (" & String.Join("; ", parts) & ") → " & KbnLabel(judge.KbnCd) & "."
        Return judge
    End Function

    ''' <summary>
    ''' 引火性液体 (the liquid product's flash point and initial boiling point, else its UN packing group)
    ''' </summary>
    ''' <remarks>
    ''' FP &lt; 23 °C: IBP ≤ 35 °C Cat 1, else Cat 2; 23 ≤ FP ≤ 60 Cat 3; 60 &lt; FP ≤ 93 Cat 4; above
    ''' 93 not classified. Without both values, packing group I/II/III gives Cat 1/2/3. Another
    ''' physical state, or neither datum, is not derivable.
    ''' </remarks>
    Private Function JudgeFlammableLiquid() As JudgeResult
        Dim judge As New JudgeResult
        Dim fp As Decimal
        Dim ibp As Decimal
        Dim packingKbn As String() = {CODE_KBN_CATEGORY_1, CODE_KBN_CATEGORY_2, CODE_KBN_CATEGORY_3}
        Dim packing As Integer = -1
        ' packing stays -1 when no UN number is chosen or its packing group is none of I, II and
        ' III.
        If unNo IsNot Nothing Then
            packing = Array.IndexOf({YOUKI_TOKYU_I, YOUKI_TOKYU_II, YOUKI_TOKYU_III}, unNo.youkiTokyu)
        End If

        ' Only a liquid product is judged. Any other physical state is not derivable.
        If product.buturiJyotai <> BTRI_JTAI_EKITAI Then
            Return NotDerivable()
        End If

        ' Both values must parse in invariant culture. If only one is stored, the packing group
        ' decides.
        If Decimal.TryParse(product.inkaTen, NumberStyles.Float, CultureInfo.InvariantCulture, fp) _
           AndAlso Decimal.TryParse(product.syoryuTen, NumberStyles.Float, CultureInfo.InvariantCulture, ibp) Then
            If fp < INKATEN_KBN2 Then
                ' Example: a flash point of 18 with an initial boiling point of 40 gives Cat 2.
                ' The same flash point with a boiling point of 35 gives Cat 1.
                judge.KbnCd = If(ibp <= SYORYUTEN_KBN1, CODE_KBN_CATEGORY_1, CODE_KBN_CATEGORY_2)
            ElseIf fp <= INKATEN_KBN3 Then
                judge.KbnCd = CODE_KBN_CATEGORY_3
            ElseIf fp <= INKATEN_KBN4 Then
                judge.KbnCd = CODE_KBN_CATEGORY_4
            Else
                judge.KbnCd = CODE_KBN_CATEGORY_OUT_OF_CATEGORY
            End If
            judge.Basis = "Flammable liquid: flash point " & FormatValue(fp) & " °C, initial boiling point " & FormatValue(ibp) _
                          & " °C → " & KbnLabel(judge.KbnCd) & "."
        ElseIf packing >= 0 Then
            ' Example: packing group II gives Cat 2.
            judge.KbnCd = packingKbn(packing)
            judge.Basis = "Flammable liquid: UN " & unNo.unNo & " packing group " & unNo.youkiTokyu & " → " & KbnLabel(judge.KbnCd) & "."
        Else
            ' Neither temperature pair nor packing group gives no data, not Not classified.
            Return NotDerivable()
        End If
        Return judge
    End Function

    ''' <summary>
    ''' 酸化性ガス (Σ Ci × oxygen equivalence coefficient against SINEN_HANTEI_KBN_NUM)
    ''' </summary>
    ''' <remarks>An oxidizing gas component without its own coefficient takes DEFAULT_SANSO_KEISU.</remarks>
    Private Function JudgeOxidizingGas(ByVal classCd As String) As JudgeResult
        Dim judge As New JudgeResult
        Dim total As Decimal = 0D
        Dim parts As New List(Of String)

        For Each comp As Component In components
            ' The component's stored coefficient. -1 when absent.
            Dim keisu As Decimal = comp.Value("SANSO_TORYO_KEISU")
            ' A Cat 1 component without its own coefficient takes DEFAULT_SANSO_KEISU.
            If keisu <= 0 AndAlso CATEGORY1_LIST.Contains(comp.Kbn(classCd)) Then
                keisu = DEFAULT_SANSO_KEISU
            End If
            ' Components that are neither Cat 1 nor have a coefficient are treated as
            ' non-oxidizing and left out.
            If keisu <= 0 Then
                Continue For
            End If
            ' Each contributing component adds its content times its coefficient.
            total += comp.Ratio * keisu
            parts.Add(comp.Label & " Ci " & FormatValue(keisu))
        Next

        ' Without any contributing component the result is no data rather than Not classified.
        If parts.Count = 0 Then
            judge.KbnCd = CODE_KBN_CATEGORY_NO_DATA_AVAILABLE
            judge.Basis = "Oxidizing gas: no component with an oxygen equivalence coefficient."
            Return judge
        End If

        ' The comparison is strict. A total equal to SINEN_HANTEI_KBN_NUM is Not classified.
        If total > SINEN_HANTEI_KBN_NUM Then
            judge.KbnCd = CODE_KBN_CATEGORY_1
        Else
            judge.KbnCd = CODE_KBN_CATEGORY_OUT_OF_CATEGORY
        End If
        judge.Basis = "Oxidizing gas: ΣCi×xi = " & FormatValue(total) & " against " & FormatValue(SINEN_HANTEI_KBN_NUM) _
                      & " (" & String.Join("; ", parts) & ") → " & KbnLabel(judge.KbnCd) & "."
        Return judge
    End Function
#End Region

#Region "判定補助"
    ''' <summary>
    ''' 物理化学的危険性は成分から算出できない (a physical class without applicable data)
    ''' </summary>
    Private Function NotDerivable() As JudgeResult
        ' Used for physical classes that have no rule, or whose product state or data do not fit
        ' the rule.
        Dim judge As New JudgeResult
        judge.KbnCd = CODE_KBN_CATEGORY_NO_DATA_AVAILABLE
        judge.Basis = "Physical hazard: not derivable from the components' data (test data of the mixture needed)."
        Return judge
    End Function

    ''' <summary>
    ''' 区分なしの結果 (Not classified when a component has data for the class, else no data)
    ''' </summary>
    Private Function NoneJudge(ByVal classCd As String, ByVal basis As String) As JudgeResult
        Dim judge As New JudgeResult
        ' Any component with a real code for the class, even Not classified, makes the result Not
        ' classified. Only when every component is empty, no data or nothing does the result
        ' become no data.
        If components.Any(Function(c) Not IsNoData(c.Kbn(classCd))) Then
            judge.KbnCd = CODE_KBN_CATEGORY_OUT_OF_CATEGORY
        Else
            judge.KbnCd = CODE_KBN_CATEGORY_NO_DATA_AVAILABLE
        End If
        ' The trailing period is trimmed so the arrow follows the sentence. For example, "…: below
        ' the limits." becomes "…: below the limits → Not classified."
        judge.Basis = basis.TrimEnd("."c) & " → " & KbnLabel(judge.KbnCd) & "."
        Return judge
    End Function

    ''' <summary>
    ''' ビルディングブロックの適用 (follows REP_KBN_CD while the category is not adopted)
    ''' </summary>
    Private Function ApplyBlock(ByVal country As String, ByVal classCd As String, ByVal kbnCd As String) As String
        Dim result As String = kbnCd
        ' At most five replacements are made. A chain of REP_KBN_CD entries that loops back on
        ' itself therefore ends.
        For i As Integer = 1 To 5
            Dim kbn As String = result
            Dim setting As KbnSetting = GetSettings(country, classCd).FirstOrDefault(Function(s) s.KbnCd = kbn)
            ' The search stops at a category with no setting, an adopted category, or an empty
            ' replacement. That category is the result.
            If setting Is Nothing OrElse setting.BuildingBlock <> BUILDING_BLOCK_FALSE OrElse setting.RepKbnCd = String.Empty Then
                Exit For
            End If
            result = setting.RepKbnCd
        Next
        Return result
    End Function

    ''' <summary>国・分類の区分設定 (none gives an empty list)</summary>
    Private Function GetSettings(ByVal country As String, ByVal classCd As String) As List(Of KbnSetting)
        ' A country or class missing from the XML gives an empty list. Lim then returns its
        ' defaults, Kryo returns 0, and the cut-off rules find no setting.
        If blockConfig.ContainsKey(country) AndAlso blockConfig(country).ContainsKey(classCd) Then
            Return blockConfig(country)(classCd)
        End If
        Return New List(Of KbnSetting)
    End Function

    ''' <summary>濃度限界 LIMIT_VALUEn (not set gives the GHS default passed in)</summary>
    Private Function Lim(ByVal country As String, ByVal classCd As String, ByVal kbnCd As String, ByVal no As Integer, ByVal defaultValue As Decimal) As Decimal
        ' Only the first setting with this category code is used.
        Dim setting As KbnSetting = GetSettings(country, classCd).FirstOrDefault(Function(s) s.KbnCd = kbnCd)
        ' Example: Lim(country, classCd, CODE_KBN_CATEGORY_2, 1, 10D) returns 10 when there is no
        ' Cat 2 setting or its LIMIT_VALUE1 is unset.
        If setting Is Nothing OrElse setting.Limit(no) < 0 Then
            Return defaultValue
        End If
        Return setting.Limit(no)
    End Function

    ''' <summary>考慮する含有率 KRYO_VALUE (not set gives 0)</summary>
    Private Function Kryo(ByVal country As String, ByVal classCd As String, ByVal kbnCd As String) As Decimal
        ' With no setting for the category (including String.Empty), the minimum is 0, so every
        ' component passes.
        Dim setting As KbnSetting = GetSettings(country, classCd).FirstOrDefault(Function(s) s.KbnCd = kbnCd)
        If setting Is Nothing Then
            Return 0D
        End If
        Return setting.Kryo
    End Function

    ''' <summary>急性毒性の値の列</summary>
    Private Function AteColumn(ByVal classCd As String) As String
        Select Case classCd
            Case GHS_BNRI_KEIKO
                Return "KYUSEI_DOKUSE_KEIKO"
            Case GHS_BNRI_KEIHI
                Return "KYUSEI_DOKUSE_KEIHI"
            Case GHS_BNRI_KYUNYU_GAS
                Return "KYUSEI_DOKUSE_GAS"
            Case GHS_BNRI_KYUNYU_JYOKI
                Return "KYUSEI_DOKUSE_JYOUKI2"
            Case Else
                ' The dust/mist column is also returned for any class not listed above.
                Return "KYUSEI_FUNJIN_MISUTO"
        End Select
    End Function

    ''' <summary>データなし (no row, no data, not selected)</summary>
    Private Shared Function IsNoData(ByVal kbnCd As String) As Boolean
        ' All three codes mean there is nothing to classify from. NoneJudge, the unknown-share
        ' rule and the aquatic derivation all test through this function.
        Return kbnCd = String.Empty OrElse kbnCd = CODE_KBN_CATEGORY_NO_DATA_AVAILABLE OrElse kbnCd = CODE_KBN_CATEGORY_NOTHING
    End Function

    ''' <summary>加成性が成り立たない成分 (acid, base, inorganic salt, aldehyde, phenol, surfactant)</summary>
    Private Function IsNoAdditivity(ByVal comp As Component) As Boolean
        ' Any one of the six flags is enough.
        Return comp.Flag("SAN") OrElse comp.Flag("ENKI") OrElse comp.Flag("MUKI") OrElse comp.Flag("ARUDEHIDO") _
               OrElse comp.Flag("FUENOL") OrElse comp.Flag("KAIMEN_SONOTA")
    End Function

    ''' <summary>極端なpH (acid pH ≤ 2, base pH ≥ 11.5)</summary>
    Private Function IsExtremePh(ByVal comp As Component) As Boolean
        Dim ph As Decimal = comp.Value("PH")
        ' A component without a stored pH is never extreme, whatever its flags.
        If ph < 0 Then
            Return False
        End If
        ' Example: a SAN-flagged component at pH 1.5 is extreme. A component at pH 12 is extreme
        ' only with the ENKI flag.
        Return (comp.Flag("SAN") AndAlso ph <= PH_SAN) OrElse (comp.Flag("ENKI") AndAlso ph >= PH_ENKI)
    End Function

    ''' <summary>
    ''' 水生環境有害性の区分をデータから求める (lowest LC50 or NOEC of fish, crustacea, algae)
    ''' </summary>
    Private Function AquaticKbnFromData(ByVal comp As Component, ByVal prefix As String, ByVal isChronic As Boolean) As String
        Dim values As New List(Of Decimal)
        ' Only Dksi column names are scanned, and a column counts when it starts with the given
        ' prefix.
        For Each column As String In comp.Dksi.Keys
            If column.StartsWith(prefix) AndAlso comp.Value(column) > 0 Then
                values.Add(comp.Value(column))
            End If
        Next
        ' No usable value leaves the category empty, so the component is ignored by the aquatic
        ' sums.
        If values.Count = 0 Then
            Return String.Empty
        End If

        ' The lowest value across all matching columns decides.
        Dim lowest As Decimal = values.Min
        If Not isChronic Then
            ' Acute example: a lowest LC50 of 5 gives Cat 2, and 150 gives Not classified.
            If lowest <= 1D Then Return CODE_KBN_CATEGORY_1
            If lowest <= 10D Then Return CODE_KBN_CATEGORY_2
            If lowest <= 100D Then Return CODE_KBN_CATEGORY_3
        ElseIf comp.Dksi.ContainsKey("KYUSOKU_BUNKAI_UM") AndAlso comp.Dksi("KYUSOKU_BUNKAI_UM") = KYUSOKU_BUNKAI_UM_TRUE Then
            ' Example with rapid degradability: a NOEC of 0.05 gives Cat 2, and 0.5 gives Cat 3.
            If lowest <= 0.01D Then Return CODE_KBN_CATEGORY_1
            If lowest <= 0.1D Then Return CODE_KBN_CATEGORY_2
            If lowest <= 1D Then Return CODE_KBN_CATEGORY_3
        Else
            ' Example without rapid degradability: a NOEC of 0.5 gives Cat 2, and there is no Cat
            ' 3 in this branch.
            If lowest <= 0.1D Then Return CODE_KBN_CATEGORY_1
            If lowest <= 1D Then Return CODE_KBN_CATEGORY_2
        End If
        ' Reached when the lowest value is above every threshold of the chosen branch.
        Return CODE_KBN_CATEGORY_OUT_OF_CATEGORY
    End Function

    ''' <summary>臓器のまとめ先 (organ summary XML; not listed: the organ itself)</summary>
    Private Function SummaryZouki(ByVal zoukiCd As String) As String
        ' The empty organ code of fallback rows also passes through here unless the XML maps it.
        If zoukiSummary.ContainsKey(zoukiCd) Then
            Return zoukiSummary(zoukiCd)
        End If
        Return zoukiCd
    End Function

    ''' <summary>区分の重さ (smaller is more severe)</summary>
    Private Shared Function Rank(ByVal kbnCd As String) As Integer
        ' The position in this array is the rank. Sub-categories come before plain Cat 1, and 2A
        ' comes before plain 2, which comes before 2B.
        Dim order As String() = {CODE_KBN_CATEGORY_1A, CODE_KBN_CATEGORY_1B, CODE_KBN_CATEGORY_1C, CODE_KBN_CATEGORY_1, _
                                 CODE_KBN_CATEGORY_2A, CODE_KBN_CATEGORY_2, CODE_KBN_CATEGORY_2B, CODE_KBN_CATEGORY_3, _
                                 CODE_KBN_CATEGORY_4, CODE_KBN_CATEGORY_5, CODE_KBN_CATEGORY_JYUNYU}
        Dim index As Integer = Array.IndexOf(order, kbnCd)
        ' Codes not in the list, including not-classified and no-data codes, rank 99 and lose to
        ' every listed category.
        If index < 0 Then
            Return 99
        End If
        Return index
    End Function

    ''' <summary>より重い区分</summary>
    Private Shared Function Worse(ByVal kbn1 As String, ByVal kbn2 As String) As String
        ' An empty first code means nothing found yet. On equal rank the existing code is kept.
        ' Example: Worse(CODE_KBN_CATEGORY_2, CODE_KBN_CATEGORY_1B) returns 1B, since rank 1 is
        ' below rank 5.
        If kbn1 = String.Empty OrElse Rank(kbn2) < Rank(kbn1) Then
            Return kbn2
        End If
        Return kbn1
    End Function

    ''' <summary>区分の表示 (basis text)</summary>
    Private Shared Function KbnLabel(ByVal kbnCd As String) As String
        ' These labels appear in every basis. Localize translates them through the "Cat ", "Not
        ' classified" and similar entries of JA_TERMS.
        Select Case kbnCd
            Case CODE_KBN_CATEGORY_1 : Return "Cat 1"
            Case CODE_KBN_CATEGORY_1A : Return "Cat 1A"
            Case CODE_KBN_CATEGORY_1B : Return "Cat 1B"
            Case CODE_KBN_CATEGORY_1C : Return "Cat 1C"
            Case CODE_KBN_CATEGORY_2 : Return "Cat 2"
            Case CODE_KBN_CATEGORY_2A : Return "Cat 2A"
            Case CODE_KBN_CATEGORY_2B : Return "Cat 2B"
            Case CODE_KBN_CATEGORY_3 : Return "Cat 3"
            Case CODE_KBN_CATEGORY_4 : Return "Cat 4"
            Case CODE_KBN_CATEGORY_5 : Return "Cat 5"
            Case CODE_KBN_CATEGORY_JYUNYU : Return "Lactation"
            Case CODE_KBN_CATEGORY_OUT_OF_CATEGORY : Return "Not classified"
            Case CODE_KBN_CATEGORY_NOT_APPLICABLE : Return "Not applicable"
            Case CODE_KBN_CATEGORY_NO_DATA_AVAILABLE : Return "Classification not possible"
            ' An unknown code stays visible in the basis as its raw code.
            Case Else : Return "code " & kbnCd
        End Select
    End Function

    ''' <summary>数値の表示</summary>
    Private Shared Function FormatValue(ByVal value As Decimal) As String
        ' Up to four decimals, invariant culture. Example: 7.5 gives "7.5", and 33.333333 gives
        ' "33.3333".
        Return value.ToString("0.####", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>数値への変換 (empty or not a number gives the default)</summary>
    Private Shared Function ToDecimal(ByVal value As Object, ByVal defaultValue As Decimal) As Decimal
        Dim result As Decimal
        ' Nothing and DBNull give the default.
        If value Is Nothing OrElse IsDBNull(value) Then
            Return defaultValue
        End If
        ' Parsing uses invariant culture with NumberStyles.Float, which allows a decimal point and
        ' exponent but not thousands separators. "1e3" gives 1000, while "1,000" gives the
        ' default.
        If Decimal.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, result) Then
            Return result
        End If
        Return defaultValue
    End Function

    ''' <summary>子要素の文字列 (none gives String.Empty)</summary>
    Private Shared Function ElementText(ByVal parent As XElement, ByVal name As String) As String
        ' Only a direct child element counts. Surrounding whitespace in its text is trimmed.
        Dim element As XElement = parent.Element(name)
        If element Is Nothing Then
            Return String.Empty
        End If
        Return element.Value.Trim
    End Function

    ''' <summary>配列をリストにする (Nothing gives an empty list)</summary>
    Private Shared Function ToSafeList(Of T)(ByVal items As IEnumerable(Of T)) As List(Of T)
        ' Lets GhsAssistance work on result arrays that were never filled.
        If items Is Nothing Then
            Return New List(Of T)
        End If
        Return items.ToList
    End Function
#End Region

#Region "結果設定"
    ''' <summary>分類結果の設定 (updates the country's class row or adds one)</summary>
    Private Sub SetGhs(ByVal list As List(Of GmnSihnGhsInfo.SihnGhsInfo), ByVal country As String, ByVal classCd As String, ByVal kbnCd As String)
        ' The first row for the country and class is updated. A new row is appended when none
        ' exists.
        Dim item As GmnSihnGhsInfo.SihnGhsInfo = list.FirstOrDefault(Function(g) g.bnriCountryCd = country AndAlso g.classCd = classCd)
        If item Is Nothing Then
            item = New GmnSihnGhsInfo.SihnGhsInfo
            item.bnriCountryCd = country
            item.classCd = classCd
            list.Add(item)
        End If
        ' Only the category is written. Other fields of an existing row are left unchanged.
        item.kbnCd = kbnCd
    End Sub

    ''' <summary>根拠の設定 (updates the country's class row or adds one)</summary>
    Private Sub SetKnkyo(ByVal list As List(Of GmnSihnGhsInfo.SihnKnkyoInfo), ByVal country As String, ByVal classCd As String, ByVal basis As String)
        ' Keyed the same way as SetGhs, so each country and class has one basis row.
        Dim item As GmnSihnGhsInfo.SihnKnkyoInfo = list.FirstOrDefault(Function(k) k.bnriCountryCd = country AndAlso k.classCd = classCd)
        If item Is Nothing Then
            item = New GmnSihnGhsInfo.SihnKnkyoInfo
            item.bnriCountryCd = country
            item.classCd = classCd
            list.Add(item)
        End If
        ' The basis is localized here, once, after ClassifyClass has appended any building-block
        ' note.
        item.konkyoNaiyo = Localize(basis)
    End Sub

    ''' <summary>
    ''' 根拠の言語 (SIHN_KNKYO_MST is kept per LANG_CD and the screens show the current language's row:
    ''' for Japanese, "1", the English terms of the basis are replaced, longest first)
    ''' </summary>
    Private Function Localize(ByVal basis As String) As String
        ' Any language code other than "1" keeps the English text.
        If langCd <> "1" Then
            Return basis
        End If
        Dim result As String = basis
        ' Longer terms are replaced first, so "Skin, additivity not applicable
        ' (acid/base/pH/other)" is translated before its shorter prefix, and "Cat " before "Cat".
        ' For example, "Cat 2" becomes "区分2".
        For Each term As String() In JA_TERMS.OrderByDescending(Function(t) t(0).Length)
            ' String.Replace is ordinal and case-sensitive, so only exact English terms are
            ' replaced.
            result = result.Replace(term(0), term(1))
        Next
        Return result
    End Function

    ''' <summary>根拠の日本語表記 {English, 日本語}</summary>
    Private Shared ReadOnly JA_TERMS As String()() = { _
        New String() {"Physical hazard: not derivable from the components' data (test data of the mixture needed)", "物理化学的危険性: 成分のデータからは判定できない（混合物の試験データが必要）"}, _
        New String() {"Building block not adopted by country", "ビルディングブロック不採用 分類国"}, _
        New String() {"Acute toxicity additivity", "急性毒性 加算式"}, _
        New String() {"no component with an ATE or category", "ATE又は区分のある成分なし"}, _
        New String() {"conversion value", "換算値"}, _
        New String() {"% deducted", "% を補正"}, _
        New String() {"unknown", "未知成分"}, _
        New String() {" from ", " 成分: "}, _
        New String() {"Skin, additivity not applicable (acid/base/pH/other)", "皮膚 加算法が適用できない成分（酸・塩基・pH等）"}, _
        New String() {"Skin, additivity not applicable", "皮膚 加算法が適用できない成分"}, _
        New String() {"Eye, additivity not applicable (acid/base/pH/other)", "眼 加算法が適用できない成分（酸・塩基・pH等）"}, _
        New String() {"Eye, additivity not applicable", "眼 加算法が適用できない成分"}, _
        New String() {"Skin summation", "皮膚 加算法"}, _
        New String() {"Eye summation", "眼 加算法"}, _
        New String() {"(eye/skin)", "（眼/皮膚）"}, _
        New String() {"below the limits", "限界値未満"}, _
        New String() {"below limit", "限界値未満"}, _
        New String() {"STOT cut-off values", "特定標的臓器毒性 濃度限界"}, _
        New String() {"Cut-off values", "濃度限界"}, _
        New String() {"no classified component", "分類された成分なし"}, _
        New String() {" organ ", " 臓器 "}, _
        New String() {"sum (", "合計 ("}, _
        New String() {"mixture", "混合物"}, _
        New String() {"Aspiration", "誤えん有害性"}, _
        New String() {"viscosity not stored", "動粘性率は未登録"}, _
        New String() {"Chronic aquatic summation", "水生環境有害性 長期 加算法"}, _
        New String() {"Acute aquatic summation", "水生環境有害性 短期 加算法"}, _
        New String() {"Flammable liquid", "引火性液体"}, _
        New String() {"initial boiling point", "初留点"}, _
        New String() {"flash point", "引火点"}, _
        New String() {"packing group", "容器等級"}, _
        New String() {"UN ", "国連番号 "}, _
        New String() {"Flammable gas: no component with flammable limits", "可燃性ガス: 燃焼範囲のある成分なし"}, _
        New String() {"Flammable gas (Le Chatelier)", "可燃性ガス（ルシャトリエ）"}, _
        New String() {"Oxidizing gas: no component with an oxygen equivalence coefficient", "酸化性ガス: 酸素等価係数のある成分なし"}, _
        New String() {"Oxidizing gas", "酸化性ガス"}, _
        New String() {" against ", " 判定値 "}, _
        New String() {"Not classified", "区分外"}, _
        New String() {"Not applicable", "分類対象外"}, _
        New String() {"Classification not possible", "分類できない"}, _
        New String() {"Lactation", "授乳影響"}, _
        New String() {"Cat ", "区分"}, _
        New String() {"Cat", "区分"}, _
        New String() {"code ", "コード "}}

    ''' <summary>標的臓器の追加 (RENBAN numbered per country and TH_KBN)</summary>
    Private Sub AddThz(ByVal list As List(Of GmnSihnGhsInfo.SihnThzInfo), ByVal country As String, ByVal judge As JudgeResult)
        ' The rows arrive already merged per organ and route by JudgeStot and mapped by
        ' ClassifyClass.
        For Each row As String() In judge.Thz
            ' The row is copied to a local variable so the Where lambda captures this row.
            Dim r As String() = row
            Dim item As New GmnSihnGhsInfo.SihnThzInfo
            item.bnriCountryCd = country
            ' The country name field receives the same code as the country code.
            item.bnriCountry = country
            item.thKbn = r(0)
            ' The sequence number is one more than the rows already held for this country and
            ' exposure kind. Example: with two rows present the new one gets "3". GhsAssistance
            ' clears the country first, so numbering restarts at 1.
            item.renban = (list.Where(Function(t) t.bnriCountryCd = country AndAlso t.thKbn = r(0)).Count + 1).ToString
            item.kbnCd = r(1)
            item.zoukiCd = r(2)
            ' An empty route is stored as "0".
            item.keiroCd = If(r(3) = String.Empty, "0", r(3))
            list.Add(item)
        Next
    End Sub
#End Region

End Class
