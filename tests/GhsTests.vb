Imports System.Reflection
Imports InfoInterface

''' <summary>
''' GHS分類 (GHS.GhsManager.GhsAssistance): 製品 PRD005 の「分類実行」から、混合物の規則ごとに。
''' Substances are rows of the office "1"; countries: "1" Japan (JIS Z 7252), "2" UN GHS (GHS/config/BlockConfig.xml).
''' Category codes: 8 Cat1, 9 1A, 10 1B, 11 1C, 12 Cat2, 13 2A, 14 2B, 15 Cat3, 16 Cat4, 17 Cat5,
''' 32 not classified, 34 no data, 35 classified (see target organs).
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class GhsTests

    Private Shared ReadOnly ProductAsm As Assembly = GetType(Product.PRD005).Assembly
    Private Const AnyStatic As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static
    Private Const AnyInstance As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    <SetUp>
    Public Sub SetUp()
        TestSupport.ResetPrograms()
        TestSupport.NewDatabase()
        TestSupport.Query("UPDATE OPTION_MST SET LANG_CD = @p0", "2")
    End Sub

    <TearDown>
    Public Sub TearDown()
        Using w As New DialogWatcher()
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                f.Close()
            Next
            Application.RaiseIdle(EventArgs.Empty)
        End Using
    End Sub

#Region "データ"
    ''' <summary>物質: "classCd=kbnCd" ごとに BST_GHS_MST の行 (office "1")</summary>
    Private Shared Sub Bst(ByVal no As String, ParamArray ghs() As String)
        TestSupport.Query("INSERT INTO BST_KHN_MST (BST_NO) VALUES (@p0)", no)
        For Each lang As String In {"1", "2"}
            TestSupport.Query("INSERT INTO BST_NAME_MST (LANG_CD, BST_NO, BST_NAME) VALUES (@p0, @p1, @p2)", lang, no, "Substance " & no)
        Next
        For Each item As String In ghs
            Dim kv = item.Split("="c)
            TestSupport.Query("INSERT INTO BST_GHS_MST (BST_NO, SYUTEN_CD, CLASS_CD, KBN_CD) VALUES (@p0, '1', @p1, @p2)", no, kv(0), kv(1))
        Next
    End Sub

    ''' <summary>毒性データ: 列名と値 (BST_DKSI_MST の1行)</summary>
    Private Shared Sub Dksi(ByVal no As String, ByVal column As String, ByVal value As Decimal, Optional ByVal column2 As String = Nothing, Optional ByVal value2 As Decimal = 0D)
        Dim cols As String = column & If(column2 Is Nothing, "", ", " & column2)
        Dim vals As String = "@p1" & If(column2 Is Nothing, "", ", @p2")
        TestSupport.Query("INSERT INTO BST_DKSI_MST (BST_NO, SYUTEN_CD, " & cols & ") VALUES (@p0, '1', " & vals & ")", no, value, value2)
    End Sub

    ''' <summary>標的臓器 (BST_THZ_MST)</summary>
    Private Shared Sub Thz(ByVal no As String, ByVal thKbn As Integer, ByVal renban As Integer, ByVal kbn As String, ByVal zouki As String, ByVal keiro As String)
        TestSupport.Query("INSERT INTO BST_THZ_MST (BST_NO, SYUTEN_CD, TH_KBN, RENBAN, KBN_CD, ZOUKI_CD, KEIRO_CD) VALUES (@p0, '1', @p1, @p2, @p3, @p4, @p5)", _
                          no, thKbn, renban, kbn, zouki, keiro)
    End Sub

    ''' <summary>組成: "BST_NO:含有率"</summary>
    Private Shared Function Sosei(ByVal parts() As String) As GmnSihnSsiInfo.SsiInfo()
        Return parts.Select(Function(p) New GmnSihnSsiInfo.SsiInfo With { _
            .BstNo = p.Split(":"c)(0), .GanyuRitu = p.Split(":"c)(1), .KanzanRitu = "0", .Syuten = "1"}).ToArray
    End Function

    ''' <summary>GhsAssistance を両国で直接実行する</summary>
    Private Shared Function Classify(ParamArray parts() As String) As GmnSihnGhsInfo
        Return ClassifyProduct(New GmnSihnInfo, Nothing, parts)
    End Function

    ''' <summary>基本情報 (物理的状態・引火点・初留点) と国連番号情報のある製品を両国で分類する</summary>
    Private Shared Function ClassifyProduct(ByVal khn As GmnSihnInfo, ByVal unNo As SihnUnNoInfo, ParamArray parts() As String) As GmnSihnGhsInfo
        Dim info As New ProductGmnInfo
        info.gmnSihnInfo = khn
        info.gmnSihnUnNoInfo = unNo
        info.gmnSihnSsiInfo = New GmnSihnSsiInfo With {.soseiJoho = Sosei(parts)}
        info.gmnSihnGhsInfo = New GmnSihnGhsInfo
        Dim acc As New Common.DbAccess
        acc.SqlConnect()
        Try
            Assert.IsTrue(New GHS.GhsManager().GhsAssistance(New List(Of String) From {"1", "2"}, Common.IoPathManager.BlockConfigXmlPath, _
                                                              Common.IoPathManager.ZoukiSummaryXmlPath, acc, info))
        Finally
            acc.SqlClose()
        End Try
        Return info.gmnSihnGhsInfo
    End Function

    Private Shared Function Kbn(ByVal ghs As GmnSihnGhsInfo, ByVal country As String, ByVal classCd As String) As String
        Return ghs.ghsInf.First(Function(g) g.bnriCountryCd = country AndAlso g.classCd = classCd).kbnCd
    End Function

    Private Shared Function Basis(ByVal ghs As GmnSihnGhsInfo, ByVal country As String, ByVal classCd As String) As String
        Return ghs.knkyoInf.First(Function(k) k.bnriCountryCd = country AndAlso k.classCd = classCd).konkyoNaiyo
    End Function

    ''' <summary>Product の ScreenParameter (Friend Module)</summary>
    Private Shared Function Screen(ByVal name As String) As PropertyInfo
        Return ProductAsm.GetType("Product.ScreenParameter").GetProperty(name, AnyStatic)
    End Function

    ''' <summary>画面の準備は呼び出し元が接続した ScreenParameter.DbAcc で行う (PRD004 のように)</summary>
    Private Shared Sub WithDb(ByVal work As Action)
        Dim acc As New Common.DbAccess
        Screen("DbAcc").SetValue(Nothing, acc)
        acc.SqlConnect()
        Try
            work()
        Finally
            acc.SqlClose()
            Screen("DbAcc").SetValue(Nothing, Nothing)
        End Try
    End Sub

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
        Application.RaiseIdle(EventArgs.Empty)
    End Sub
#End Region

#Region "PRD005"
    ''' <summary>
    ''' The job's product, classified with PRD005's button for both countries and saved by PRD006's Entry:
    ''' skin 1B 3% + skin 2 20%: 3 &lt; 5, 10×3+20 = 50 ≥ 10 → skin Cat 2; eye Cat 1 3% ≥ 3 → eye Cat 1;
    ''' oral ATE 100 at 10%, unknown 3+20+3 = 26% &gt; 10 → ATEmix = (100−26)/(10/100) = 740 → Cat 4;
    ''' carcinogen 1B 0.05% &lt; 0.1, Cat 2 0.2%: Japan limit 0.1 → Cat 2, UN limit 1.0 → not classified;
    ''' aquatic acute/chronic Cat 1, M 10, 3%: 30 ≥ 25 → Cat 1. No at the confirmation changes nothing.
    ''' </summary>
    <Test, Timeout(180000)>
    Public Sub PRD005_classifies_the_product_for_each_country_and_PRD006_saves_it()
        Bst("00000000001", "206=10", "207=8")
        Bst("00000000002", "206=12", "207=13")
        Bst("00000000003", "201=15") : Dksi("00000000003", "KYUSEI_DOKUSE_KEIKO", 100D)
        Bst("00000000004", "211=10")
        Bst("00000000005", "211=12")
        Bst("00000000006", "301=8", "302=8") : Dksi("00000000006", "DOKUSEI_JYORITSU_KYUUSEI", 10D, "DOKUSEI_JYORITSU_CHOUKI", 10D)
        Bst("00000000007", "201=32")

        Dim createInfo = ProductAsm.GetType("Product.ProductModule").GetMethod("CreateProductGmnInfo", AnyStatic)
        Dim gmnMode = ProductAsm.GetType("Product.ScreenParameter").GetNestedType("GMN_MODE", AnyStatic)
        Screen("LangCode").SetValue(Nothing, "2")
        Screen("GmnMode").SetValue(Nothing, [Enum].Parse(gmnMode, "insertMode"))
        Dim info As ProductGmnInfo = Nothing
        WithDb(Sub() info = CType(createInfo.Invoke(Nothing, New Object() {"2"}), ProductGmnInfo))
        info.gmnSihnInfo.prodName = "GHS mixture"
        info.gmnSihnSsiInfo.soseiJoho = Sosei({"00000000007:63.75", "00000000002:20", "00000000003:10", "00000000001:3", _
                                               "00000000006:3", "00000000005:0.2", "00000000004:0.05"})
        Screen("GmnInfo").SetValue(Nothing, info)

        Dim w As New DialogWatcher()
        Try
            Dim prd005 As New Product.PRD005
            prd005.SetEventStart()   ' held by the calling screen's click, as PRD004 does
            WithDb(Sub() GetType(Product.PRD005).GetMethod("reflectionGmn", AnyInstance).Invoke(prd005, Nothing))
            prd005.SetEventEndNoneIdle()
            prd005.Show()
            Application.RaiseIdle(EventArgs.Empty)

            Dim before = info.gmnSihnGhsInfo.ghsInf.Select(Function(g) g.bnriCountryCd & g.classCd & "=" & g.kbnCd).ToArray
            w.Answers.Enqueue(DialogResult.No)
            Click(prd005, "btnBunruiZikkou")
            CollectionAssert.AreEqual(before, info.gmnSihnGhsInfo.ghsInf.Select(Function(g) g.bnriCountryCd & g.classCd & "=" & g.kbnCd).ToArray, "No changes nothing")
            Assert.IsTrue(info.gmnSihnGhsInfo.knkyoInf.All(Function(k) String.IsNullOrEmpty(k.konkyoNaiyo)))

            Click(prd005, "btnBunruiZikkou")
            Dim ghs = info.gmnSihnGhsInfo
            For Each country As String In {"1", "2"}
                Assert.AreEqual("16", Kbn(ghs, country, "201"), "oral " & country)
                Assert.AreEqual("12", Kbn(ghs, country, "206"), "skin " & country)
                Assert.AreEqual("8", Kbn(ghs, country, "207"), "eye " & country)
                Assert.AreEqual("8", Kbn(ghs, country, "301"), "aquatic acute " & country)
                Assert.AreEqual("8", Kbn(ghs, country, "302"), "aquatic chronic " & country)
                Assert.AreEqual("34", Kbn(ghs, country, "101"), "explosives " & country)
            Next
            Assert.AreEqual("12", Kbn(ghs, "1", "211"))
            Assert.AreEqual("32", Kbn(ghs, "2", "211"))
            StringAssert.Contains("ATEmix = 740", Basis(ghs, "1", "201"))
            StringAssert.Contains("00000000005 0.2% Cat 2 ≥ 0.1%", Basis(ghs, "1", "211"))
            Dim combo = CType(prd005.Controls.Find("cmbBnriCountry", True)(0), ComboBox)
            Assert.AreEqual("1", CStr(combo.SelectedValue))

            ' PRD005's label button stores the screen and fetches the phrases, then PRD006 shows them.
            Dim prd006 As New Product.PRD006
            prd006.SetEventStart()
            WithDb(Sub()
                       GetType(Product.PRD005).GetMethod("PutGmnData", AnyInstance, Nothing, Type.EmptyTypes, Nothing).Invoke(prd005, Nothing)
                       GetType(Product.PRD005).GetMethod("GetPhraseData", AnyInstance).Invoke(prd005, Nothing)
                       GetType(Product.PRD006).GetMethod("reflectionGmn", AnyInstance).Invoke(prd006, Nothing)
                   End Sub)
            prd006.SetEventEndNoneIdle()
            prd006.Show()
            Application.RaiseIdle(EventArgs.Empty)
            Click(prd006, "btnEntry")
        Finally
            w.Dispose()
        End Try

        Dim saved = TestSupport.Query("SELECT BNRI_COUNTRY_CD, KBN_CD FROM SIHN_GHS_MST WHERE PROD_NO = @p0 AND CLASS_CD = '211' ORDER BY BNRI_COUNTRY_CD", info.gmnSihnInfo.prodNo)
        CollectionAssert.AreEqual({"12", "32"}, saved.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("KBN_CD"))).ToArray)
        Assert.AreEqual(1, TestSupport.Query("SELECT * FROM SIHN_KNKYO_MST WHERE PROD_NO = @p0 AND CLASS_CD = '201' AND BNRI_COUNTRY_CD = '2'", info.gmnSihnInfo.prodNo).Rows.Count)

        ' TestAPIGHS reloads the saved product, classifies and saves again: the 0.2% carcinogen now 1B → 1B in both (≥ 0.1).
        TestSupport.Query("UPDATE BST_GHS_MST SET KBN_CD = '10' WHERE BST_NO = '00000000005'")
        Dim api As Object = Activator.CreateInstance(ProductAsm.GetType("Product.TestAPIGHS"))
        Assert.IsTrue(CBool(api.GetType().GetMethod("TestRun", AnyInstance).Invoke(api, New Object() {info.gmnSihnInfo.prodNo})))
        saved = TestSupport.Query("SELECT KBN_CD FROM SIHN_GHS_MST WHERE PROD_NO = @p0 AND CLASS_CD = '211' ORDER BY BNRI_COUNTRY_CD", info.gmnSihnInfo.prodNo)
        CollectionAssert.AreEqual({"10", "10"}, saved.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("KBN_CD"))).ToArray)
        ' TestAPIGHS works in Japanese (LANG_CD 1): the basis is kept per language and written in it.
        Dim ja = TestSupport.Query("SELECT KONKYO_NAIYO FROM SIHN_KNKYO_MST WHERE LANG_CD = '1' AND PROD_NO = @p0 AND BNRI_COUNTRY_CD = '2' AND CLASS_CD = '211'", info.gmnSihnInfo.prodNo)
        Assert.AreEqual("濃度限界: 00000000005 0.2% 区分1B ≥ 0.1%; 00000000004 0.05% 区分1B < 0.1% → 区分1B.", CStr(ja.Rows(0)(0)))
    End Sub

    <Test, Timeout(60000)>
    Public Sub No_composition_returns_False_and_changes_nothing()
        Dim info As New ProductGmnInfo
        info.gmnSihnSsiInfo = New GmnSihnSsiInfo With {.soseiJoho = New GmnSihnSsiInfo.SsiInfo() {}}
        info.gmnSihnGhsInfo = New GmnSihnGhsInfo
        Assert.IsFalse(New GHS.GhsManager().GhsAssistance(New List(Of String) From {"1"}, Common.IoPathManager.BlockConfigXmlPath, _
                                                           Common.IoPathManager.ZoukiSummaryXmlPath, New Common.DbAccess, info))
        Assert.IsNull(info.gmnSihnGhsInfo.ghsInf)
    End Sub
#End Region

#Region "規則"
    ''' <summary>
    ''' Additivity: A oral ATE 200 at 30%, B oral Cat 3 (conversion value 100) at 10%, C not classified 60%:
    ''' 100/ATEmix = 30/200 + 10/100 = 0.25 → 400 → Cat 4. Dermal: A Cat 2 (conversion 50) at 30%, the rest
    ''' unknown 70% &gt; 10: ATEmix = (100−70)/(30/50) = 50 → Cat 1 (≤ 50).
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub Acute_toxicity_additivity_uses_ATE_conversion_values_and_unknown_correction()
        Bst("00000000001", "201=15", "202=12") : Dksi("00000000001", "KYUSEI_DOKUSE_KEIKO", 200D)
        Bst("00000000002", "201=15")
        Bst("00000000003", "201=32")
        Dim ghs = Classify("00000000001:30", "00000000002:10", "00000000003:60")
        Assert.AreEqual("16", Kbn(ghs, "2", "201"))
        StringAssert.Contains("ATEmix = 400", Basis(ghs, "2", "201"))
        Assert.AreEqual("8", Kbn(ghs, "2", "202"))
        StringAssert.Contains("unknown 70% deducted", Basis(ghs, "2", "202"))
    End Sub

    ''' <summary>
    ''' Skin: 1A 2% + 1C 3%: Σ = 5 → Cat 1, 1A alone 2 &lt; 5, 1A+1B 2 &lt; 5, 1A+1B+1C 5 → 1C.
    ''' Eye: those two count as eye Cat 1: 5 ≥ 3 → Cat 1.
    ''' Second mix, skin Cat 2 at 4%: 10×0+4 = 4: ≥ 1 → Cat 3 in UN GHS; Japan does not adopt skin Cat 3 → 32.
    ''' Eye 2A 5% + 2B 6%: 11 ≥ 10 → 2A (2B only when all are 2B); 2B 12% alone → 2B.
    ''' Acid flagged pH 1 at 1.5% (additivity not applicable, ≥ 1%) → skin Cat 1.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub Skin_and_eye_summation_with_weighting_subcategories_and_no_additivity()
        Bst("00000000001", "206=9")
        Bst("00000000002", "206=11")
        Bst("00000000003", "206=12", "207=13")
        Bst("00000000004", "207=14")
        Bst("00000000005")
        TestSupport.Query("UPDATE BST_KHN_MST SET SAN = 1, PH = 1 WHERE BST_NO = '00000000005'")
        Dim ghs = Classify("00000000001:2", "00000000002:3", "00000000009:95")
        Assert.AreEqual("11", Kbn(ghs, "2", "206"))
        Assert.AreEqual("8", Kbn(ghs, "2", "207"))

        ghs = Classify("00000000003:4", "00000000004:6", "00000000009:90")
        Assert.AreEqual("15", Kbn(ghs, "2", "206"))
        Assert.AreEqual("32", Kbn(ghs, "1", "206"))
        Assert.AreEqual("13", Kbn(ghs, "2", "207"), "4% 2A + 6% 2B = 10 ≥ 10")
        ghs = Classify("00000000004:12", "00000000009:88")
        Assert.AreEqual("14", Kbn(ghs, "2", "207"))

        ghs = Classify("00000000005:1.5", "00000000009:98.5")
        Assert.AreEqual("8", Kbn(ghs, "2", "206"))
        StringAssert.Contains("additivity not applicable", Basis(ghs, "2", "206"))
    End Sub

    ''' <summary>
    ''' Cut-offs: skin sensitiser 1A 0.1% ≥ 0.1 → 1A; mutagen Cat 2 0.5% &lt; 1 → not classified;
    ''' reproductive Cat 1B 0.2%: Japan limit 0.1 → 1B, UN limit 0.3 → not classified; lactation 0.3% ≥ 0.3 → lactation.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub Cut_off_values_per_country()
        Bst("00000000001", "209=9")
        Bst("00000000002", "210=12")
        Bst("00000000003", "212=10", "213=31")
        Dim ghs = Classify("00000000001:0.1", "00000000002:0.5", "00000000003:0.3")
        Assert.AreEqual("9", Kbn(ghs, "2", "209"))
        Assert.AreEqual("32", Kbn(ghs, "2", "210"))
        Assert.AreEqual("31", Kbn(ghs, "2", "213"))
        ghs = Classify("00000000003:0.2")
        Assert.AreEqual("10", Kbn(ghs, "1", "212"))
        Assert.AreEqual("32", Kbn(ghs, "2", "212"))
    End Sub

    ''' <summary>
    ''' STOT single exposure: Cat 1 liver/oral 5% (1 ≤ 5 &lt; 10 → Cat 2), Cat 3 respiratory irritation 15% + 10%
    ''' (Σ 25 ≥ 20 → Cat 3, one row), Cat 3 narcotic 12% (&lt; 20, no row) → 35 with rows {2, liver, oral}, {3, 1, 0}.
    ''' Repeated: Cat 1 central nervous system (3, summarised as 4 nervous system)/oral 12% ≥ 10 → Cat 1.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub STOT_carries_organs_and_routes_into_the_product()
        Bst("00000000001", "214=8") : Thz("00000000001", 1, 1, "8", "6", "1")
        Bst("00000000002", "214=15") : Thz("00000000002", 1, 1, "15", "1", "0")
        Bst("00000000003", "214=15") : Thz("00000000003", 1, 1, "15", "1", "0")
        Bst("00000000004", "214=15", "215=8") : Thz("00000000004", 1, 1, "15", "2", "0") : Thz("00000000004", 2, 1, "8", "3", "1")
        Dim ghs = Classify("00000000001:5", "00000000002:15", "00000000003:10", "00000000004:12")
        For Each country As String In {"1", "2"}
            Dim c As String = country
            Assert.AreEqual("35", Kbn(ghs, c, "214"))
            Assert.AreEqual("35", Kbn(ghs, c, "215"))
            Dim rows = ghs.ghsThzInf.Where(Function(t) t.bnriCountryCd = c).Select(Function(t) t.thKbn & "/" & t.kbnCd & "/" & t.zoukiCd & "/" & t.keiroCd).ToArray
            CollectionAssert.AreEquivalent({"1/12/6/1", "1/15/1/0", "2/8/4/1"}, rows)
        Next
        StringAssert.Contains("Cat 3 sum (1) 25% → Cat 3", Basis(ghs, "2", "214"))
    End Sub

    ''' <summary>
    ''' Acute: Cat 1 with M 10 at 2%: 2×10 = 20 &lt; 25; 10×20 = 200 ≥ 25 → Acute Cat 2.
    ''' Chronic: no stored category, NOEC 0.005 mg/l rapidly degradable → Cat 1 (≤ 0.01), M 1, 30% ≥ 25 → Chronic Cat 1.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub Aquatic_summation_with_M_factors_and_data()
        Bst("00000000001", "301=8") : Dksi("00000000001", "DOKUSEI_JYORITSU_KYUUSEI", 10D)
        Bst("00000000002") : Dksi("00000000002", "NOEC_GYORUI", 0.005D, "KYUSOKU_BUNKAI_UM", 2D)
        Dim ghs = Classify("00000000001:2", "00000000002:30", "00000000009:68")
        Assert.AreEqual("12", Kbn(ghs, "1", "301"))
        StringAssert.Contains("M=10", Basis(ghs, "1", "301"))
        Assert.AreEqual("8", Kbn(ghs, "1", "302"))

        ' Chronic: NOEC 0.5 rapidly degradable → Cat 3 at 20% (< 25), stored Cat 4 at 10%: 20 + 10 = 30 ≥ 25 → Chronic Cat 4.
        Bst("00000000003") : Dksi("00000000003", "NOEC_SORUI", 0.5D, "KYUSOKU_BUNKAI_UM", 2D)
        Bst("00000000004", "302=16")
        ghs = Classify("00000000003:20", "00000000004:10", "00000000009:70")
        Assert.AreEqual("16", Kbn(ghs, "2", "302"))
    End Sub

    ''' <summary>
    ''' Oral ATE 2500 at 80% + not classified 20%: 100/ATEmix = 80/2500 → 3125 → Cat 5 in UN GHS;
    ''' Japan does not adopt acute Cat 5 (BUILDING_BLOCK 0, REP_KBN_CD 32) → not classified.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub A_category_the_country_does_not_adopt_is_replaced()
        Bst("00000000001") : Dksi("00000000001", "KYUSEI_DOKUSE_KEIKO", 2500D)
        Bst("00000000002", "201=32")
        Dim ghs = Classify("00000000001:80", "00000000002:20")
        Assert.AreEqual("17", Kbn(ghs, "2", "201"))
        Assert.AreEqual("32", Kbn(ghs, "1", "201"))
        StringAssert.Contains("not adopted by country 1: Cat 5 → Not classified", Basis(ghs, "1", "201"))
    End Sub

    ''' <summary>
    ''' Flammable liquid from the liquid product's own data: FP 15 °C &lt; 23 and IBP 80 °C &gt; 35 → Cat 2 in both
    ''' countries; FP 70 °C (60 &lt; FP ≤ 93) → Cat 4, which both adopt; without FP and IBP, UN 1993 packing group Ⅲ →
    ''' Cat 3; with neither, or for a solid, not derivable (34) as before.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub Flammable_liquid_from_flash_point_and_boiling_point_else_packing_group()
        Bst("00000000001", "201=15")
        Dim liquid = Function(fp As String, ibp As String) New GmnSihnInfo With {.buturiJyotai = "2", .inkaTen = fp, .syoryuTen = ibp}
        Dim ghs = ClassifyProduct(liquid("15", "80"), Nothing, "00000000001:100")
        Assert.AreEqual("12", Kbn(ghs, "1", "106"))
        Assert.AreEqual("12", Kbn(ghs, "2", "106"))
        StringAssert.Contains("flash point 15 °C, initial boiling point 80 °C → Cat 2", Basis(ghs, "2", "106"))
        Assert.AreEqual("16", Kbn(ClassifyProduct(liquid("70", "150"), Nothing, "00000000001:100"), "1", "106"))
        Dim packingGroup As New SihnUnNoInfo With {.unNo = "1993", .youkiTokyu = "Ⅲ"}
        ghs = ClassifyProduct(liquid("", ""), packingGroup, "00000000001:100")
        Assert.AreEqual("15", Kbn(ghs, "2", "106"))
        StringAssert.Contains("UN 1993 packing group Ⅲ → Cat 3", Basis(ghs, "2", "106"))
        Assert.AreEqual("34", Kbn(ClassifyProduct(liquid("15", ""), Nothing, "00000000001:100"), "2", "106"))
        Dim solid As New GmnSihnInfo With {.buturiJyotai = "3", .inkaTen = "15", .syoryuTen = "80"}
        Assert.AreEqual("34", Kbn(ClassifyProduct(solid, packingGroup, "00000000001:100"), "2", "106"))
    End Sub

    ''' <summary>
    ''' The gas rules only for a gas: LFL 5 / UFL 15 vol% at 100% → LFLmix 5 ≤ 13 → flammable gas Cat 1, and oxygen
    ''' coefficient 1 × 100 = 100 &gt; 23.5 → oxidizing gas Cat 1; the same composition as a liquid → 34 for both.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub Gas_rules_apply_only_to_a_gas_product()
        Bst("00000000001")
        TestSupport.Query("UPDATE BST_KHN_MST SET KNEN_INKA_GAS_LOW = 5, KNEN_INKA_GAS_HIGH = 15, SANSO_TORYO_KEISU = 1")
        Dim ghs = ClassifyProduct(New GmnSihnInfo With {.buturiJyotai = "1"}, Nothing, "00000000001:100")
        Assert.AreEqual("8", Kbn(ghs, "2", "102"))
        Assert.AreEqual("8", Kbn(ghs, "2", "104"))
        ghs = ClassifyProduct(New GmnSihnInfo With {.buturiJyotai = "2"}, Nothing, "00000000001:100")
        Assert.AreEqual("34", Kbn(ghs, "2", "102"))
        Assert.AreEqual("34", Kbn(ghs, "2", "104"))
    End Sub

    ''' <summary>
    ''' Category 1 (code 8) of carcinogenicity takes the cut-off of 1A/1B: 0.5% ≥ 0.1 → Cat 1 in both countries;
    ''' 0.05% &lt; 0.1 → not classified.
    ''' </summary>
    <Test, Timeout(60000)>
    Public Sub CMR_Category_1_takes_the_cut_off_of_1A_and_1B()
        Bst("00000000001", "211=8")
        Bst("00000000002", "211=32")
        Dim ghs = Classify("00000000001:0.5", "00000000002:99.5")
        Assert.AreEqual("8", Kbn(ghs, "1", "211"))
        Assert.AreEqual("8", Kbn(ghs, "2", "211"))
        ghs = Classify("00000000001:0.05", "00000000002:99.95")
        Assert.AreEqual("32", Kbn(ghs, "2", "211"))
    End Sub
#End Region

End Class
