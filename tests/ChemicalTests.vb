Imports System.Reflection

''' <summary>
''' 化学物質: 検索・参照・登録・変更・出典追加・削除・一時保存・言語 (CCA001～CCA005)。
''' 画面はプログラムと同じく既定インスタンス(My.Forms)の reflectionGmn と各ボタンの PerformClick で動かす。
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class ChemicalTests

    ''' <summary>
    ''' Drives the Chemical program's screens CCA001 to CCA005 through the same default instances
    ''' (My.Forms) that the program's own code uses, reached by reflection in the Chemical assembly
    ''' held here. Buttons are pressed with PerformClick and the message loop is pumped, then
    ''' control values and database rows read through TestSupport.Query are checked. Message boxes
    ''' are answered by queuing a DialogResult on the watcher before the click that opens them, and
    ''' the texts it records are compared with MESSAGE_MST rows through Msg. SetUp gives each test a
    ''' new database and watcher. TearDown closes every form and forgets the default instances and
    ''' shared settings, so no state passes from one test to the next.
    ''' </summary>
    Private Shared ReadOnly Asm As Assembly = GetType(Chemical.Main).Assembly
    ''' <summary>
    ''' Built in SetUp and disposed in TearDown; tests queue answers in Answers before a click, read
    ''' Messages afterwards, and Job9 also sets OnForm.
    ''' </summary>
    Private _watcher As DialogWatcher

    ''' <summary>Clicks a button and answers the box it opens with No.</summary>
    Private Sub ClickNo(ByVal f As Form, ByVal name As String)
        ' The answer has to be queued before the click, because the box opens inside PerformClick.
        _watcher.Answers.Enqueue(DialogResult.No)
        Click(f, name)
        ' An empty queue proves that a box opened and took the No; if the button opened none, the
        ' test fails here instead of leaving a stray answer for a later click.
        Assert.AreEqual(0, _watcher.Answers.Count, "no box to answer")
    End Sub

#Region "準備"
    <SetUp>
    Public Sub SetUp()
        ' A new database for each test, so numbering starts from 00000000001 as Job3 expects.
        TestSupport.NewDatabase()
        _watcher = New DialogWatcher()
    End Sub

    <TearDown>
    Public Sub TearDown()
        _watcher.Dispose()
        ' ToList takes a copy, because closing a form removes it from OpenForms while the loop is
        ' still walking it.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            SetProp(f, "AutoFormClose", True)
            f.Close()
        Next
        SetProp(Screen("CCA001"), "AutoFormClose", False)
        SetProp(Screen("CCA001"), "IsApplicationExit", False)
        Application.RaiseIdle(EventArgs.Empty)
        ' Forget the default instances, so the next test builds its screens again.
        Dim forms = Asm.GetType("Chemical.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        For Each name In {"CCA001", "CCA002", "CCA003", "CCA004", "CCA005"}
            forms.GetType().GetProperty(name).SetValue(forms, Nothing)
        Next
        ' DbAcc and SystemConfigList are shared and outlive a test; Job1 in particular leaves a
        ' one-row search limit in SystemConfigList.
        Param("DbAcc") = Nothing
        Common.CommonVar.SystemConfigList = Nothing
    End Sub

    ''' <summary>ScreenParameter (Friend) of Chemical.</summary>
    Private Shared Property Param(ByVal name As String) As Object
        Get
            ' ScreenParameter is Friend, so it is reached by name; a name that is not a property
            ' of it makes GetProperty return Nothing and the call throw.
            Return Asm.GetType("Chemical.ScreenParameter").GetProperty(name).GetValue(Nothing)
        End Get
        Set(ByVal value As Object)
            Asm.GetType("Chemical.ScreenParameter").GetProperty(name).SetValue(Nothing, value)
        End Set
    End Property

    ''' <summary>The default instance of a screen, as the program's code names it.</summary>
    Private Shared Function Screen(ByVal name As String) As Form
        ' Reading the screen's property on the Forms object returns the program's default instance
        ' of that screen, and creates one if none exists.
        Dim forms = Asm.GetType("Chemical.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    Private Shared Function CallFriend(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        ' A Type as target means a shared method; the instance passed to Invoke is then Nothing.
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        ' The method is chosen by name and argument count only, so non-public members such as the
        ' grid's OnCellContentClick can be reached.
        Dim m = t.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Private Shared Sub SetProp(ByVal target As Object, ByVal name As String, ByVal value As Object)
        ' GetProperty with no binding flags finds only public properties.
        target.GetType().GetProperty(name).SetValue(target, value)
    End Sub

    ''' <summary>What Main does before CCA001: connection, language of the option row, settings, CCA001.</summary>
    Private Shared Function StartCca001() As Form
        ' Follows Main's start-up: connect, read the language from the option row, set the dialog
        ' title, load the system settings, then prepare CCA001.
        Param("DbAcc") = New Common.DbAccess()
        CType(Param("DbAcc"), Common.DbAccess).SqlConnect()
        Param("LangCode") = New Common.OptionManager(CType(Param("DbAcc"), Common.DbAccess)).GetOptionData().LangCd
        CallFriend(Asm.GetType("Chemical.ChemicalModule"), "SetMessageDialogTitle")
        Dim xa As New Common.XmlAccess(Common.XmlAccess.TargetXml.SystemConfigXml)
        Param("SystemConfigList") = xa.GetSystemConfigList()
        ' The settings list has already been copied into ScreenParameter, so the XML access can be
        ' released here.
        xa.XmlLiberating()
        Dim f = Screen("CCA001")
        ' reflectionGmn runs while the connection is still open; the connection is closed only
        ' after it.
        CallFriend(f, "reflectionGmn")
        CType(Param("DbAcc"), Common.DbAccess).SqlClose()
        f.Show()
        ' Pumps after Show so that handlers queued by showing the form run before the test touches
        ' its controls.
        Pump()
        Return f
    End Function

    Private Shared Sub Pump()
        ' Three rounds of DoEvents and RaiseIdle, so that work queued while one round runs is
        ' handled in the next.
        For i = 1 To 3
            Application.DoEvents()
            Application.RaiseIdle(EventArgs.Empty)
        Next
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Searches nested containers too; an unknown name makes the index 0 throw, so a wrong
        ' control name fails at once.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        Ctl(Of Button)(f, name).PerformClick()
        ' Pumps after the click so that any screen the click opens is shown and ready for the next
        ' step.
        Pump()
    End Sub
#End Region

#Region "ジョブ"
    ''' <summary>Add from CCA001: basic data (CCA002), a category and its basis (CCA003, CCA005), organs for both exposures (CCA004), Entry.</summary>
    Private Function AddSubstance(ByVal f As Form, ByVal cas As String, ByVal name As String, Optional ByVal meanwhile As Action = Nothing) As String
        Click(f, "btnAdd")
        ' Runs after Add has opened CCA002 and before any data is entered; the numbering test uses
        ' it to take a number from another session.
        If meanwhile IsNot Nothing Then meanwhile()
        Dim c2 = Screen("CCA002")
        Ctl(Of TextBox)(c2, "txtCasSikibetuNum").Text = cas
        Ctl(Of TextBox)(c2, "txtChemicalName").Text = name
        Ctl(Of TextBox)(c2, "txtPh").Text = "7"
        Click(c2, "btnGhsBunrui")
        Dim c3 = Screen("CCA003")
        Ctl(Of ComboBox)(c3, "cmbInkaseiEkitai").SelectedValue = "8"
        ' Lets the handlers for the new SelectedValue run before the basis button is pressed.
        Pump()
        Click(c3, "btnInkaseiEkitai")
        Dim c5 = Screen("CCA005")
        Ctl(Of TextBox)(c5, "txtkonkyo").Text = "Flash point 13 C"
        Click(c5, "btnClose")
        Ctl(Of TabControl)(c3, "tbcGhsBunrui").SelectedIndex = 1
        ' For each exposure, CCA004 gets one organ row with category 8 and organ 3, so two
        ' BST_THZ_MST rows with ZOUKI_CD 3 follow, as Job3 checks.
        For Each btn In {"btnTankaiBakuro", "btnHanpukuBakuro"}
            Click(c3, btn)
            Dim c4 = Screen("CCA004")
            Click(c4, "btnAdd")
            Dim row = CType(Ctl(Of DataGridView)(c4, "dgvChemicalZoukiZokusei").DataSource, DataTable).Rows(0)
            row("KBN_CD") = "8"
            row("ZOUKI_CD") = "3"
            Click(c4, "btnClose")
        Next
        ' Yes answers the confirmation that Entry opens.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(c3, "btnEntry")
        ' Numbers are zero-padded 11-digit strings, so the text MAX equals the numeric maximum,
        ' which is the number just given.
        Return CStr(TestSupport.Query("SELECT MAX(BST_NO) FROM BST_KHN_MST").Rows(0)(0))
    End Function

    Private Shared Function Grid(ByVal f As Form) As DataGridView
        Return Ctl(Of DataGridView)(f, "dgvSelectReselt")
    End Function

    Private Sub Search(ByVal f As Form, ByVal cas As String, ByVal name As String)
        Ctl(Of TextBox)(f, "txtCasSikibetuNum").Text = cas
        Ctl(Of TextBox)(f, "txtChemicalName").Text = name
        Click(f, "btnSearch")
    End Sub

    Private Shared Function Msg(ByVal kind As String, ByVal code As String) As String
        ' Only language 1 texts are read; @p0 and @p1 are bound in order to kind and code.
        Return CStr(TestSupport.Query("SELECT MSG_TEXT FROM MESSAGE_MST WHERE MSG_KBN = @p0 AND MSG_CD = @p1 AND LANG_CD = '1'", kind, code).Rows(0)(0))
    End Function

    Private Shared Function Count(ByVal sql As String, ParamArray values() As Object) As Integer
        ' Convert.ToInt32 takes whatever integer type the provider returns for COUNT(*).
        Return Convert.ToInt32(TestSupport.Query(sql, values).Rows(0)(0))
    End Function

    ''' <summary>Checks the first result row and clicks a CCA001 button.</summary>
    Private Sub SelectFirstAnd(ByVal f As Form, ByVal button As String)
        ' Column 0 is the row's selection check box.
        Grid(f)(0, 0).Value = True
        Click(f, button)
    End Sub

    ''' <summary>The detail button of a result row, as the grid raises it.</summary>
    Private Sub ClickDetail(ByVal f As Form, ByVal rowIndex As Integer)
        Dim g = Grid(f)
        ' OnCellContentClick is protected, so it is called by reflection with the chemicalDetail
        ' column index to raise CellContentClick as a real click would.
        CallFriend(g, "OnCellContentClick", New DataGridViewCellEventArgs(g.Columns("chemicalDetail").Index, rowIndex))
        Pump()
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job1_Search_by_name_cas_and_office_then_clear_and_select_all()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        AddSubstance(f, "67-56-1", "Methanol")
        Ctl(Of ComboBox)(f, "cmbSearchCondition").SelectedValue = "1"
        ' With condition 1, "thanol" matches both Ethanol and Methanol.
        Search(f, "", "thanol")
        Assert.AreEqual(2, Grid(f).RowCount)
        ' A comma-separated CAS list finds both substances.
        Search(f, "64-17-5,67-56-1", "")
        Assert.AreEqual(2, Grid(f).RowCount)
        Ctl(Of ComboBox)(f, "cmbSearchCondition").SelectedValue = "3"
        Search(f, "", "Methanol")
        ' Methanol was added second, so it got 00000000002.
        Assert.AreEqual("00000000002", Grid(f)("chemicalbstNo", 0).Value)
        Click(f, "btnAllSelect")
        Assert.IsTrue(CBool(Grid(f)(0, 0).Value))
        Click(f, "btnAllRelease")
        Assert.IsFalse(CBool(Grid(f)(0, 0).Value))
        ' Office 3 (system data) holds neither: no hit.
        Ctl(Of ComboBox)(f, "cmbReference").SelectedValue = "3"
        Search(f, "", "thanol")
        ' W0001 is the text recorded when a search finds nothing.
        Assert.AreEqual(Msg("W", "0001"), _watcher.Messages.Last())
        Click(f, "btnClear")
        Assert.AreEqual("", Ctl(Of TextBox)(f, "txtChemicalName").Text)
        Assert.AreEqual(0, Ctl(Of ComboBox)(f, "cmbReference").SelectedIndex)
        Assert.AreEqual("1", Ctl(Of ComboBox)(f, "cmbSearchCondition").SelectedValue)
        ' A limit of 1 against two matches gives W0002.
        Common.CommonVar.SystemConfigList = New List(Of Common.XmlAccess.SystemConfigXmlData) From {
            New Common.XmlAccess.SystemConfigXmlData With {.Name = "BST_GMN_SERCH_MAX", .Value = "1"}}
        Search(f, "", "thanol")
        ' W0002 carries a {placeholder}, so only the text before the first brace is compared.
        StringAssert.StartsWith(Msg("W", "0002").Split("{"c)(0), _watcher.Messages.Last())
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job2_View_opens_CCA002_and_CCA003_read_only()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        Search(f, "", "Ethanol")
        ClickDetail(f, 0)
        Dim c2 = Screen("CCA002")
        ' The detail button opens CCA002 for viewing: fields are read-only, and CCA003 has its
        ' combo disabled and Entry hidden.
        Assert.IsTrue(c2.Visible)
        Assert.AreEqual("Ethanol", Ctl(Of TextBox)(c2, "txtChemicalName").Text)
        Assert.IsTrue(Ctl(Of TextBox)(c2, "txtChemicalName").ReadOnly)
        Click(c2, "btnGhsBunrui")
        Dim c3 = Screen("CCA003")
        Assert.IsTrue(c3.Visible)
        Assert.AreEqual("8", Ctl(Of ComboBox)(c3, "cmbInkaseiEkitai").SelectedValue)
        Assert.IsFalse(Ctl(Of ComboBox)(c3, "cmbInkaseiEkitai").Enabled)
        Assert.IsFalse(Ctl(Of Button)(c3, "btnEntry").Visible)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job3_Add_stores_every_part_under_the_next_number_and_search_finds_it()
        Dim f = StartCca001()
        ' On a new database the first substance gets 00000000001, and MANAGEMENT_NUMBER_MST is
        ' advanced to it.
        Assert.AreEqual("00000000001", AddSubstance(f, "64-17-5", "Ethanol"))
        Assert.IsTrue(f.Visible)
        Assert.AreEqual("00000000001", TestSupport.Query("SELECT MAX_BST_NO FROM MANAGEMENT_NUMBER_MST").Rows(0)(0))
        Assert.AreEqual("64-17-5", TestSupport.Query("SELECT CAS_NO FROM BST_KHN_MST").Rows(0)(0))
        ' Category 8, chosen on cmbInkaseiEkitai, is stored under CLASS_CD 106 for office 1.
        Assert.AreEqual("8", TestSupport.Query("SELECT KBN_CD FROM BST_GHS_MST WHERE SYUTEN_CD = '1' AND CLASS_CD = '106'").Rows(0)(0))
        Assert.AreEqual("Flash point 13 C", TestSupport.Query("SELECT KONKYO_NAIYO FROM BST_KNKYO_MST WHERE CLASS_CD = '106' AND LANG_CD = '1'").Rows(0)(0))
        Assert.AreEqual(2, Count("SELECT COUNT(*) FROM BST_THZ_MST WHERE ZOUKI_CD = '3'"))
        Search(f, "64-17-5", "")
        Assert.AreEqual("Ethanol", Grid(f)("chemicalName", 0).Value)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job4_Update_stores_the_changed_name_and_category()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        Search(f, "64-17-5", "")
        SelectFirstAnd(f, "btnUpdate")
        Dim c2 = Screen("CCA002")
        Assert.AreEqual("Ethanol", Ctl(Of TextBox)(c2, "txtChemicalName").Text)
        Ctl(Of TextBox)(c2, "txtChemicalName").Text = "Ethyl alcohol"
        Click(c2, "btnGhsBunrui")
        Dim c3 = Screen("CCA003")
        Ctl(Of ComboBox)(c3, "cmbInkaseiEkitai").SelectedValue = "12"
        Pump()
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(c3, "btnEntry")
        ' The confirmation answered Yes has the text I0020.
        Assert.AreEqual(Msg("I", "0020"), _watcher.Messages.Last())
        Assert.AreEqual("Ethyl alcohol", TestSupport.Query("SELECT BST_NAME FROM BST_NAME_MST").Rows(0)(0))
        Assert.AreEqual("12", TestSupport.Query("SELECT KBN_CD FROM BST_GHS_MST WHERE SYUTEN_CD = '1' AND CLASS_CD = '106'").Rows(0)(0))
        Search(f, "64-17-5", "")
        Assert.AreEqual("Ethyl alcohol", Grid(f)("chemicalName", 0).Value)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job5_Copy_adds_the_data_for_the_chosen_office()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        Search(f, "64-17-5", "")
        SelectFirstAnd(f, "btnCopy")
        Dim c3 = Screen("CCA003")
        Assert.IsTrue(c3.Visible)
        Dim reference = Ctl(Of ComboBox)(c3, "cmbReference")
        ' Copying to office 2 must repeat every GHS row of office 1.
        reference.SelectedValue = "2"
        Pump()
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(c3, "btnEntry")
        Assert.AreEqual(Count("SELECT COUNT(*) FROM BST_GHS_MST WHERE SYUTEN_CD = '1'"), Count("SELECT COUNT(*) FROM BST_GHS_MST WHERE SYUTEN_CD = '2'"))
        Assert.AreEqual("8", TestSupport.Query("SELECT KBN_CD FROM BST_GHS_MST WHERE SYUTEN_CD = '2' AND CLASS_CD = '106'").Rows(0)(0))
        ' A copy adds no substance, so the basic table keeps one row.
        Assert.AreEqual(1, Count("SELECT COUNT(*) FROM BST_KHN_MST"))
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job6_Delete_removes_the_selected_rows_from_every_table()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        AddSubstance(f, "67-56-1", "Methanol")
        Search(f, "64-17-5", "")
        ' Queued before SelectFirstAnd because the delete confirmation, text I0018, opens during
        ' its click.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        SelectFirstAnd(f, "btnDelete")
        Assert.AreEqual(Msg("I", "0018"), _watcher.Messages.Last())
        Assert.AreEqual(0, Grid(f).RowCount)
        ' Each table loses substance 1 and keeps substance 2, so the delete touches only the
        ' selected number.
        For Each t In {"BST_KHN_MST", "BST_NAME_MST", "BST_GHS_MST", "BST_KNKYO_MST", "BST_THZ_MST", "BST_DKSI_MST"}
            Assert.AreEqual(0, Count("SELECT COUNT(*) FROM " & t & " WHERE BST_NO = '00000000001'"), t)
            Assert.AreNotEqual(0, Count("SELECT COUNT(*) FROM " & t & " WHERE BST_NO = '00000000002'"), t)
        Next
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job7_Draft_is_kept_on_leaving_and_resumed_on_the_next_add()
        Dim f = StartCca001()
        Click(f, "btnAdd")
        Dim c2 = Screen("CCA002")
        Ctl(Of TextBox)(c2, "txtChemicalName").Text = "Draft substance"
        ' Yes to I0002 on leaving CCA002 keeps the entry as a draft in the work table
        ' BST_NAME_TBL.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(c2, "btnChemicalList")
        Assert.AreEqual(Msg("I", "0002"), _watcher.Messages.Last())
        Assert.IsTrue(f.Visible)
        Assert.AreEqual("Draft substance", TestSupport.Query("SELECT BST_NAME FROM BST_NAME_TBL").Rows(0)(0))
        ' Yes to I0001 on the next Add restores the draft into CCA002 in insert mode and empties
        ' the work table.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(f, "btnAdd")
        Assert.AreEqual(Msg("I", "0001"), _watcher.Messages.Last())
        Assert.AreEqual("Draft substance", Ctl(Of TextBox)(Screen("CCA002"), "txtChemicalName").Text)
        Assert.AreEqual("insertMode", Param("GmnMode").ToString())
        Assert.AreEqual(0, Count("SELECT COUNT(*) FROM BST_NAME_TBL"))
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job8_Language_menu_switches_names_and_stores_the_choice_and_Menu_ends()
        Dim f = StartCca001()
        Click(f, "btnAdd")
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(Screen("CCA002"), "btnChemicalList")
        Dim lang = CType(CType(f.Controls.Find("mspHelp", True)(0), MenuStrip).Items("tsmiLang"), ToolStripMenuItem)
        Dim english = lang.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "English")
        ' Two Yes answers for the two boxes that the language switch opens, I0012 then I0015.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        _watcher.Answers.Enqueue(DialogResult.Yes)
        english.PerformClick()
        Pump()
        ' Skip keeps only the last two recorded texts, so earlier boxes do not matter.
        CollectionAssert.AreEqual({Msg("I", "0012"), Msg("I", "0015")}, _watcher.Messages.Skip(_watcher.Messages.Count - 2))
        Assert.AreEqual("Search", Ctl(Of Button)(f, "btnSearch").Text)
        Assert.AreEqual("Partial match", Ctl(Of ComboBox)(f, "cmbSearchCondition").Text)
        ' The choice is stored in OPTION_MST as language code 2.
        Assert.AreEqual("2", TestSupport.Query("SELECT LANG_CD FROM OPTION_MST").Rows(0)(0))
        Assert.AreEqual(0, Count("SELECT COUNT(*) FROM BST_NAME_TBL"))
        Click(f, "btnClose")
        Assert.IsTrue(CBool(f.GetType().GetProperty("IsApplicationExit").GetValue(f)))
    End Sub

    <Test, Timeout(120000)>
    Public Sub Job9_Insert_and_preview_modes_open_CCA002_and_the_list_button_ends_the_program()
        Dim seen As New List(Of String)
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        f.Hide()
        ' Called for forms the watcher sees; when CCA002 is visible it records mode, name and
        ' read-only state, then presses the list button to end that run.
        _watcher.OnForm = Sub(form)
                              If form.Name = "CCA002" AndAlso form.Visible Then
                                  Dim txt = form.Controls.Find("txtChemicalName", True)(0)
                                  seen.Add(Param("GmnMode").ToString() & ":" & txt.Text & ":" & CType(txt, TextBox).ReadOnly)
                                  CType(form.Controls.Find("btnChemicalList", True)(0), Button).PerformClick()
                              End If
                          End Sub
        ' A run in multiple insert mode shows an empty, editable CCA002.
        Chemical.Main.Main(New String() {"CHEMICAL_MULTIPLE_INS_MODE"})
        ' A second start is a new process: nothing is running, so the event guard is released too.
        SetProp(f, "IsApplicationExit", False)
        Application.RaiseIdle(EventArgs.Empty)
        ' Preview mode takes a substance number and an office, and shows Ethanol read-only.
        Chemical.Main.Main(New String() {"CHEMICAL_MULTIPLE_PRE_MODE", "00000000001", "1"})
        CollectionAssert.AreEqual({"multipleInsertMode::False", "multiplePreviewMode:Ethanol:True"}, seen)
    End Sub
#End Region

#Region "規則"
    <Test, Timeout(120000)>
    Public Sub Numbering_continues_from_MANAGEMENT_NUMBER_MST_and_skips_a_number_taken_meanwhile()
        ' Numbering starts from the stored maximum 41, so the next number would be 42.
        TestSupport.Query("UPDATE MANAGEMENT_NUMBER_MST SET MAX_BST_NO = @p0", "00000000041")
        Dim f = StartCca001()
        ' Another session takes 00000000042 while this one is on CCA002.
        AddSubstance(f, "64-17-5", "Ethanol", Sub()
                                                  TestSupport.Query("INSERT INTO BST_KHN_MST (BST_NO, CAS_NO) VALUES (@p0, @p1)", "00000000042", "50-00-0")
                                                  TestSupport.Query("UPDATE MANAGEMENT_NUMBER_MST SET MAX_BST_NO = @p0", "00000000042")
                                              End Sub)
        ' Number 42 is found taken at Entry: W0234 is shown, the substance is stored under 43, and
        ' the counter moves to 43.
        StringAssert.StartsWith(Msg("W", "0234").Split("{"c)(0), _watcher.Messages.Last())
        StringAssert.Contains("00000000043", _watcher.Messages.Last())
        Assert.AreEqual("64-17-5", TestSupport.Query("SELECT CAS_NO FROM BST_KHN_MST WHERE BST_NO = '00000000043'").Rows(0)(0))
        Assert.AreEqual("50-00-0", TestSupport.Query("SELECT CAS_NO FROM BST_KHN_MST WHERE BST_NO = '00000000042'").Rows(0)(0))
        Assert.AreEqual("00000000043", TestSupport.Query("SELECT MAX_BST_NO FROM MANAGEMENT_NUMBER_MST").Rows(0)(0))
    End Sub

    ''' <summary>Leaves the current screen with Yes at I0002, so the work is kept as a draft.</summary>
    Private Sub KeepDraft(ByVal screenName As String, ByVal button As String)
        ' Yes at I0002 keeps the draft when the screen is left.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(Screen(screenName), button)
    End Sub

    <Test, Timeout(120000)>
    Public Sub A_resumed_draft_opens_in_update_mode_for_one_office_and_add_source_mode_for_several()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        Search(f, "64-17-5", "")
        SelectFirstAnd(f, "btnUpdate")
        KeepDraft("CCA002", "btnChemicalList")
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(f, "btnAdd")
        ' A draft from an update for one office resumes in updateMode.
        Assert.AreEqual("updateMode", Param("GmnMode").ToString())
        Assert.AreEqual("Ethanol", Ctl(Of TextBox)(Screen("CCA002"), "txtChemicalName").Text)
        ' No at I0002 leaves CCA002 without keeping a draft.
        ClickNo(Screen("CCA002"), "btnChemicalList")
        Search(f, "64-17-5", "")
        SelectFirstAnd(f, "btnCopy")
        KeepDraft("CCA003", "btnCancel")
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(f, "btnAdd")
        ' A draft from a copy resumes in addSyutenMode on CCA003.
        Assert.AreEqual("addSyutenMode", Param("GmnMode").ToString())
        Assert.IsTrue(Screen("CCA003").Visible)
        ' No at I0001 discards the draft and starts a new substance.
        KeepDraft("CCA003", "btnCancel")
        ClickNo(f, "btnAdd")
        Assert.AreEqual("insertMode", Param("GmnMode").ToString())
        Assert.AreEqual("", Ctl(Of TextBox)(Screen("CCA002"), "txtChemicalName").Text)
        ' Discarding the draft also empties the GHS work table.
        Assert.AreEqual(0, Count("SELECT COUNT(*) FROM BST_GHS_TBL"))
    End Sub

    <Test, Timeout(120000)>
    Public Sub ChkData_and_CasNoCheck_stop_bad_input_on_CCA002()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        Click(f, "btnAdd")
        Dim c2 = Screen("CCA002")
        Dim cas = Ctl(Of TextBox)(c2, "txtCasSikibetuNum")
        Dim name = Ctl(Of TextBox)(c2, "txtChemicalName")
        Dim tries As New List(Of String())
        ' Three rejected inputs: CAS 64-17-6 with no name; a pH of 15; a maximum gas concentration
        ' of 5 below a minimum of 10. In the CAS check-digit rule, 7·1+1·2+4·3+6·4 = 45, and 45
        ' mod 10 = 5, so 64-17-6 fails.
        For Each v As String() In {({"64-17-6", "", "7", "", ""}), ({"", "X", "15", "", ""}), ({"", "X", "7", "5", "10"})}
            cas.Text = v(0)
            name.Text = v(1)
            Ctl(Of TextBox)(c2, "txtPh").Text = v(2)
            Ctl(Of TextBox)(c2, "txtGasSaidaiNoudo").Text = v(3)
            Ctl(Of TextBox)(c2, "txtGasSaisyouNoudo").Text = v(4)
            Click(c2, "btnGhsBunrui")
            Assert.IsTrue(c2.Visible)
        Next
        ' The messages match the tries in order; the first try joins two texts with a line break.
        CollectionAssert.AreEqual({Msg("W", "0011") & vbCrLf & Msg("W", "0199"), Msg("W", "0242"), Msg("W", "0194")}, _watcher.Messages.Skip(_watcher.Messages.Count - 3))
        ' A CAS number that another substance holds asks I0030; No stays, Yes goes on. A pH of 0 is in range.
        Ctl(Of TextBox)(c2, "txtPh").Text = "0"
        Ctl(Of TextBox)(c2, "txtGasSaidaiNoudo").Text = ""
        Ctl(Of TextBox)(c2, "txtGasSaisyouNoudo").Text = ""
        cas.Text = "64-17-5"
        ' 64-17-5 is already held by the added substance, so I0030 asks; No keeps CCA002 open.
        ClickNo(c2, "btnGhsBunrui")
        Assert.AreEqual(Msg("I", "0030"), _watcher.Messages.Last())
        Assert.IsTrue(c2.Visible)
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(c2, "btnGhsBunrui")
        Assert.IsTrue(Screen("CCA003").Visible)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Delete_is_refused_for_a_substance_in_a_product_and_No_keeps_everything()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        ' A product row that names substance 1 makes the delete refuse with W0197.
        TestSupport.Query("INSERT INTO SIHN_SSI_MST (PROD_NO, BST_NO, SYUTEN_CD) VALUES ('00000000001', '00000000001', '1')")
        Search(f, "64-17-5", "")
        SelectFirstAnd(f, "btnDelete")
        Assert.AreEqual(Msg("W", "0197"), _watcher.Messages.Last())
        TestSupport.Query("DELETE FROM SIHN_SSI_MST")
        ' Once the product row is gone, the confirmation I0018 opens; No keeps the row in the grid
        ' and the GHS rows in the table.
        ClickNo(f, "btnDelete")
        Assert.AreEqual(Msg("I", "0018"), _watcher.Messages.Last())
        Assert.AreEqual(1, Grid(f).RowCount)
        Assert.AreNotEqual(0, Count("SELECT COUNT(*) FROM BST_GHS_MST"))
    End Sub

    ''' <summary>After a search, Clear puts the match kind back on its first choice, partial match: a part of the name finds the substance again.</summary>
    <Test, Timeout(120000)>
    Public Sub Clear_puts_the_match_kind_back_on_partial_match()
        Dim f = StartCca001()
        AddSubstance(f, "64-17-5", "Ethanol")
        Search(f, "", "thanol")
        Click(f, "btnClear")
        ' Clear resets the match kind, so the partial name "thanol" finds Ethanol again.
        Search(f, "", "thanol")
        Assert.AreEqual(1, Grid(f).RowCount)
    End Sub

    ''' <summary>
    ''' CCA003 Entry asks for organ rows only where a STOT combo holds a category that organ rows carry: single
    ''' exposure "classified" (35) without organs gives W0210 alone; as not classified (32) the substance is saved
    ''' with no organ row.
    ''' </summary>
    <Test, Timeout(120000)>
    Public Sub Entry_asks_for_organs_only_for_a_classified_STOT()
        Dim f = StartCca001()
        Click(f, "btnAdd")
        Dim c2 = Screen("CCA002")
        Ctl(Of TextBox)(c2, "txtCasSikibetuNum").Text = "64-17-5"
        Ctl(Of TextBox)(c2, "txtChemicalName").Text = "Ethanol"
        Click(c2, "btnGhsBunrui")
        Dim c3 = Screen("CCA003")
        Ctl(Of ComboBox)(c3, "cmbInkaseiEkitai").SelectedValue = "12"
        Ctl(Of ComboBox)(c3, "cmbTankaiBakuro").SelectedValue = "35"
        Pump()
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(c3, "btnEntry")
        ' W0210 stops Entry and nothing is saved.
        Assert.AreEqual(Msg("W", "0210"), _watcher.Messages.Last())
        Assert.AreEqual(0, Count("SELECT COUNT(*) FROM BST_KHN_MST"))
        ' Category 32 needs no organ rows, so the same Entry saves the substance with none.
        Ctl(Of ComboBox)(c3, "cmbTankaiBakuro").SelectedValue = "32"
        Pump()
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(c3, "btnEntry")
        Assert.AreEqual("12", TestSupport.Query("SELECT KBN_CD FROM BST_GHS_MST WHERE CLASS_CD = '106'").Rows(0)(0))
        Assert.AreEqual(0, Count("SELECT COUNT(*) FROM BST_THZ_MST"))
    End Sub
#End Region


End Class
