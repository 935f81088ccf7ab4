Imports System.IO
Imports System.Reflection
Imports InfoInterface

''' <summary>
''' 製品TSV: エクスポート(PRD011)、インポート(PRD009)と取込結果一覧(PRD010)、往復、不正ファイル。
''' 画面はプログラムと同じく既定インスタンス(My.Forms)の reflectionGmn と各ボタンの PerformClick で動かす。
''' 製品は Product 自身のクラス(ProductInsert)で登録し、成分の化学物質は行として入れる。
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class ProductTsvTests

    ''' <summary>
    ''' Reflection reaches Product's Friend types through this assembly: ScreenParameter,
    ''' My.MyProject and ProductModule.
    ''' </summary>
    Private Shared ReadOnly Asm As Assembly = GetType(Product.Main).Assembly
    ''' <summary>
    ''' Code page 932 (Shift_JIS) is used both to write the input files and to read the exported
    ''' ones, so the assertions compare the very bytes the program reads and writes.
    ''' </summary>
    Private Shared ReadOnly Sjis As Text.Encoding = Text.Encoding.GetEncoding(932)
    ''' <summary>
    ''' A new watcher is made for each test and disposed first in TearDown, so its timer stops
    ''' answering dialogs before the screens are closed.
    ''' </summary>
    Private _watcher As DialogWatcher
    ''' <summary>
    ''' A folder for each test holds its TSV files and error logs, and TearDown deletes it with
    ''' everything in it.
    ''' </summary>
    Private _dir As String

#Region "準備"
    <SetUp>
    Public Sub SetUp()
        ' Only the path of a new database file is chosen here, so no test sees rows left by
        ' another.
        TestSupport.NewDatabase()
        ' Language 2 gives the English names that the expected strings such as "Japan (JIS Z
        ' 7252)" and "Solid" rely on.
        TestSupport.Query("UPDATE OPTION_MST SET LANG_CD = @p0", "2")
        _watcher = New DialogWatcher()
        _dir = Path.Combine(Path.GetTempPath(), "prodtsv_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(_dir)
        ' Two component substances, each with data of source 1 ("Company data").
        For Each s In {New String() {"00000000001", "64-17-5", "Ethanol"}, New String() {"00000000002", "7732-18-5", "Water"}}
            ' Each substance gets a basic row, a name in both languages and one GHS row, all under
            ' source 1.
            TestSupport.Query("INSERT INTO BST_KHN_MST (BST_NO, CAS_NO) VALUES (@p0, @p1)", s(0), s(1))
            TestSupport.Query("INSERT INTO BST_NAME_MST (LANG_CD, BST_NO, BST_NAME) VALUES ('1', @p0, @p1)", s(0), s(2))
            TestSupport.Query("INSERT INTO BST_NAME_MST (LANG_CD, BST_NO, BST_NAME) VALUES ('2', @p0, @p1)", s(0), s(2))
            TestSupport.Query("INSERT INTO BST_GHS_MST (BST_NO, SYUTEN_CD, CLASS_CD, KBN_CD) VALUES (@p0, '1', '102', '12')", s(0))
        Next
        ' The management counter is set to the highest substance number just inserted.
        TestSupport.Query("UPDATE MANAGEMENT_NUMBER_MST SET MAX_BST_NO = '00000000002'")
    End Sub

    <TearDown>
    Public Sub TearDown()
        _watcher.Dispose()
        ' The list is copied first because closing a form removes it from Application.OpenForms,
        ' which would change the collection during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            SetProp(f, "AutoFormClose", True)
            f.Close()
        Next
        ' Application.Idle handlers get one turn after the closings, before the default instances
        ' are dropped.
        Application.RaiseIdle(EventArgs.Empty)
        ' Forget the default instances, so the next test builds its screens again.
        Dim forms = MyForms()
        For Each name In {"PRD001", "PRD009", "PRD010", "PRD011"}
            ' Setting a My.Forms property to Nothing disposes that default instance, and the next
            ' read builds a new one.
            forms.GetType().GetProperty(name).SetValue(forms, Nothing)
        Next
        ' With the connection object cleared, a later test can only use the one it makes itself.
        Param("DbAcc") = Nothing
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>ScreenParameter (a Module, so Friend) of Product.</summary>
    Private Shared Property Param(ByVal name As String) As Object
        Get
            ' ScreenParameter is a Module, so its properties are shared and are read with a
            ' Nothing target.
            Return Asm.GetType("Product.ScreenParameter").GetProperty(name).GetValue(Nothing)
        End Get
        Set(ByVal value As Object)
            Asm.GetType("Product.ScreenParameter").GetProperty(name).SetValue(Nothing, value)
        End Set
    End Property

    Private Shared Function MyForms() As Object
        ' My.MyProject.Forms is a non-public static property; the object it returns has one
        ' property for each screen's default instance.
        Return Asm.GetType("Product.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>The default instance of a screen, as the program's code names it.</summary>
    Private Shared Function Screen(ByVal name As String) As Form
        Dim forms = MyForms()
        ' Reading a My.Forms property creates the default instance when there is none. The form
        ' the test gets is therefore the same one the program shows, even if it is still hidden.
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    Private Shared Function CallFriend(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        ' A Type as target means a shared or module method. Anything else is an instance whose own
        ' type is searched.
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        ' The method is matched by name and parameter count only, whatever its visibility. The
        ' first match wins, and First throws when nothing matches.
        Dim m = t.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Private Shared Sub SetProp(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetProperty(name).SetValue(target, value)
    End Sub

    Private Shared Function Db() As Common.DbAccess
        Return CType(Param("DbAcc"), Common.DbAccess)
    End Function

    ''' <summary>What Product's Main does before PRD001: connection, language, settings, PRD001.</summary>
    Private Shared Function StartPrd001() As Form
        ' The connection object must be in ScreenParameter before OptionManager reads the language
        ' through it.
        Param("DbAcc") = New Common.DbAccess()
        Db().SqlConnect()
        Param("LangCode") = New Common.OptionManager(Db()).GetOptionData().LangCd
        ' SetMessageDialogTitle sits on a module, so the Type itself is passed and the call has no
        ' instance.
        CallFriend(Asm.GetType("Product.ProductModule"), "SetMessageDialogTitle")
        Dim xa As New Common.XmlAccess(Common.XmlAccess.TargetXml.CoreEnvironmentProduct)
        Param("SystemConfigList") = xa.GetSystemConfigList()
        ' The XML access is released only after the settings list has been copied into
        ' ScreenParameter.
        xa.XmlLiberating()
        Dim f = Screen("PRD001")
        ' reflectionGmn runs while the connection is still open. SqlClose follows it, as in Main.
        CallFriend(f, "reflectionGmn")
        Db().SqlClose()
        f.Show()
        ' Show queues the Load and Shown events, and pumping lets them run before the test touches
        ' the screen.
        Pump()
        Return f
    End Function

    ''' <summary>Changes one value of the settings that Main has read (e.g. SIHN_IMPORT_MAX).</summary>
    Private Shared Sub SetConfig(ByVal name As String, ByVal value As String)
        ' The list object stored by StartPrd001 is changed in place, so the new value takes effect
        ' for checks made after the call. If no item has that name, nothing changes.
        For Each item As Object In CType(Param("SystemConfigList"), IEnumerable)
            If CStr(item.GetType().GetProperty("Name").GetValue(item)) = name Then item.GetType().GetProperty("Value").SetValue(item, value)
        Next
    End Sub

    Private Shared Sub Pump()
        ' Three rounds of DoEvents and Idle let work queued by a click run, such as the watcher's
        ' BeginInvoke or a newly shown screen, before the test reads any state.
        For i = 1 To 3
            Application.DoEvents()
            Application.RaiseIdle(EventArgs.Empty)
        Next
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' The search goes recursively through all child controls and takes the first match. No
        ' match throws an IndexOutOfRangeException, and a control of another type fails the cast.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        ' PerformClick runs the handler synchronously. Any modal dialog it opens is answered by
        ' the watcher's timer inside that dialog's own loop.
        Ctl(Of Button)(f, name).PerformClick()
        Pump()
    End Sub

    ''' <summary>
    ''' Registers a product through ProductInsert as PRD006's Entry does: basic data, English name,
    ''' composition (substance 1 at 60 %, 2 at 40 %, source 1) and, for country 1, category 2 of
    ''' class 214 with one target organ.
    ''' </summary>
    Private Shared Sub MakeProduct(ByVal prodNo As String, ByVal name As String)
        ' ProductInsert works on the connection held in ScreenParameter, so one is made here and
        ' cleared at the end, leaving StartPrd001 to make its own.
        Param("DbAcc") = New Common.DbAccess()
        Db().SqlConnect()
        Dim ins As New Product.ProductInsert With {.NowSystemDate = Date.Now, .TargetTableMode = Common.DataController.TargetTable.product}
        ins.UpdateTransaction(prodNo)
        ' For "00000000001", Substring(8) is "001", giving user number "U001", which the export
        ' test expects as "'U001". The remark has two lines, joined by CRLF.
        Dim info As New GmnSihnInfo With {.prodNo = prodNo, .usetNo = "U" & prodNo.Substring(8), .prodName = name,
            .kokurenNo = "1170", .buturiJyotai = "3", .inkaTen = "12.5", .syoryuTen = "78.3", .donenSeiritu = "1.2", .bikou = "line 1" & vbCrLf & "line 2"}
        ins.InsertSihnKhn(info)
        ins.InsertSihnName(info, "2")
        ' The shares are 60 and 40, and the two substances are the ones seeded in SetUp.
        ins.InsertSihnSsi(prodNo, New List(Of GmnSihnSsiInfo.SsiInfo) From {
            New GmnSihnSsiInfo.SsiInfo With {.BstNo = "00000000001", .GanyuRitu = "60", .KanzanRitu = "60", .Syuten = "1"},
            New GmnSihnSsiInfo.SsiInfo With {.BstNo = "00000000002", .GanyuRitu = "40", .KanzanRitu = "40", .Syuten = "1"}})
        ' One classification for country 1 plus one target-organ row with the same category code.
        ins.InsertSihnGhs(prodNo, New List(Of GmnSihnGhsInfo.SihnGhsInfo) From {
            New GmnSihnGhsInfo.SihnGhsInfo With {.bnriCountryCd = "1", .classCd = "214", .kbnCd = "12"}}, "2")
        ins.InsertSihnThz(prodNo, New List(Of GmnSihnGhsInfo.SihnThzInfo) From {
            New GmnSihnGhsInfo.SihnThzInfo With {.bnriCountryCd = "1", .thKbn = "1", .renban = "1", .kbnCd = "12", .zoukiCd = "2", .keiroCd = "1"}})
        Db().SqlClose()
        Param("DbAcc") = Nothing
    End Sub

    ''' <summary>PRD001 → search → tick the rows of the given numbers → Export → PRD011 → file → Export.</summary>
    Private Function Export(ByVal prd001 As Form, ByVal file As String, ParamArray prodNos() As String) As Form
        Click(prd001, "btnSearch")
        For Each row As DataGridViewRow In Ctl(Of DataGridView)(prd001, "dgvProductList").Rows
            ' Every row is set, so rows of other numbers are unticked rather than left as they
            ' were. Each row's number is read from the DataRowView it is bound to.
            row.Cells("productSelect").Value = prodNos.Contains(CStr(CType(row.DataBoundItem, DataRowView)("PROD_NO")))
        Next
        Click(prd001, "btnExport")
        Dim prd011 = Screen("PRD011")
        ' The assertion fails here if btnExport on PRD001 did not open PRD011 for the ticked rows.
        Assert.IsTrue(prd011.Visible, "PRD011 shown")
        Ctl(Of TextBox)(prd011, "txtExport").Text = file
        ' The file is written by this click. Export returns PRD011 so that the caller can check it
        ' closed afterwards.
        Click(prd011, "btnExport")
        Return prd011
    End Function

    ''' <summary>PRD001 → Import → PRD009 → file → Import list. Returns PRD010 when it is shown, else Nothing.</summary>
    Private Function Import(ByVal prd001 As Form, ByVal file As String) As Form
        Click(prd001, "btnImport")
        Dim prd009 = Screen("PRD009")
        Assert.IsTrue(prd009.Visible, "PRD009 shown")
        Ctl(Of TextBox)(prd009, "txtTsvFile").Text = file
        Click(prd009, "btnImportList")
        Dim prd010 = Screen("PRD010")
        ' When the check rejects the whole file, PRD010 stays hidden and Nothing is returned. The
        ' caller then reads the messages instead.
        Return If(prd010.Visible, prd010, Nothing)
    End Function

    ''' <summary>The rows of PRD010's grid as "number|name|country|result".</summary>
    Private Shared Function Rows(ByVal prd010 As Form) As List(Of String)
        ' Cells are joined in column order, and an empty cell adds nothing between the bars.
        Return Ctl(Of DataGridView)(prd010, "dgvUptakeDetails").Rows.Cast(Of DataGridViewRow)().Select(
            Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToList()
    End Function

    Private Function WriteTsv(ByVal name As String, ParamArray lines() As String) As String
        Dim file = Path.Combine(_dir, name)
        ' Lines are joined by CRLF and the file ends with one more CRLF. For example,
        ' WriteTsv("empty.tsv", "'1.0") writes only the version line.
        IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf, Sjis)
        Return file
    End Function

    Private Shared Function Msg(ByVal kind As String, ByVal code As String) As String
        ' This takes the English text of a message. Rows(0) throws if the code is missing, so a
        ' wrong code fails the test at once.
        Return CStr(TestSupport.Query("SELECT MSG_TEXT FROM MESSAGE_MST WHERE MSG_KBN = @p0 AND MSG_CD = @p1 AND LANG_CD = '2'", kind, code).Rows(0)(0))
    End Function

    ''' <summary>A product's stored data in one line: basic data, name, remark, composition.</summary>
    Private Shared Function Stored(ByVal prodNo As String) As String
        ' The inner join on the English name row means a product whose name was deleted counts as
        ' not stored, and Nothing is returned.
        Dim k = TestSupport.Query("SELECT K.USER_NO, K.KOKUREN_NO, K.BURIJYOTAI_CD, K.INKATEN, K.SHORYUTEN, K.DONENSEIRITU, N.PROD_NAME, N.BIKOU FROM SIHN_KHN_MST K JOIN SIHN_NAME_MST N ON N.PROD_NO = K.PROD_NO AND N.LANG_CD = '2' WHERE K.PROD_NO = @p0", prodNo)
        If k.Rows.Count = 0 Then Return Nothing
        Dim s = TestSupport.Query("SELECT BST_NO, SYUTEN_CD, GANYU_RITU FROM SIHN_SSI_MST WHERE PROD_NO = @p0 ORDER BY BST_NO", prodNo)
        ' DBNull becomes an empty string, giving "U2||||||Glue Y|" for a product with no basic
        ' data. Shares are formatted "0.###" in the invariant culture, so a stored 60.000 reads
        ' "60" and 10.5 stays "10.5".
        Return String.Join("|", k.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))) & " / " &
            String.Join(";", s.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "," & r(1) & "," & CDec(r(2)).ToString("0.###", Globalization.CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>Answers the next file dialog (Mono's DialogForm) with the given path, as a user typing it.</summary>
    Private Sub AnswerFileDialog(ByVal file As String)
        ' This must be set before the click that opens the dialog, because that click returns only
        ' after the modal dialog closes.
        _watcher.OnForm = Sub(f)
                              If f.GetType().Name <> "DialogForm" Then Exit Sub
                              ' OnForm is cleared first, so only one dialog is answered and later
                              ' screens are left alone.
                              _watcher.OnForm = Nothing
                              ' DialogForm keeps its FileDialog in the private field "owner". The
                              ' file name box and the open/save button are private fields of
                              ' FileDialog itself.
                              Dim owner = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                              Dim field = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
                              CType(field("fileNameComboBox"), ComboBox).Text = file
                              CType(field("openSaveButton"), Button).PerformClick()
                          End Sub
    End Sub
#End Region

#Region "ジョブ"
    <Test, Timeout(120000)>
    Public Sub Export_writes_the_selected_products_to_the_file()
        MakeProduct("00000000001", "Paint A")
        MakeProduct("00000000002", "Paint B")
        MakeProduct("00000000003", "Paint C")
        Dim prd001 = StartPrd001()
        Dim file = Path.Combine(_dir, "out.tsv")
        ' Products 1 and 3 are ticked and product 2 is not, so no line for Paint B may appear.
        Dim prd011 = Export(prd001, file, "00000000001", "00000000003")

        Dim lines = IO.File.ReadAllLines(file, Sjis)
        ' The first line is the format version, written with a leading apostrophe.
        Assert.AreEqual("'1.0", lines(0))
        ' One block per product and classification country.
        CollectionAssert.AreEqual({"P	1	1	'00000000001	'U001	Paint A	Japan (JIS Z 7252)", "P	1	1	'00000000001	'U001	Paint A	UN GHS",
                                   "P	1	1	'00000000003	'U003	Paint C	Japan (JIS Z 7252)", "P	1	1	'00000000003	'U003	Paint C	UN GHS"},
                                  lines.Where(Function(l) l.StartsWith("P	1	1	")))
        ' The physical state is written by its English name, "Solid", not by the stored code.
        CollectionAssert.Contains(lines, "P	2	1	1170	Solid	12.5	78.3	1.2")
        ' The two-line remark is split over tab-separated fields of one line.
        CollectionAssert.Contains(lines, "P	3	1	line 1	line 2")
        CollectionAssert.Contains(lines, "S	1	1	'00000000001	'64-17-5	Ethanol	60	Company data")
        CollectionAssert.Contains(lines, "H	14	1	Specific target organ toxicity (single exposure)	Category 2	")
        CollectionAssert.Contains(lines, "H	14	2	Specific target organ toxicity (single exposure)	Category 2	Narcotic effects	Oral")
        ' Exactly one message box, I0025, appears after the export; the watcher closed it with its
        ' first button.
        Assert.AreEqual({Msg("I", "0025")}, _watcher.Messages.ToArray())
        Assert.IsFalse(prd011.Visible)
        Assert.IsTrue(prd001.Visible)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Import_saves_the_products_and_PRD010_shows_counts_rows_and_its_buttons()
        ' The first block has no product number and carries all its lines. The second has only a
        ' name line and one substance line.
        Dim file = WriteTsv("in.tsv", "'1.0",
            "P	1	1		'U1	Glue X	Japan (JIS Z 7252)", "P	2	1	1170	Solid	10.5	80	2", "P	3	1	first	second",
            "S	1	1	'00000000001	'64-17-5	Ethanol	70	Company data", "S	2	1	'00000000002	'7732-18-5	Water	30	Company data",
            "H	14	1	Specific target organ toxicity (single exposure)	Category 2	basis",
            "P	1	1		'U2	Glue Y	UN GHS", "S	1	1	'00000000002		Water	100	Company data")
        Dim prd001 = StartPrd001()
        ' The dialog answer is armed before btnTsvFile opens the file dialog.
        AnswerFileDialog(file)
        Click(prd001, "btnImport")
        Dim prd009 = Screen("PRD009")
        Click(prd009, "btnTsvFile")
        Assert.AreEqual(file, Ctl(Of TextBox)(prd009, "txtTsvFile").Text)
        Click(prd009, "btnImportList")
        Dim prd010 = Screen("PRD010")
        Assert.IsTrue(prd010.Visible)
        Assert.AreEqual("2", Ctl(Of Label)(prd010, "lblNorNum").Text)
        Assert.AreEqual("0", Ctl(Of Label)(prd010, "lblErrNum").Text)
        ' The empty number fields were filled with the next free numbers, 00000000001 and
        ' 00000000002.
        CollectionAssert.AreEqual({"00000000001|Glue X|Japan (JIS Z 7252)|" & Msg("I", "0022"), "00000000002|Glue Y|UN GHS|" & Msg("I", "0022")}, Rows(prd010))
        ' The two remark fields come back as one value joined by CRLF, and "Solid" is stored as
        ' code "3".
        Assert.AreEqual("U1|1170|3|10.5|80|2|Glue X|first" & vbCrLf & "second / 00000000001,1,70;00000000002,1,30", Stored("00000000001"))
        ' Basic fields missing from the file are stored empty.
        Assert.AreEqual("U2||||||Glue Y| / 00000000002,1,100", Stored("00000000002"))
        CollectionAssert.IsEmpty(_watcher.Messages)
        ' btnError is disabled when there is no error line to save.
        Assert.IsFalse(Ctl(Of Button)(prd010, "btnError").Enabled, "no error details to save")
        Click(prd010, "btnCancel")
        Assert.IsFalse(prd010.Visible)
        Assert.IsTrue(prd001.Visible)
        ' A second import in the same session finds PRD009 usable again.
        Click(prd001, "btnImport")
        Assert.IsTrue(Screen("PRD009").Visible AndAlso Screen("PRD009").Enabled)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Round_trip_export_change_import_brings_the_product_back()
        MakeProduct("00000000001", "Paint A")
        ' The stored line is captured before the export, so the import must rebuild exactly this
        ' state.
        Dim before = Stored("00000000001")
        Dim prd001 = StartPrd001()
        Dim file = Path.Combine(_dir, "trip.tsv")
        Export(prd001, file, "00000000001")
        ' The product is changed after the export: its composition and name are deleted.
        Param("DbAcc") = New Common.DbAccess()
        Db().SqlConnect()
        ' ProductDelete uses the connection in ScreenParameter that was just opened.
        Dim del As New Product.ProductDelete
        del.DeleteSihnSsi("00000000001")
        del.DeleteSihnName("00000000001")
        Db().SqlClose()
        Assert.IsNull(Stored("00000000001"))
        Dim prd010 = Import(prd001, file)
        ' The file has one block per classification country, so the same number appears in two
        ' result rows.
        CollectionAssert.AreEqual({"00000000001|Paint A|Japan (JIS Z 7252)|" & Msg("I", "0022"), "00000000001|Paint A|UN GHS|" & Msg("I", "0022")}, Rows(prd010))
        Assert.AreEqual(before, Stored("00000000001"))
    End Sub

    <Test, Timeout(120000)>
    Public Sub A_faulty_file_is_refused_line_by_line_and_the_good_products_are_saved()
        ' Block 1 is valid. Block 2 names substance 00000000009, which does not exist, with share
        ' "abc". Block 3 has no name, state "Plasma", an unreadable value and source "Nowhere".
        Dim file = WriteTsv("bad.tsv", "'1.0",
            "P	1	1		'U1	Good	Japan (JIS Z 7252)", "S	1	1	'00000000001		Ethanol	50	Company data",
            "P	1	1		'U2	Bad substance	Japan (JIS Z 7252)", "S	1	1	'00000000009		Nothing	abc	Company data",
            "P	1	1		'U3		Japan (JIS Z 7252)", "P	2	1	99	Plasma	x", "S	1	1	'00000000002		Water	10	Nowhere")
        Dim prd001 = StartPrd001()
        Dim prd010 = Import(prd001, file)
        Assert.AreEqual("1", Ctl(Of Label)(prd010, "lblNorNum").Text)
        Assert.AreEqual("2", Ctl(Of Label)(prd010, "lblErrNum").Text)
        ' Every block gets the next number even when it is refused, so the refused blocks show
        ' 00000000002 and 00000000003.
        CollectionAssert.AreEqual({"00000000001|Good|Japan (JIS Z 7252)|" & Msg("I", "0022"),
                                   "00000000002|Bad substance|Japan (JIS Z 7252)|" & Msg("W", "0200"),
                                   "00000000003|none|Japan (JIS Z 7252)|" & Msg("W", "0200")}, Rows(prd010))
        Assert.IsNotNull(Stored("00000000001"))
        ' Block 2's failure stores nothing of it, while block 1 is still saved.
        Assert.IsNull(Stored("00000000002"))
        AnswerFileDialog(Path.Combine(_dir, "errors.tsv"))
        Click(prd010, "btnError")
        Dim log = IO.File.ReadAllLines(Path.Combine(_dir, "errors.tsv"), Sjis)
        Assert.AreEqual({Msg("I", "0023"), "bad.tsv", "---------------"}, {log(0), log(2), log(3)})
        ' Each error line starts with the block index and the product number; these numbers were
        ' assigned, not read, and carry an asterisk. A substance error adds the substance number
        ' and its source name.
        CollectionAssert.AreEqual({"[2].[*00000000002]	" & Msg("W", "0150"), "[2].[*00000000002]	" & Msg("W", "0147"),
                                   "[2].[*00000000002].[00000000009:Company data]	" & Msg("W", "9003"),
                                   "[3].[*00000000003]	" & Msg("W", "0132"), "[3].[*00000000003]	" & Msg("W", "0135"), "[3].[*00000000003]	" & Msg("W", "0075"),
                                   "[3].[*00000000003]	" & Msg("W", "0138"), "[3].[*00000000003]	" & Msg("W", "0084")}, log.Skip(4))
    End Sub
#End Region

#Region "取込チェック"

    <Test, Timeout(120000)>
    Public Sub A_file_that_fails_as_a_whole_is_refused_and_PRD009_stays_usable()
        ' This body passes every check and serves only to isolate the single failure of each case.
        Dim good = {"P	1	1		'U1	Glue	UN GHS", "S	1	1	'00000000001		Ethanol	50	Company data"}
        ' The cases are: no file, version '0.9, a version line beginning with a tab, a version
        ' line only, and a file above the size limit.
        Dim cases = {New Object() {Path.Combine(_dir, "missing.tsv"), Msg("W", "0054")},
                     New Object() {WriteTsv("v0.tsv", {"'0.9"}.Concat(good).ToArray()), Msg("W", "0060")},
                     New Object() {WriteTsv("v.tsv", {vbTab & "'1.0"}.Concat(good).ToArray()), Msg("W", "0059")},
                     New Object() {WriteTsv("empty.tsv", "'1.0"), Msg("W", "0201")},
                     New Object() {WriteTsv("big.tsv", {"'1.0"}.Concat(good).ToArray()), Msg("W", "0055")}}
        Dim prd001 = StartPrd001()
        Click(prd001, "btnImport")
        Dim prd009 = Screen("PRD009")
        For Each c In cases
            ' big.tsv comes last, so the 20-byte limit cannot affect the earlier cases.
            If CStr(c(0)).EndsWith("big.tsv") Then SetConfig("SIHN_IMPORT_FILESIZE_MAX", "20")
            _watcher.Messages.Clear()
            Ctl(Of TextBox)(prd009, "txtTsvFile").Text = CStr(c(0))
            Click(prd009, "btnImportList")
            ' Each case must raise exactly one message, and the file name is shown if the
            ' assertion fails.
            Assert.AreEqual({c(1)}, _watcher.Messages.ToArray(), CStr(c(0)))
            ' After each refusal PRD009 stays visible and enabled, so the same screen takes the
            ' next case.
            Assert.IsTrue(prd009.Visible AndAlso prd009.Enabled)
            Assert.IsFalse(Screen("PRD010").Visible)
        Next
        ' No case may have stored a product.
        Assert.AreEqual(0, TestSupport.Query("SELECT * FROM SIHN_KHN_MST").Rows.Count)
    End Sub

    <Test, Timeout(120000)>
    Public Sub A_product_number_from_the_file_must_be_registered_W0128()
        MakeProduct("00000000001", "Paint A")
        Dim prd001 = StartPrd001()
        Dim file = Path.Combine(_dir, "trip.tsv")
        Export(prd001, file, "00000000001")
        _watcher.Messages.Clear()
        ' The deletion asks for confirmation; the queued Yes becomes that box's DialogResult
        ' instead of a click on its first button.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(prd001, "btnSearch")
        Ctl(Of DataGridView)(prd001, "dgvProductList").Rows(0).Cells("productSelect").Value = True
        Click(prd001, "btnDelete")
        Assert.IsNull(Stored("00000000001"))
        Dim prd010 = Import(prd001, file)
        ' The number in the file is no longer registered, so both country rows are refused.
        CollectionAssert.AreEqual({"00000000001|Paint A|Japan (JIS Z 7252)|" & Msg("W", "0200"), "00000000001|Paint A|UN GHS|" & Msg("W", "0200")}, Rows(prd010))
        Assert.IsNull(Stored("00000000001"))
        ' The property getter is called as the method get_ImportChkErrList. Index 4 is the first
        ' error after the four heading lines, and the number has no asterisk because it came from
        ' the file.
        Assert.AreEqual("[1].[00000000001]	" & Msg("W", "0128"), CType(CallFriend(prd010, "get_ImportChkErrList"), List(Of String))(4))
    End Sub

    <Test, Timeout(120000)>
    Public Sub More_products_than_SIHN_IMPORT_MAX_saves_none_and_every_row_says_W0057()
        Dim file = WriteTsv("three.tsv", "'1.0",
            "P	1	1		'U1	One	UN GHS", "S	1	1	'00000000001		Ethanol	50	Company data",
            "P	1	1		'U2	Two	UN GHS", "S	1	1	'00000000001		Ethanol	50	Company data",
            "P	1	1		'U3	Three	UN GHS", "S	1	1	'00000000001		Ethanol	50	Company data")
        Dim prd001 = StartPrd001()
        ' This is set after StartPrd001, because StartPrd001 replaces the settings list with a
        ' newly read one.
        SetConfig("SIHN_IMPORT_MAX", "2")
        Dim prd010 = Import(prd001, file)
        ' W0057 carries a {0} placeholder, filled with the limit of 2.
        Dim w0057 = Msg("W", "0057").Replace("{0}", "2")
        CollectionAssert.AreEqual({"00000000001|One|UN GHS|" & w0057, "00000000002|Two|UN GHS|" & w0057, "00000000003|Three|UN GHS|" & w0057}, Rows(prd010))
        ' When the limit is exceeded, neither count is raised, although every row carries the
        ' message.
        Assert.AreEqual({"0", "0"}, {Ctl(Of Label)(prd010, "lblNorNum").Text, Ctl(Of Label)(prd010, "lblErrNum").Text})
        Assert.AreEqual(0, TestSupport.Query("SELECT * FROM SIHN_KHN_MST").Rows.Count)
    End Sub

    <Test, Timeout(120000)>
    Public Sub In_Japanese_the_file_is_code_page_932_with_Japanese_names_and_reads_back()
        ' Language 1 gives the Japanese names on the screens and in the file.
        TestSupport.Query("UPDATE OPTION_MST SET LANG_CD = @p0", "1")
        MakeProduct("00000000001", "塗料A")
        ' MakeProduct stores the name under language 2, so every name row is moved to language 1
        ' for the Japanese screens to find it.
        TestSupport.Query("UPDATE SIHN_NAME_MST SET LANG_CD = '1'")
        Dim prd001 = StartPrd001()
        Dim file = Path.Combine(_dir, "jp.tsv")
        Export(prd001, file, "00000000001")
        Dim lines = IO.File.ReadAllLines(file, Sjis)
        CollectionAssert.Contains(lines, "P	1	1	'00000000001	'U001	塗料A	国連GHS")
        CollectionAssert.Contains(lines, "P	2	1	1170	固体	12.5	78.3	1.2")
        ' The composition is removed so that the import has to bring it back from the file.
        TestSupport.Query("DELETE FROM SIHN_SSI_MST")
        Dim prd010 = Import(prd001, file)
        Assert.AreEqual("2", Ctl(Of Label)(prd010, "lblNorNum").Text)
        Assert.AreEqual(2, TestSupport.Query("SELECT * FROM SIHN_SSI_MST WHERE SYUTEN_CD = '1'").Rows.Count)
        ' The Japanese state name 固体 is read back to the same code, "3".
        Assert.AreEqual("3", CStr(TestSupport.Query("SELECT BURIJYOTAI_CD FROM SIHN_KHN_MST").Rows(0)(0)))
    End Sub
#End Region

End Class
