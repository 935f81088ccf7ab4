Imports System.Reflection
Imports InfoInterface

''' <summary>
''' ラベル要素: 手で分類した製品の絵表示・注意喚起語・危険有害性情報・注意書き (PRD005 のラベル要素ボタン、
''' PRD006)、その規則 (Phrase.PhraseManager)。画面はプログラムと同じく既定インスタンスの reflectionGmn と
''' PerformClick で動かす。物質は Chemical の ChemicalInsert、製品は ProductModule で登録する。
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class PhraseTests

    Private Shared ReadOnly Asm As Assembly = GetType(Product.Main).Assembly
    Private Shared ReadOnly ChemAsm As Assembly = GetType(Chemical.Main).Assembly
    ''' <summary>
    ''' Names of the Product default-instance forms that TearDown clears, so that the next Screen
    ''' call for each name builds a new form and not one left over from an earlier test.
    ''' </summary>
    Private Shared ReadOnly Screens As String() = {"PRD001", "PRD002", "PRD004", "PRD005", "PRD006", "PRD007"}
    ''' <summary>
    ''' Created fresh in SetUp and disposed in TearDown; the tests read its Messages and queue
    ''' DialogResults in its Answers before a click that raises a dialog.
    ''' </summary>
    Private _watcher As DialogWatcher

#Region "準備"
    <SetUp>
    Public Sub SetUp()
        TestSupport.NewDatabase()
        _watcher = New DialogWatcher()
    End Sub

    <TearDown>
    Public Sub TearDown()
        _watcher.Dispose()
        ' OpenForms is copied with ToList first, because closing a form removes it from that
        ' collection, and changing a collection while For Each walks it throws.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' The property is looked up per form type and set only where the type declares it;
            ' other forms are simply closed.
            If f.GetType().GetProperty("AutoFormClose") IsNot Nothing Then f.GetType().GetProperty("AutoFormClose").SetValue(f, True)
            f.Close()
        Next
        Application.RaiseIdle(EventArgs.Empty)
        ' My.Forms is a NonPublic static property of the Product assembly's MyProject, so it is
        ' reached by reflection; each default-instance property set to Nothing is rebuilt by
        ' My.Forms on its next read.
        Dim forms = Asm.GetType("Product.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        For Each name In Screens
            forms.GetType().GetProperty(name).SetValue(forms, Nothing)
        Next
        ' ScreenParameter holds static state that outlives a test, so the connection, screen info
        ' and mode are reset here.
        Param("DbAcc") = Nothing
        Param("GmnInfo") = Nothing
        Param("GmnMode") = 0
    End Sub

    ''' <summary>ScreenParameter (Friend) of Product.</summary>
    Private Shared Property Param(ByVal name As String) As Object
        Get
            Return Asm.GetType("Product.ScreenParameter").GetProperty(name).GetValue(Nothing)
        End Get
        Set(ByVal value As Object)
            Dim p = Asm.GetType("Product.ScreenParameter").GetProperty(name)
            ' PropertyInfo.SetValue does not convert an Integer to an enum type, so a value such
            ' as the 0 that TearDown passes for GmnMode is turned into the enum first.
            If p.PropertyType.IsEnum Then value = [Enum].ToObject(p.PropertyType, value)
            p.SetValue(Nothing, value)
        End Set
    End Property

    ''' <summary>
    ''' Reading a My.Forms property creates the form if none exists, so this both finds an open
    ''' screen and makes a new one after TearDown.
    ''' </summary>
    Private Shared Function Screen(ByVal name As String) As Form
        Dim forms = Asm.GetType("Product.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    ''' <summary>
    ''' A Type target means a static method, invoked with Nothing as instance. The first method
    ''' found with that name and that many parameters is used, whatever the argument types; First
    ''' throws when there is none.
    ''' </summary>
    Private Shared Function CallFriend(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim m = t.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Private Shared Function Modul(ByVal name As String, ParamArray args() As Object) As Object
        Return CallFriend(Asm.GetType("Product.ProductModule"), name, args)
    End Function

    ''' <summary>
    ''' Each of three rounds runs queued window messages and then the Idle handlers, so work queued
    ''' by a click or selection has finished before the test asserts.
    ''' </summary>
    Private Shared Sub Pump()
        For i = 1 To 3
            Application.DoEvents()
            Application.RaiseIdle(EventArgs.Empty)
        Next
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Find searches all nested children; index 0 throws when no control has that name, and
        ' CType throws when the control is not of type T.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks a button as a user does, on its tab page.</summary>
    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        Dim btn = Ctl(Of Button)(f, name)
        Dim parent As Control = btn.Parent
        ' Walks up through every enclosing TabPage, selecting each in its TabControl, so nested
        ' tabs are opened too; PerformClick raises Click only when the button can be selected,
        ' which a control on a hidden tab page cannot.
        While parent IsNot Nothing
            If TypeOf parent Is TabPage Then CType(parent.Parent, TabControl).SelectedTab = CType(parent, TabPage)
            parent = parent.Parent
        End While
        btn.PerformClick()
        Pump()
    End Sub

    Private Shared Sub Choose(ByVal f As Form, ByVal name As String, ByVal value As String)
        ' SelectedValue works only on a data-bound ComboBox with a ValueMember; Pump then lets the
        ' screen's change handlers run.
        Ctl(Of ComboBox)(f, name).SelectedValue = value
        Pump()
    End Sub

    Private Shared Function Codes(ByVal f As Form, ByVal grid As String) As List(Of String)
        ' Returns the first cell of each row as text, in display order, which is what the ordering
        ' assertions compare.
        Return Ctl(Of DataGridView)(f, grid).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToList()
    End Function

    ''' <summary>A substance (ChemicalInsert, office 1) and a product of it (ProductModule), as the programs save them.</summary>
    Private Shared Sub AddProduct(ByVal prodNo As String)
        ' One DbAccess is put in both the Chemical and the Product ScreenParameter, so the
        ' substance inserts and the ProductModule calls run on the same connection.
        Dim sp = ChemAsm.GetType("Chemical.ScreenParameter").GetProperty("DbAcc")
        Dim db As New Common.DbAccess()
        sp.SetValue(Nothing, db)
        Param("DbAcc") = db
        Param("LangCode") = "1"
        db.SqlConnect()
        Try
            Dim ins As New Chemical.ChemicalInsert With {.NowSystemDate = Date.Now}
            ins.UpdateTransaction("0000000001")
            Dim bst As New BstInfo With {.bstNo = "0000000001", .casNo = "64-17-5", .bstName = "Solvent A"}
            ins.InsertBstKhn(bst)
            ins.InsertBstName(bst, "1")
            ins.InsertBstName(bst, "2")
            ' A single GHS row for the substance; the product below is made of it alone at 100.
            ins.InsertBstGhs(New List(Of BstGhsInfo) From {New BstGhsInfo With {.bstNo = "0000000001", .syutenCd = "1", .classCd = "106", .kbnCd = "32"}})

            ' Only the product steps run in this transaction; when one throws, Commit is skipped
            ' and Finally still closes the connection.
            db.StartTransaction(IsolationLevel.ReadCommitted)
            Dim info = CType(Modul("CreateProductGmnInfo", "1"), ProductGmnInfo)
            info.gmnSihnInfo.prodNo = prodNo
            info.gmnSihnInfo.prodName = "LabelTest"
            info.gmnSihnSsiInfo.soseiJoho = {New GmnSihnSsiInfo.SsiInfo With {.BstNo = "0000000001", .CasNo = "64-17-5", .BstName = "Solvent A", .GanyuRitu = "100", .KanzanRitu = "0", .Syuten = "1"}}
            ' The default GHS and label data are added to info before InsertProduct, so the saved
            ' product carries them.
            Modul("AddDefGhsData", info, "1")
            Modul("AddDefLabelData", info, "1")
            Modul("InsertProduct", info, "1")
            db.Commit()
        Finally
            db.SqlClose()
            ' Both parameters are cleared so the screens opened later set up their own connection.
            sp.SetValue(Nothing, Nothing)
            Param("DbAcc") = Nothing
        End Try
    End Sub

    ''' <summary>What Main does before PRD001, then the product opened for update: PRD001, PRD002, PRD005.</summary>
    Private Shared Function OpenPrd005(ByVal prodNo As String) As Form
        ' The connection stays open only for the start-up reads and reflectionGmn; it is closed
        ' and the parameter cleared before PRD001 is shown.
        Param("DbAcc") = New Common.DbAccess()
        Dim db = CType(Param("DbAcc"), Common.DbAccess)
        db.SqlConnect()
        Param("LangCode") = New Common.OptionManager(db).GetOptionData().LangCd
        CallFriend(Asm.GetType("Product.ProductModule"), "SetMessageDialogTitle")
        Dim xa As New Common.XmlAccess(Common.XmlAccess.TargetXml.CoreEnvironmentProduct)
        Param("SystemConfigList") = xa.GetSystemConfigList()
        ' The system config list is read into ScreenParameter before the XML access is released.
        xa.XmlLiberating()
        Dim p1 = Screen("PRD001")
        CallFriend(p1, "reflectionGmn")
        db.SqlClose()
        Param("DbAcc") = Nothing
        p1.Show()
        Pump()
        ' Searching by the product number that AddProduct saved puts that product in row 0, which
        ' is ticked and opened for update; the search must return at least one row.
        Ctl(Of TextBox)(p1, "txtProductNo").Text = prodNo
        Click(p1, "btnSearch")
        Dim grid = Ctl(Of DataGridView)(p1, "dgvProductList")
        grid.Rows(0).Cells("productSelect").Value = True
        Click(p1, "btnUpdate")
        ' PRD002's button opens PRD005, which is returned as the default instance.
        Click(Screen("PRD002"), "btnGhsBunruiKekka")
        Return Screen("PRD005")
    End Function

    ''' <summary>Target organ rows on PRD007, opened from the exposure button of PRD005.</summary>
    Private Shared Sub Organ(ByVal p5 As Form, ByVal button As String, ByVal kbnCd As String, ByVal zoukiCd As String)
        Click(p5, button)
        Dim p7 = Screen("PRD007")
        Click(p7, "btnAdd")
        ' The organ codes go straight into the DataTable bound to the grid, not through its cells;
        ' row 0 must be the row that btnAdd just added, so each PRD007 opening adds one row.
        Dim dt = CType(Ctl(Of DataGridView)(p7, "dgvProductTargetOrgan").DataSource, DataTable)
        dt.Rows(0)("KBN_CD") = kbnCd
        dt.Rows(0)("ZOUKI_CD") = zoukiCd
        Click(p7, "btnClose")
    End Sub

    ''' <summary>
    ''' By hand on PRD005, Japan: flammable liquid Cat 2, acute oral Cat 3, skin irritation Cat 2,
    ''' STOT SE Cat 3 (respiratory tract irritation) and STOT RE Cat 1 (liver) on PRD007, every
    ''' other class "not classified" (PRD005 wants each class set); UN GHS: flammable liquid Cat 3.
    ''' </summary>
    Private Shared Sub ClassifyByHand(ByVal p5 As Form)
        Organ(p5, "btnTankaiBakuro", "15", "1")
        Organ(p5, "btnHanpukuBakuro", "8", "6")
        Choose(p5, "cmbInkaseiEkitai", "12")
        Choose(p5, "cmbKeikou", "15")
        Choose(p5, "HifuFusyokuSigekisei", "12")
        ' Each class combo still on "99" gets the first of "32", "33" or "34" in its own data
        ' source, read through the items' Value property; First throws when a combo offers none of
        ' them.
        For Each cmb As ComboBox In CType(CallFriend(p5, "GetComboControls"), IEnumerable(Of ComboBox)).ToList()
            If CStr(cmb.SelectedValue) = "99" Then
                Dim values = CType(cmb.DataSource, IList).Cast(Of Object)().Select(Function(o) CStr(o.GetType().GetProperty("Value").GetValue(o))).ToList()
                cmb.SelectedValue = values.First(Function(v) v = "32" OrElse v = "33" OrElse v = "34")
                Pump()
            End If
        Next
        ' Switching the country combo sets which country the class combos edit: "15" goes to
        ' country "2", and the switch back leaves later steps on country "1".
        Choose(p5, "cmbBnriCountry", "2")
        Choose(p5, "cmbInkaseiEkitai", "15")
        Choose(p5, "cmbBnriCountry", "1")
    End Sub
#End Region

#Region "ジョブ"
    ''' <summary>
    ''' PRD005's label button and PRD006: per country the pictograms, signal word, hazard statements
    ''' in order and precautionary statements; the caution filter; the country switch; Entry saves
    ''' the label (SIHN_LABEL_*) and the preview of the product shows it again.
    ''' </summary>
    <Test, Timeout(180000)>
    Public Sub Label_elements_of_a_product_classified_by_hand_show_on_PRD006_are_saved_and_come_back()
        AddProduct("00000000001")
        Dim p5 = OpenPrd005("00000000001")
        ClassifyByHand(p5)
        Click(p5, "btnLabelElement")
        ' No message may have been shown while the label elements were built.
        CollectionAssert.IsEmpty(_watcher.Messages)
        Dim p6 = Screen("PRD006")
        Assert.IsTrue(p6.Visible)

        ' Japan: the skull covers the exclamation mark of skin and respiratory irritation.
        Assert.AreEqual("危険", Ctl(Of TextBox)(p6, "tctAttention").Text)
        Dim symbols = {"pbSymbol1", "pbSymbol2", "pbSymbol3", "pbSymbol4"}.Select(Function(n) Ctl(Of PictureBox)(p6, n).Image IsNot Nothing).ToArray()
        ' Three pictograms are shown and the fourth box stays empty, matching the three symbol
        ' codes and the empty fourth code kept in GmnInfo below.
        CollectionAssert.AreEqual({True, True, True, False}, symbols)
        ' The label data lives in the shared ProductGmnInfo that the screens keep in
        ' ScreenParameter, one common row per country code.
        Dim common = CType(Param("GmnInfo"), ProductGmnInfo).gmnSihnLabelInfo.sihnLabelCommonInf.First(Function(c) c.bnriCountryCd = "1")
        CollectionAssert.AreEqual({"GHS02", "GHS06", "GHS08", ""}, {common.symbolCd1, common.symbolCd2, common.symbolCd3, common.symbolCd4})
        CollectionAssert.AreEqual({"H225", "H301", "H315", "H335", "H372"}, Codes(p6, "dgvHazards"))
        Assert.AreEqual("長期にわたる、又は反復ばく露による臓器の障害（肝臓）", Ctl(Of DataGridView)(p6, "dgvHazards").Rows(4).Cells(1).Value)
        ' All levels (option default 4): P260 covers P261; each tab holds its own section.
        CollectionAssert.AreEqual({"P210", "P233", "P240", "P241", "P242", "P243", "P260", "P264", "P270", "P271", "P280"}, Codes(p6, "dgvSecurityMeasures"))
        CollectionAssert.Contains(Codes(p6, "dgvFirstAidMeasures"), "P301+P310")
        CollectionAssert.AreEqual({"P403+P233", "P403+P235", "P405"}, Codes(p6, "dgvStorage"))
        CollectionAssert.AreEqual({"P501"}, Codes(p6, "dgvDestruction"))

        ' The caution filter: level 1 keeps the key statements only.
        Choose(p6, "cmbCautionFilter", "1")
        CollectionAssert.AreEqual({"P210", "P260", "P280"}, Codes(p6, "dgvSecurityMeasures"))
        CollectionAssert.IsEmpty(Codes(p6, "dgvStorage"))
        ' The count covers every precautionary tab, not only dgvSecurityMeasures with its 3 rows,
        ' and it matches the 9 rows saved for country "1" below.
        Assert.AreEqual("9", Ctl(Of TextBox)(p6, "txtPrecautionaryCount").Text)

        ' UN GHS: flammable liquid Cat 3 only.
        Choose(p6, "cmbBnriCountry", "2")
        Assert.AreEqual("警告", Ctl(Of TextBox)(p6, "tctAttention").Text)
        CollectionAssert.AreEqual({"H226"}, Codes(p6, "dgvHazards"))
        ' The filter level is kept per country: setting "1" for country "1" left country "2" at
        ' the default "4".
        Assert.AreEqual("4", CStr(Ctl(Of ComboBox)(p6, "cmbCautionFilter").SelectedValue))
        Assert.IsNull(Ctl(Of PictureBox)(p6, "pbSymbol2").Image)

        ' The answer is queued before the click because the confirmation dialog appears while
        ' Entry runs.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(p6, "btnEntry")
        ' Five hazard rows for country "1", one per code shown in dgvHazards; the common row keeps
        ' the chosen filter level "1".
        Assert.AreEqual(5, TestSupport.Query("SELECT * FROM SIHN_LABEL_HZARD_MST WHERE BNRI_COUNTRY_CD = @p0", "1").Rows.Count)
        Assert.AreEqual("1", TestSupport.Query("SELECT ATTENTION_LEVEL FROM SIHN_LABEL_COMMON_MST WHERE BNRI_COUNTRY_CD = @p0", "1").Rows(0)(0).ToString())
        Assert.AreEqual(9, TestSupport.Query("SELECT * FROM SIHN_LABEL_ATTENTION_MST WHERE BNRI_COUNTRY_CD = @p0", "1").Rows.Count)

        ' Opened again (detail = preview): PRD006 shows the stored label as it was saved.
        Dim p1 = Screen("PRD001")
        Click(p1, "btnSearch")
        Dim grid = Ctl(Of DataGridView)(p1, "dgvProductList")
        ' The detail link is taken by calling the grid's CellContentClick handler directly with
        ' the productDetail column of row 0.
        CallFriend(p1, "dgvProductList_CellContentClick", grid, New DataGridViewCellEventArgs(grid.Columns("productDetail").Index, 0))
        Pump()
        Click(Screen("PRD002"), "btnGhsBunruiKekka")
        Click(Screen("PRD005"), "btnLabelElement")
        p6 = Screen("PRD006")
        Assert.AreEqual("危険", Ctl(Of TextBox)(p6, "tctAttention").Text)
        ' The stored level "1" comes back as the filter, and the grids show the rows filtered at
        ' that level.
        Assert.AreEqual("1", CStr(Ctl(Of ComboBox)(p6, "cmbCautionFilter").SelectedValue))
        CollectionAssert.AreEqual({"H225", "H301", "H315", "H335", "H372"}, Codes(p6, "dgvHazards"))
        CollectionAssert.AreEqual({"P210", "P260", "P280"}, Codes(p6, "dgvSecurityMeasures"))
    End Sub
#End Region


#Region "規則"
    Private Shared Function Ghs(ByVal country As String, ByVal classCd As String, ByVal kbnCd As String) As GmnSihnGhsInfo.SihnGhsInfo
        Return New GmnSihnGhsInfo.SihnGhsInfo With {.bnriCountryCd = country, .classCd = classCd, .kbnCd = kbnCd}
    End Function

    Private Shared Function Thz(ByVal country As String, ByVal thKbn As String, ByVal kbnCd As String, ByVal zoukiCd As String) As GmnSihnGhsInfo.SihnThzInfo
        ' keiroCd is always "0" here; only country, kind, category and organ vary between the rows
        ' the tests build.
        Return New GmnSihnGhsInfo.SihnThzInfo With {.bnriCountryCd = country, .thKbn = thKbn, .kbnCd = kbnCd, .zoukiCd = zoukiCd, .keiroCd = "0"}
    End Function

    Private Shared Function Countries(ParamArray codes() As String) As List(Of Phrase.BnriCountry)
        ' Each country gets level "4", the same default the end-to-end test sees, and the list
        ' keeps the order the codes are given in.
        Return codes.Select(Function(c) New Phrase.BnriCountry With {.BnriCountryCd = c, .AttentionLevel = "4"}).ToList()
    End Function

    ''' <summary>Runs f with a PhraseManager on an open connection, as the screens do.</summary>
    Private Shared Function WithPhrase(Of T)(ByVal f As Func(Of Phrase.PhraseManager, Common.DbAccess, T)) As T
        Dim db As New Common.DbAccess()
        db.SqlConnect()
        Try
            Return f(New Phrase.PhraseManager(db), db)
        Finally
            db.SqlClose()
        End Try
    End Function

    Private Shared Function LabelCommon(ByVal ghsList As List(Of GmnSihnGhsInfo.SihnGhsInfo), ByVal thzList As List(Of GmnSihnGhsInfo.SihnThzInfo), ParamArray codes() As String) As List(Of GmnSihnLabelInfo.SihnLabelCommon)
        Return WithPhrase(Function(pm, db) pm.GetLabelCommonList(Countries(codes), ghsList, thzList))
    End Function

    Private Shared Function Symbols(ByVal c As GmnSihnLabelInfo.SihnLabelCommon) As String
        ' Empty symbol codes are left out, so a label with no pictograms gives an empty string.
        Return String.Join(",", {c.symbolCd1, c.symbolCd2, c.symbolCd3, c.symbolCd4}.Where(Function(s) s <> String.Empty))
    End Function

    <Test, Timeout(60000)>
    Public Sub Signal_word_Danger_wins_over_Warning_and_no_category_gives_no_elements()
        Dim ghsList As New List(Of GmnSihnGhsInfo.SihnGhsInfo) From {
            Ghs("1", "206", "12"), Ghs("1", "106", "12"),
            Ghs("2", "206", "12"),
            Ghs("3", "106", "99"), Ghs("3", "201", "32"), Ghs("3", "215", "35")}
        Dim noThz As New List(Of GmnSihnGhsInfo.SihnThzInfo)
        ' Country "1" has two class rows, country "2" only one of them and country "3" none of the
        ' categories that give label elements: the signal words expected are "1", "2" and empty.
        Dim labels = LabelCommon(ghsList, noThz, "1", "2", "3")
        CollectionAssert.AreEqual({"1", "2", ""}, labels.Select(Function(l) l.attentionWordCd))
        Assert.AreEqual("", Symbols(labels(2)))
        Dim none = Countries("3")
        ' The lambda returns 0 only because WithPhrase needs a Func result.
        WithPhrase(Function(pm, db)
                       CollectionAssert.IsEmpty(pm.GetLabelHzardList(none, ghsList, noThz))
                       CollectionAssert.IsEmpty(pm.GetLabelAttentionList(none, ghsList, noThz))
                       Return 0
                   End Function)
    End Sub

    <Test, Timeout(60000)>
    Public Sub Pictogram_precedence_drops_only_the_symbols_a_stronger_one_covers()
        Dim ghsList As New List(Of GmnSihnGhsInfo.SihnGhsInfo) From {
            Ghs("1", "201", "15"), Ghs("1", "206", "12"),
            Ghs("2", "206", "8"), Ghs("2", "207", "13"), Ghs("2", "201", "16"),
            Ghs("3", "206", "8"), Ghs("3", "207", "13"),
            Ghs("4", "208", "8"), Ghs("4", "209", "8"),
            Ghs("5", "209", "8")}
        ' The target-organ row of country "5" adds a pictogram to the one its class row gives, so
        ' both show in the expected "GHS07,GHS08".
        Dim thzList As New List(Of GmnSihnGhsInfo.SihnThzInfo) From {Thz("5", "2", "8", "6")}
        Dim labels = LabelCommon(ghsList, thzList, "1", "2", "3", "4", "5")
        ' Skull covers any exclamation mark; corrosion only that of skin/eye irritation; the health
        ' hazard only when it comes from respiratory sensitization.
        CollectionAssert.AreEqual({"GHS06", "GHS05,GHS07", "GHS05", "GHS08", "GHS07,GHS08"}, labels.Select(Function(l) Symbols(l)))
    End Sub

    <Test, Timeout(60000)>
    Public Sub Hazard_statements_are_ordered_by_country_and_code_covered_ones_dropped_and_organs_merged()
        Dim ghsList As New List(Of GmnSihnGhsInfo.SihnGhsInfo) From {
            Ghs("1", "207", "13"), Ghs("1", "207", "8"), Ghs("1", "201", "16"), Ghs("1", "206", "8"),
            Ghs("2", "207", "13"), Ghs("2", "106", "12")}
        Dim thzList As New List(Of GmnSihnGhsInfo.SihnThzInfo) From {
            Thz("1", "2", "8", "6"), Thz("1", "2", "8", "7"), Thz("1", "1", "15", "1"), Thz("2", "2", "8", "8")}
        ' The countries are given as "2" then "1", and the result follows that list's order, not
        ' the country codes.
        Dim order = Countries("2", "1")
        Dim hazards = WithPhrase(Function(pm, db)
                                     Dim list = pm.GetLabelHzardList(order, ghsList, thzList)
                                     ' PriorityHzard is called on the list itself; the assertion
                                     ' reads the list as it stands after that call.
                                     pm.PriorityHzard(order, list)
                                     Return list
                                 End Function)
        ' H314 covers H318 and H319 in country 1 only.
        CollectionAssert.AreEqual({"2:H225", "2:H319", "2:H372", "1:H302", "1:H314", "1:H335", "1:H372"}, hazards.Select(Function(h) h.bnriCountryCd & ":" & h.hazardCd))

        For Each lang In {"1", "2"}
            Dim texts = WithPhrase(Function(pm, db)
                                       Dim ld As New Common.LanguageData(db)
                                       Dim phrases = ld.GetKbnDataList(lang, "9")
                                       ' Passing "1" merges only country "1" organ rows: its
                                       ' organs "6" and "7" both go into the H372 text, and
                                       ' country "2" organ "8" is left out; H335 keeps its plain
                                       ' text.
                                       pm.MergeHzard(thzList, phrases, ld.GetKbnDataList(lang, "7"), "1")
                                       Return phrases.Where(Function(p) p.Code = "H372" OrElse p.Code = "H335").Select(Function(p) p.Name).ToList()
                                   End Function)
            If lang = "1" Then
                CollectionAssert.AreEqual({"呼吸器への刺激のおそれ", "長期にわたる、又は反復ばく露による臓器の障害（肝臓、腎臓）"}, texts)
            Else
                CollectionAssert.AreEqual({"May cause respiratory irritation", "Causes damage to organs through prolonged or repeated exposure (Liver, Kidney)"}, texts)
            End If
        Next
    End Sub

    <Test, Timeout(60000)>
    Public Sub Caution_filter_keeps_the_statements_up_to_the_level_and_drops_covered_ones()
        Dim ghsList As New List(Of GmnSihnGhsInfo.SihnGhsInfo) From {Ghs("1", "106", "12"), Ghs("2", "106", "12")}
        Dim thzList As New List(Of GmnSihnGhsInfo.SihnThzInfo) From {Thz("1", "1", "15", "1"), Thz("1", "2", "8", "6")}
        ' Levels "1" to "4" and an empty level are each run for country "1", and each list is made
        ' concrete inside WithPhrase as "kind:code" strings.
        Dim levels = WithPhrase(Function(pm, db) {"1", "2", "3", "4", ""}.Select(Function(l) pm.GetLabelAttentionList("1", l, ghsList, thzList).Select(Function(a) a.attentionKbn & ":" & a.attentionCd).ToList()).ToList())
        CollectionAssert.AreEqual({"1:P210", "1:P260", "1:P280", "2:P303+P361+P353", "2:P304+P340", "2:P314", "2:P370+P378"}, levels(0))
        ' Each higher level gives strictly more statements than the one below it.
        Assert.That(levels(1).Count > levels(0).Count AndAlso levels(2).Count > levels(1).Count AndAlso levels(3).Count > levels(2).Count)
        CollectionAssert.IsSubsetOf(levels(0), levels(1))
        CollectionAssert.DoesNotContain(levels(1), "3:P403+P235")
        CollectionAssert.Contains(levels(2), "3:P403+P235")
        CollectionAssert.DoesNotContain(levels(2), "4:P501")
        ' All statements: P260 covers P261; a level that is no number gives all of them.
        CollectionAssert.Contains(levels(3), "4:P501")
        CollectionAssert.DoesNotContain(levels(3), "1:P261")
        CollectionAssert.AreEqual(levels(3), levels(4))
        ' At the full level the statements come out in ordinal order of kind and then code.
        CollectionAssert.AreEqual(levels(3).OrderBy(Function(a) a, StringComparer.Ordinal), levels(3))

        ' For all countries each takes its own level.
        Dim both As New List(Of Phrase.BnriCountry) From {
            New Phrase.BnriCountry With {.BnriCountryCd = "1", .AttentionLevel = "1"},
            New Phrase.BnriCountry With {.BnriCountryCd = "2", .AttentionLevel = "4"}}
        ' Country "1" at level "1" gives exactly the level "1" list from above, while country "2"
        ' at level "4" still gets P501.
        Dim all = WithPhrase(Function(pm, db) pm.GetLabelAttentionList(both, ghsList, thzList))
        CollectionAssert.AreEqual(levels(0), all.Where(Function(a) a.bnriCountryCd = "1").Select(Function(a) a.attentionKbn & ":" & a.attentionCd))
        CollectionAssert.Contains(all.Where(Function(a) a.bnriCountryCd = "2").Select(Function(a) a.attentionCd).ToList(), "P501")
    End Sub
#End Region

End Class
