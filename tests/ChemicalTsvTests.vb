Imports System.IO
Imports System.Reflection
Imports InfoInterface

''' <summary>
''' 化学物質TSV: エクスポート(CCA008)、インポート(CCA006)と取込結果一覧(CCA007)、往復、不正ファイル。
''' 画面はプログラムと同じく既定インスタンス(My.Forms)の reflectionGmn と各ボタンの PerformClick で動かす。
''' 物質は CCA003 の登録と同じく Chemical 自身のクラス(ChemicalInsert)で登録する。
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class ChemicalTsvTests

    ''' <summary>
    ''' The Chemical program's assembly. The tests use it to reach the Friend module
    ''' ScreenParameter, the ChemicalModule and the My.Forms default instances through reflection.
    ''' </summary>
    Private Shared ReadOnly Asm As Assembly = GetType(Chemical.Main).Assembly
    ''' <summary>
    ''' Code page 932 encoding. WriteTsv writes input files with it and the tests read exported and
    ''' error files with it, so text compares in the same encoding as the screens' files.
    ''' </summary>
    Private Shared ReadOnly Sjis As Text.Encoding = Text.Encoding.GetEncoding(932)
    ''' <summary>
    ''' Records the messages of dialogs shown during a test. It is created in SetUp and disposed in
    ''' TearDown, and tests assert on its Messages or answer dialogs through OnForm.
    ''' </summary>
    Private _watcher As DialogWatcher
    ''' <summary>
    ''' Temporary folder for one test. The GUID in its name keeps runs apart, and TearDown deletes
    ''' it with its contents.
    ''' </summary>
    Private _dir As String

#Region "準備"
    <SetUp>
    Public Sub SetUp()
        ' Each test starts from a new database. The language update must follow it, or the fresh
        ' database would keep its own option value.
        TestSupport.NewDatabase()
        ' StartCca001 reads this option into LangCode. Msg and MakeSubstance use the same code
        ' "2", so expected message texts and names match what the screens use.
        TestSupport.Query("UPDATE OPTION_MST SET LANG_CD = @p0", "2")
        _watcher = New DialogWatcher()
        _dir = Path.Combine(Path.GetTempPath(), "chemtsv_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(_dir)
    End Sub

    <TearDown>
    Public Sub TearDown()
        _watcher.Dispose()
        ' OpenForms is copied to a list first, because closing a form changes the collection while
        ' the loop walks it.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            SetProp(f, "AutoFormClose", True)
            f.Close()
        Next
        ' The close flags are shared by every screen: leave them as the next test expects.
        Using t As New Controller.Task
            ' These flags are reset through a Task object and are shared by every screen, so a
            ' test that leaves them set would change how the next test's screens close.
            t.AutoFormClose = False
            t.IsApplicationExit = False
        End Using
        ' Lets idle-time handlers run once the forms have closed.
        Application.RaiseIdle(EventArgs.Empty)
        ' Forget the default instances, so the next test builds its screens again.
        Dim forms = MyForms()
        ' Setting a My.Forms property to Nothing drops that default instance. The next Screen call
        ' then builds a new form instead of reusing a closed one.
        For Each name In {"CCA001", "CCA006", "CCA007", "CCA008"}
            forms.GetType().GetProperty(name).SetValue(forms, Nothing)
        Next
        ' Clears the shared connection so no test starts with one left by the previous test.
        Param("DbAcc") = Nothing
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>ScreenParameter (a Module, so Friend) of Chemical.</summary>
    Private Shared Property Param(ByVal name As String) As Object
        Get
            ' ScreenParameter is a Module, so its properties are static and both GetValue and
            ' SetValue take Nothing as the target.
            Return Asm.GetType("Chemical.ScreenParameter").GetProperty(name).GetValue(Nothing)
        End Get
        Set(ByVal value As Object)
            Asm.GetType("Chemical.ScreenParameter").GetProperty(name).SetValue(Nothing, value)
        End Set
    End Property

    Private Shared Function MyForms() As Object
        ' MyProject.Forms is non-public and static. It returns the object whose properties are the
        ' program's default form instances.
        Return Asm.GetType("Chemical.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>The default instance of a screen, as the program's code names it.</summary>
    Private Shared Function Screen(ByVal name As String) As Form
        Dim forms = MyForms()
        ' Reading a My.Forms property creates the default instance when none exists, so this also
        ' opens a screen for the first time.
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    Private Shared Function CallFriend(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        ' Accepts either an object or a Type. For a Type the method is invoked as static, with
        ' Nothing as the target.
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        ' Takes the first method with that name and the same parameter count, so overloads with
        ' equal counts are not told apart; the arguments must suit that one.
        Dim m = t.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Private Shared Sub SetProp(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetProperty(name).SetValue(target, value)
    End Sub

    Private Shared Function Db() As Common.DbAccess
        Return CType(Param("DbAcc"), Common.DbAccess)
    End Function

    ''' <summary>What Chemical's Main does before CCA001: connection, language, settings, CCA001.</summary>
    Private Shared Function StartCca001() As Form
        ' Follows Main's order: the connection must be open before the option data can be read,
        ' and LangCode is set before the dialog title is prepared.
        Param("DbAcc") = New Common.DbAccess()
        Db().SqlConnect()
        Param("LangCode") = New Common.OptionManager(Db()).GetOptionData().LangCd
        CallFriend(Asm.GetType("Chemical.ChemicalModule"), "SetMessageDialogTitle")
        Dim xa As New Common.XmlAccess(Common.XmlAccess.TargetXml.SystemConfigXml)
        Param("SystemConfigList") = xa.GetSystemConfigList()
        ' Releases the XML access once the settings list has been copied into SystemConfigList.
        xa.XmlLiberating()
        Dim f = Screen("CCA001")
        ' reflectionGmn prepares the screen while the connection is open, which is why SqlClose
        ' comes only after it.
        CallFriend(f, "reflectionGmn")
        Db().SqlClose()
        f.Show()
        ' Runs the load and shown handlers before the test starts clicking.
        Pump()
        Return f
    End Function

    ''' <summary>Changes one value of the settings that Main has read (e.g. BST_IMPORT_MAX).</summary>
    Private Shared Sub SetConfig(ByVal name As String, ByVal value As String)
        ' Changes the setting objects in place, so code that reads SystemConfigList later sees the
        ' new value. A name that is not in the list changes nothing.
        For Each item As Object In CType(Param("SystemConfigList"), IEnumerable)
            If CStr(item.GetType().GetProperty("Name").GetValue(item)) = name Then item.GetType().GetProperty("Value").SetValue(item, value)
        Next
    End Sub

    Private Shared Sub Pump()
        ' Three rounds of DoEvents and RaiseIdle let messages posted by handlers be processed,
        ' such as a screen that opens another one.
        For i = 1 To 3
            Application.DoEvents()
            Application.RaiseIdle(EventArgs.Empty)
        Next
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Find searches nested controls. Index 0 throws when no control has the name, so a wrong
        ' name fails the test at once.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        Ctl(Of Button)(f, name).PerformClick()
        Pump()
    End Sub

    ''' <summary>
    ''' Registers a substance of one source as CCA003's Entry does (ChemicalInsert): basic data and
    ''' English name, flammable liquids category 2 with basis, STOT SE category 1 with one organ
    ''' (Liver, oral) and toxicity data.
    ''' </summary>
    Private Shared Sub MakeSubstance(ByVal bstNo As String, ByVal cas As String, ByVal name As String, ByVal syutenCd As String)
        ' Opens its own connection and clears DbAcc at the end, so substances must be made before
        ' StartCca001 sets up the screens' connection.
        Param("DbAcc") = New Common.DbAccess()
        Db().SqlConnect()
        Param("LangCode") = "2"
        Dim ins As New Chemical.ChemicalInsert With {.NowSystemDate = Date.Now, .TargetTableMode = Common.DataController.TargetTable.Committed}
        Dim info As New BstInfo With {.bstNo = bstNo, .casNo = cas, .bstName = name, .toukaKeisu = "1.5", .pH = "7",
            .knenInkaGasHigh = "19", .knenInkaGasLow = "3.3", .san = "1", .enki = "0", .muki = "1", .bikou = "line 1" & vbCrLf & "line 2"}
        ' Called before the inserts, as CCA003's Entry does.
        ins.UpdateTransaction(bstNo)
        ins.InsertBstKhn(info)
        ins.InsertBstName(info, "2")
        ' Class 106 with category 12 and class 214 with category 8. Stored reads these back as
        ' "106,12;214,8".
        ins.InsertBstGhs(New List(Of BstGhsInfo) From {
            New BstGhsInfo With {.bstNo = bstNo, .syutenCd = syutenCd, .classCd = "106", .kbnCd = "12"},
            New BstGhsInfo With {.bstNo = bstNo, .syutenCd = syutenCd, .classCd = "214", .kbnCd = "8"}})
        ins.InsertBstKnkyo(New List(Of BstKnkyoInfo) From {
            New BstKnkyoInfo With {.langCd = "2", .bstNo = bstNo, .syutenCd = syutenCd, .classCd = "106", .konkyoNaiyo = "Flash point 13 C"}}, "2")
        ins.InsertBstThz(New List(Of BstThzInfo) From {
            New BstThzInfo With {.bstNo = bstNo, .syutenCd = syutenCd, .thKbn = "1", .renban = "1", .kbnCd = "8", .zoukiCd = "6", .keiroCd = "1"}})
        ' KYUSOKU_BUNKAI_UM comes out as the last value of Stored's toxicity part, which gives
        ' "7060,13000,1".
        ins.InsertBstDksi(New BstDksiInfo With {.bstNo = bstNo, .syutenCd = syutenCd, .kyuseiDokuseKeiko = "7060", .lc50Gyorui = "13000", .kyusokuBunkai = "1"})
        Db().SqlClose()
        Param("DbAcc") = Nothing
    End Sub

    ''' <summary>CCA001 → search → tick the rows of the given numbers → Export → CCA008 → file → Export.</summary>
    Private Function Export(ByVal cca001 As Form, ByVal file As String, ParamArray bstNos() As String) As Form
        Click(cca001, "btnSearch")
        Dim grid = Ctl(Of DataGridView)(cca001, "dgvSelectReselt")
        For Each row As DataGridViewRow In grid.Rows
            ' Every row's tick is set from whether its BST_NO is in bstNos, so rows that are not
            ' named are cleared. The grid must be bound to a DataView for this cast.
            row.Cells("chemicalSelect").Value = bstNos.Contains(CStr(CType(row.DataBoundItem, DataRowView)("BST_NO")))
        Next
        Click(cca001, "btnExport")
        Dim cca008 = Screen("CCA008")
        ' The failure text carries the watcher's messages, so a dialog that stopped the screen
        ' from opening shows in the result.
        Assert.IsTrue(cca008.Visible, "CCA008 shown " & String.Join("|", _watcher.Messages))
        Ctl(Of TextBox)(cca008, "txtExport").Text = file
        Click(cca008, "btnExport")
        Return cca008
    End Function

    ''' <summary>CCA001 → Import → CCA006 → file → Import list. Returns CCA007 when it is shown, else Nothing.</summary>
    Private Function Import(ByVal cca001 As Form, ByVal file As String) As Form
        Click(cca001, "btnImport")
        Dim cca006 = Screen("CCA006")
        Assert.IsTrue(cca006.Visible, "CCA006 shown")
        Ctl(Of TextBox)(cca006, "txtChemicalFile").Text = file
        Click(cca006, "btnImportList")
        Dim cca007 = Screen("CCA007")
        ' Screen always returns the default instance, so Visible is what tells whether the import
        ' reached the list.
        Return If(cca007.Visible, cca007, Nothing)
    End Function

    ''' <summary>The rows of CCA007's grid as "cas|name|source|result".</summary>
    Private Shared Function Rows(ByVal cca007 As Form) As List(Of String)
        ' Cells are taken in column order and joined with "|". A Nothing value becomes an empty
        ' string under CStr.
        Return Ctl(Of DataGridView)(cca007, "dgvChemicalImportList").Rows.Cast(Of DataGridViewRow)().Select(
            Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToList()
    End Function

    Private Function WriteTsv(ByVal name As String, ParamArray lines() As String) As String
        Dim file = Path.Combine(_dir, name)
        ' Lines are joined with CRLF and one more CRLF is added, so the last line ends like the
        ' others.
        IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf, Sjis)
        Return file
    End Function

    Private Shared Function Msg(ByVal kind As String, ByVal code As String) As String
        ' Rows(0) throws when the message is missing, so an unknown code fails at once.
        Return CStr(TestSupport.Query("SELECT MSG_TEXT FROM MESSAGE_MST WHERE MSG_KBN = @p0 AND MSG_CD = @p1 AND LANG_CD = '2'", kind, code).Rows(0)(0))
    End Function

    ''' <summary>A substance's stored data of one source in one line: basic data, name, GHS, basis, organs, toxicity.</summary>
    Private Shared Function Stored(ByVal bstNo As String, ByVal syutenCd As String) As String
        Dim parts As New List(Of String)
        ' The first query's "@p1 = @p1" is always true; it lets every query take the same two
        ' parameters even though basic data has no source column. Rows with category 99 and empty
        ' bases are left out.
        For Each q In {"SELECT K.CAS_NO, K.TOUKA_KEISU, K.PH, K.KNEN_INKA_GAS_HIGH, K.KNEN_INKA_GAS_LOW, K.SAN, K.ENKI, K.MUKI, N.BST_NAME, N.BIKOU FROM BST_KHN_MST K JOIN BST_NAME_MST N ON N.BST_NO = K.BST_NO AND N.LANG_CD = '2' WHERE K.BST_NO = @p0 AND @p1 = @p1",
                         "SELECT CLASS_CD, KBN_CD FROM BST_GHS_MST WHERE BST_NO = @p0 AND SYUTEN_CD = @p1 AND KBN_CD <> '99' ORDER BY CLASS_CD",
                         "SELECT CLASS_CD, KONKYO_NAIYO FROM BST_KNKYO_MST WHERE BST_NO = @p0 AND SYUTEN_CD = @p1 AND KONKYO_NAIYO <> '' ORDER BY CLASS_CD",
                         "SELECT TH_KBN, KBN_CD, ZOUKI_CD, KEIRO_CD FROM BST_THZ_MST WHERE BST_NO = @p0 AND SYUTEN_CD = @p1 ORDER BY RENBAN",
                         "SELECT KYUSEI_DOKUSE_KEIKO, LC50_GYORUI, KYUSOKU_BUNKAI_UM FROM BST_DKSI_MST WHERE BST_NO = @p0 AND SYUTEN_CD = @p1"}
            ' Decimal and Double values are written in invariant culture with up to seven decimals
            ' and no trailing zeros, so a stored 1.50 reads as "1.5". Rows are joined with ";" and
            ' fields with ",", and the five parts are joined with " / " below.
            parts.Add(String.Join(";", TestSupport.Query(q, bstNo, syutenCd).Rows.Cast(Of DataRow)().Select(
                Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Decimal OrElse TypeOf v Is Double, CDec(v).ToString("0.#######", Globalization.CultureInfo.InvariantCulture), Convert.ToString(v)))))))
        Next
        Return String.Join(" / ", parts)
    End Function
#End Region

#Region "ジョブ"
    <Test, Timeout(120000)>
    Public Sub Export_writes_the_selected_substances_to_the_file()
        MakeSubstance("00000000001", "64-17-5", "Ethanol", "1")
        MakeSubstance("00000000002", "7732-18-5", "Water", "1")
        Dim cca001 = StartCca001()
        Dim file = Path.Combine(_dir, "out.tsv")
        ' Only the first of the two substances is ticked.
        Dim cca008 = Export(cca001, file, "00000000001")

        Dim lines = IO.File.ReadAllLines(file, Sjis)
        Console.WriteLine(String.Join(vbLf, lines))
        ' The first line is the version line, the same "'1.0" that GoodFile and the version test
        ' write.
        Assert.AreEqual("'1.0", lines(0))
        ' Exactly one message is shown.
        Assert.AreEqual({Msg("I", "0025")}, _watcher.Messages.ToArray())
        Assert.IsFalse(cca008.Visible)
        Assert.IsTrue(cca001.Visible)
    End Sub

    ''' <summary>A good file for an empty database: two new substances (no number) of source "Company data".</summary>
    Private Function GoodFile(ByVal name As String, ByVal secondCategory As String) As String
        ' Each data line has a record letter, an item number, a row number and then values. An
        ' empty line separates the two substances, and the empty column after the row number is
        ' the substance number. secondCategory decides whether the second substance passes.
        Return WriteTsv(name, "'1.0",
            "P	1	1		'64-17-5	Ethanol", "P	2	1	1.5		7	19	3.3", "P	3	1	Yes	No	Yes", "P	4	1	Company data", "P	5	1	line 1	line 2",
            "D	6	1	Flammable liquids	Category 2	Flash point 13 C",
            "H	14	1	Specific target organ toxicity (single exposure)	Category 1	",
            "H	14	2	Specific target organ toxicity (single exposure)	Category 1	Liver	Oral",
            "T	1	1	Acute toxicity (oral)	7060", "T	7	1	LC50 (fish)	13000", "T	14	1	Rapid degradability	Unknown",
            "",
            "P	1	1		'7732-18-5	Water", "P	4	1	Company data",
            "D	6	1	Flammable liquids	" & secondCategory & "	")
    End Function

    <Test, Timeout(120000)>
    Public Sub Import_saves_the_good_substances_and_lists_every_one_with_the_counts()
        Dim cca001 = StartCca001()
        Dim cca007 = Import(cca001, GoodFile("in.tsv", "Category 9"))
        Assert.IsNotNull(cca007, "CCA007 shown " & String.Join("|", _watcher.Messages))
        ' With "Category 9" the first substance is saved and the second is refused.
        Assert.AreEqual("1", Ctl(Of Label)(cca007, "lblNorNum").Text)
        Assert.AreEqual("1", Ctl(Of Label)(cca007, "lblErrNum").Text)
        CollectionAssert.AreEqual({"64-17-5|Ethanol|Company data|" & Msg("I", "0022"), "7732-18-5|Water|Company data|" & Msg("W", "0200")}, Rows(cca007))
        ' The expected values are the ones MakeSubstance registers, including the note kept across
        ' its CRLF, so an import stores what CCA003's registration stores.
        Assert.AreEqual("64-17-5,1.5,7,19,3.3,1,0,1,Ethanol,line 1" & vbCrLf & "line 2 / 106,12;214,8 / 106,Flash point 13 C / 1,8,6,1 / 7060,13000,1",
                        Stored("00000000001", "1"))
        ' A refused substance leaves no row, and the saved one takes number 00000000001.
        Assert.AreEqual(0, TestSupport.Query("SELECT * FROM BST_KHN_MST WHERE BST_NO <> '00000000001'").Rows.Count)

        ' Error button: the save dialog takes the file name, and the list is written to it.
        Dim errFile = Path.Combine(_dir, "errors.tsv")
        ' OnForm gets each form the watcher sees; SaveAs acts only on the file dialog.
        _watcher.OnForm = Sub(f) SaveAs(f, errFile)
        Click(cca007, "btnError")
        Dim errLines = IO.File.ReadAllLines(errFile, Sjis)
        Assert.AreEqual(Msg("I", "0024"), errLines(0))
        ' The third line of the error file names the imported file, and error lines start at the
        ' fifth.
        Assert.AreEqual("in.tsv", errLines(2))
        Assert.AreEqual("[2].[*00000000002].[106]" & vbTab & Msg("W", "0112"), errLines(4))

        Click(cca007, "btnCancel")
        Assert.IsFalse(cca007.Visible)
        Assert.IsTrue(cca001.Visible)
    End Sub

    ''' <summary>Answers Mono's file dialog (its form is CommonDialog's DialogForm): types the name, presses Save.</summary>
    Private Shared Sub SaveAs(ByVal f As Form, ByVal file As String)
        ' Other forms are ignored, so OnForm can stay set while other dialogs appear.
        If f.GetType().Name <> "DialogForm" Then Exit Sub
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' DialogForm's private owner field holds the FileDialog. The name box and the Save button
        ' are private fields of FileDialog itself.
        Dim owner = f.GetType().GetField("owner", flags).GetValue(f)
        Dim t = GetType(FileDialog)
        CType(t.GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = file
        CType(t.GetField("openSaveButton", flags).GetValue(owner), Button).PerformClick()
    End Sub

    <Test, Timeout(120000)>
    Public Sub Round_trip_into_an_empty_database_brings_the_same_data_back()
        MakeSubstance("00000000001", "64-17-5", "Ethanol", "1")
        MakeSubstance("00000000002", "7732-18-5", "Water", "1")
        ' Snapshot taken before export, compared after the re-import.
        Dim before = {Stored("00000000001", "1"), Stored("00000000002", "1")}
        Dim cca001 = StartCca001()
        Dim file = Path.Combine(_dir, "out.tsv")
        Export(cca001, file, "00000000001", "00000000002")

        ' Into an empty database: a number taken from the file must exist there (W0208).
        TestSupport.NewDatabase()
        Dim cca007 = Import(cca001, file)
        Assert.IsNotNull(cca007, "CCA007 shown " & String.Join("|", _watcher.Messages))
        ' Both substances are refused because their numbers do not exist in the new database, and
        ' nothing is saved.
        Assert.AreEqual({"0", "2"}, {Ctl(Of Label)(cca007, "lblNorNum").Text, Ctl(Of Label)(cca007, "lblErrNum").Text})
        Assert.AreEqual(0, TestSupport.Query("SELECT * FROM BST_KHN_MST").Rows.Count)
        Click(cca007, "btnCancel")

        ' With the number column cleared the substances come back under new numbers (1 and 2 again).
        Dim cleared = WriteTsv("cleared.tsv", IO.File.ReadAllLines(file, Sjis).Select(
            Function(l) If(l.StartsWith("P" & vbTab & "1" & vbTab), String.Join(vbTab, l.Split(vbTab(0)).Select(Function(c, i) If(i = 3, "", c))), l)).ToArray())
        cca007 = Import(cca001, cleared)
        Assert.IsNotNull(cca007, "CCA007 shown " & String.Join("|", _watcher.Messages))
        Assert.AreEqual({"2", "0"}, {Ctl(Of Label)(cca007, "lblNorNum").Text, Ctl(Of Label)(cca007, "lblErrNum").Text})
        ' The data comes back unchanged after a full export and import.
        Assert.AreEqual(before, {Stored("00000000001", "1"), Stored("00000000002", "1")})
    End Sub
#End Region

#Region "取込のチェック"
    ''' <summary>The error lines of CCA007's list (after the four header lines).</summary>
    Private Shared Function Errors(ByVal cca007 As Form) As List(Of String)
        ' The list comes from the property getter called by name; the four header lines are
        ' skipped.
        Return CType(CallFriend(cca007, "get_ImportChkErrList"), List(Of String)).Skip(4).ToList()
    End Function

    <Test, Timeout(120000)>
    Public Sub Faulty_substances_are_refused_with_their_messages_and_the_good_one_is_saved()
        ' Row 1 of item 14 holds the category, and rows 2 onward hold an organ and a route.
        Dim stot = "H	14	1	Specific target organ toxicity (single exposure)	"
        Dim organ = "H	14	2	Specific target organ toxicity (single exposure)	"
        ' Seven substances, each starting at a "P 1" line. Faults are a missing name, bad flags,
        ' unknown items, bad values, an unknown source, a number absent from the database, and an
        ' organ row under Category 3.
        Dim file = WriteTsv("faults.tsv", "'1.0",
            "P	1	1		'64-17-5	Ethanol", "P	4	1	Company data", "D	6	1	Flammable liquids	Category 2",
            "P	1	1		'50-00-0	Formaldehyde", "P	4	1	Company data", "D	6	1	Flammable liquids	Category 9",
            "P	1	1		'67-64-1", "P	4	1	Company data",
            "P	1	1		'71-43-2	Benzene", "P	3	1	Maybe	No	Perhaps", "P	4	1	Company data", "D	99	1	Nothing	Category 1",
            "T	14	1	Rapid degradability	Sometimes", stot & "Category 1", organ & "Category 1	Brain	Oral", organ & "Category 1	Liver	By post",
            "P	1	1		'7440-44-0	Carbon", "P	4	1	Someone else",
            "P	1	1	'00000000077	'7664-93-9	Sulfuric acid", "P	4	1	Company data",
            "P	1	1		'7647-01-0	Hydrogen chloride", "P	4	1	Company data", stot & "Category 3", organ & "Category 3	Liver	Oral")
        Dim cca001 = StartCca001()
        Dim cca007 = Import(cca001, file)
        ' One saved and six refused, out of seven.
        Assert.AreEqual({"1", "6"}, {Ctl(Of Label)(cca007, "lblNorNum").Text, Ctl(Of Label)(cca007, "lblErrNum").Text})
        ' Starred numbers are given in file order and refused substances still take one:
        ' substances 2, 3, 4, 5 and 7 get 2 to 6. The sixth keeps its own number 00000000077
        ' without a star.
        CollectionAssert.AreEqual({
            "[2].[*00000000002].[106]	" & Msg("W", "0112"),
            "[3].[*00000000003]	" & Msg("W", "0065"),
            "[4].[*00000000004]	" & Msg("W", "0076"), "[4].[*00000000004]	" & Msg("W", "0078"),
            "[4].[*00000000004].[D-99-1]	" & Msg("W", "9001"),
            "[4].[*00000000004]	" & Msg("W", "0117"), "[4].[*00000000004]	" & Msg("W", "0119"),
            "[4].[*00000000004]	" & Msg("W", "0109"),
            "[5].[*00000000005]	" & Msg("W", "0084"),
            "[6].[00000000077]	" & Msg("W", "0208"),
            "[7].[*00000000006]	" & Msg("W", "0231")}, Errors(cca007))
        ' Only the first substance is saved, under number 1.
        Assert.AreEqual({"00000000001"}, TestSupport.Query("SELECT BST_NO FROM BST_KHN_MST").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())

        ' One substance of two sources: the faulty source is refused alone.
        Click(cca007, "btnCancel")
        ' The same substance under two sources; each source is checked on its own.
        cca007 = Import(cca001, WriteTsv("sources.tsv", "'1.0",
            "P	1	1	'00000000001	'64-17-5	Ethanol", "P	4	1	Company data", "D	6	1	Flammable liquids	Category 2",
            "P	1	1	'00000000001	'64-17-5	Ethanol", "P	4	1	Supplier data", "D	6	1	Flammable liquids	Category 9"))
        CollectionAssert.AreEqual({"64-17-5|Ethanol|Company data|" & Msg("I", "0022"), "64-17-5|Ethanol|Supplier data|" & Msg("W", "0200")}, Rows(cca007))
        ' The refused second source leaves no GHS rows under source code 2.
        Assert.AreEqual(0, TestSupport.Query("SELECT * FROM BST_GHS_MST WHERE SYUTEN_CD = '2'").Rows.Count)
    End Sub

    <Test, Timeout(120000)>
    Public Sub A_missing_or_other_version_refuses_the_whole_file()
        Dim cca001 = StartCca001()
        ' The first line has no version, so CCA007 never opens and Import returns Nothing.
        Assert.IsNull(Import(cca001, WriteTsv("nover.tsv", vbTab & "x", "P	1	1		'64-17-5	Ethanol", "P	4	1	Company data")))
        Dim cca006 = Screen("CCA006")
        ' CCA006 stays open after a refusal, so the second file is tried on the same screen.
        Ctl(Of TextBox)(cca006, "txtChemicalFile").Text = WriteTsv("oldver.tsv", "'0.9", "P	1	1		'64-17-5	Ethanol", "P	4	1	Company data")
        Click(cca006, "btnImportList")
        Assert.IsFalse(Screen("CCA007").Visible)
        ' Messages build up over both attempts, one for each refused file.
        CollectionAssert.AreEqual({Msg("W", "0059"), Msg("W", "0060")}, _watcher.Messages)
        Assert.AreEqual(0, TestSupport.Query("SELECT * FROM BST_KHN_MST").Rows.Count)
        Assert.IsTrue(cca006.Enabled)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Files_over_the_size_or_count_limit_save_nothing()
        Dim cca001 = StartCca001()
        Dim file = GoodFile("two.tsv", "Category 2")
        ' A size limit one byte below the file's length refuses the file with W0055 before any
        ' list is shown.
        SetConfig("BST_IMPORT_FILESIZE_MAX", CStr(New FileInfo(file).Length - 1))
        Assert.IsNull(Import(cca001, file))
        CollectionAssert.AreEqual({Msg("W", "0055")}, _watcher.Messages)

        ' A limit equal to the length lets the file through to the count check.
        SetConfig("BST_IMPORT_FILESIZE_MAX", CStr(New FileInfo(file).Length))
        ' With a count limit of 1 and two substances in the file, the whole file is refused, not
        ' just the second substance.
        SetConfig("BST_IMPORT_MAX", "1")
        Click(Screen("CCA006"), "btnImportList")
        Dim cca007 = Screen("CCA007")
        Assert.IsTrue(cca007.Visible)
        Assert.AreEqual({"0", "0"}, {Ctl(Of Label)(cca007, "lblNorNum").Text, Ctl(Of Label)(cca007, "lblErrNum").Text})
        ' The message's {0} takes the limit value, here "1".
        Dim w0057 = Msg("W", "0057").Replace("{0}", "1")
        CollectionAssert.AreEqual({"64-17-5|Ethanol|Company data|" & w0057, "7732-18-5|Water|Company data|" & w0057}, Rows(cca007))
        Assert.AreEqual(0, TestSupport.Query("SELECT * FROM BST_KHN_MST").Rows.Count)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Every_target_organ_row_is_read_whatever_its_number()
        Dim lines As New List(Of String) From {"'1.0", "P	1	1		'64-17-5	Ethanol", "P	4	1	Company data",
            "H	14	1	Specific target organ toxicity (single exposure)	Classified (see target organs)"}
        ' Rows 2 to 11 take the organ name stored for code n + 1, so they cover codes 3 to 12.
        For n = 2 To 11
            lines.Add("H	14	" & n & "	Specific target organ toxicity (single exposure)	Category 1	" &
                      CStr(TestSupport.Query("SELECT NAME FROM CODE_MST WHERE SYURUI = '7' AND LANG_CD = '2' AND CODE = @p0", CStr(n + 1)).Rows(0)(0)) & "	Oral")
        Next
        Dim cca007 = Import(StartCca001(), WriteTsv("organs.tsv", lines.ToArray()))
        Assert.AreEqual("1", Ctl(Of Label)(cca007, "lblNorNum").Text)
        ' Range(3, 10) gives 3 to 12. All ten organ rows must be stored, in RENBAN order.
        CollectionAssert.AreEqual(Enumerable.Range(3, 10).Select(Function(n) CStr(n)),
            TestSupport.Query("SELECT ZOUKI_CD FROM BST_THZ_MST ORDER BY RENBAN").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Sub
#End Region

End Class
