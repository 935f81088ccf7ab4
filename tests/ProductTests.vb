Imports System.Reflection

''' <summary>
''' 製品: 検索・登録・変更・複写・削除・新規物質・成分参照・一時保存・参照モード・言語 (PRD001～PRD008)。
''' 画面はプログラムと同じく既定インスタンス(My.Forms)の reflectionGmn と各ボタンの PerformClick で動かす。
''' 物質は Chemical の ChemicalInsert で登録する。
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class ProductTests

    ''' <summary>
    ''' Product's assembly, used to reach its non-public types by name through reflection:
    ''' My.MyProject, ScreenParameter and ProductModule.
    ''' </summary>
    Private Shared ReadOnly Asm As Assembly = GetType(Product.Main).Assembly
    ''' <summary>
    ''' Names of the My.Forms properties that ResetTask sets to Nothing. Each name must exist as a
    ''' property there, or GetProperty returns Nothing and the SetValue call throws.
    ''' </summary>
    Private Shared ReadOnly Screens As String() = {"PRD001", "PRD002", "PRD003", "PRD004", "PRD005", "PRD006", "PRD007", "PRD008"}
    ''' <summary>
    ''' Product tables checked after a save and after a delete. The Copy/Delete test expects each
    ''' count to halve when one of two identical products is deleted, so a copy must write as many
    ''' rows to each table as its source.
    ''' </summary>
    Private Shared ReadOnly SihnTables As String() = {"SIHN_KHN_MST", "SIHN_NAME_MST", "SIHN_SSI_MST", "SIHN_GHS_MST", "SIHN_KNKYO_MST", "SIHN_THZ_MST", "SIHN_LABEL_COMMON_MST", "SIHN_LABEL_HZARD_MST", "SIHN_LABEL_ATTENTION_MST"}
    ''' <summary>
    ''' Made anew for each test. Tests queue answers in Answers before a click that asks a question,
    ''' read shown texts from Messages, and set OnForm to act on a form as it appears.
    ''' </summary>
    Private _watcher As DialogWatcher

#Region "準備"
    <SetUp>
    Public Sub SetUp()
        ' Each test starts from a fresh database, which the assertions rely on: the first product
        ' saved is expected to get number 00000000001.
        TestSupport.NewDatabase()
        _watcher = New DialogWatcher()
    End Sub

    <TearDown>
    Public Sub TearDown()
        _watcher.Dispose()
        ' Closed as on exit, so PRD001 does not call Application.Exit (outside a message loop Mono keeps it for the next Run).
        GetType(Controller.Task).GetField("_isApplicationExit", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, True)
        ' ToList takes a snapshot first, because closing a form removes it from OpenForms, and
        ' changing the collection while enumerating it would break the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        ' One idle pass after the closes, as Pump does, before the default screens are forgotten.
        Application.RaiseIdle(EventArgs.Empty)
        ' This also puts _isApplicationExit, set True just above, back to False for the next test.
        ResetTask()
        ' Dropped so the next StartPrd001 loads the settings again. Tests change this list in
        ' memory, such as the search limit or the Chemical path, and those changes must not carry
        ' over.
        Common.CommonVar.SystemConfigList = Nothing
        Param("DbAcc") = Nothing
        Param("GmnInfo") = Nothing
        ' Goes through Param's setter, which turns the 0 into the enum value when GmnMode is an
        ' enum.
        Param("GmnMode") = 0
    End Sub

    ''' <summary>Forgets the default screens and releases the shared flags of Controller.Task (event guard, exit).</summary>
    Private Shared Sub ResetTask()
        ' My.MyProject and its Forms property are not public, so reflection is needed. Setting a
        ' My.Forms property to Nothing disposes that default instance, and the next read creates a
        ' new one.
        Dim forms = Asm.GetType("Product.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        For Each name In Screens
            forms.GetType().GetProperty(name).SetValue(forms, Nothing)
        Next
        ' The event guard, auto-close and exit flags all go back to False, so the next screen
        ' starts unblocked.
        For Each fld In {"_isEvent", "_autoFormClose", "_isApplicationExit"}
            GetType(Controller.Task).GetField(fld, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, False)
        Next
    End Sub

    ''' <summary>
    ''' Reads or writes a shared property of Product's ScreenParameter by name. An unknown name
    ''' makes GetProperty return Nothing and the call throw.
    ''' </summary>
    Private Shared Property Param(ByVal name As String) As Object
        Get
            Return Asm.GetType("Product.ScreenParameter").GetProperty(name).GetValue(Nothing)
        End Get
        Set(ByVal value As Object)
            Dim p = Asm.GetType("Product.ScreenParameter").GetProperty(name)
            ' PropertyInfo.SetValue does not turn an Integer into an enum. When the property is an
            ' enum, the value is therefore converted first; for example, 0 becomes that enum's
            ' member with value 0.
            If p.PropertyType.IsEnum Then value = [Enum].ToObject(p.PropertyType, value)
            p.SetValue(Nothing, value)
        End Set
    End Property

    ''' <summary>
    ''' Reading a My.Forms property creates the default instance if none exists. After ResetTask,
    ''' this therefore hands back a new, not yet shown form.
    ''' </summary>
    Private Shared Function Screen(ByVal name As String) As Form
        Dim forms = Asm.GetType("Product.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    ''' <summary>
    ''' Calls a method that may be non-public. The target is either an instance, or a Type for a
    ''' shared method. The method is picked by name and parameter count only, so among overloads
    ''' with the same count the first one found wins. Exceptions from the method come back wrapped
    ''' in a TargetInvocationException.
    ''' </summary>
    Private Shared Function CallFriend(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        ' First throws an InvalidOperationException when no method has this name and argument
        ' count.
        Dim m = t.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Private Shared Sub SetProp(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetProperty(name).SetValue(target, value)
    End Sub

    ''' <summary>What Main does before PRD001: connection, language of the option row, settings, PRD001.</summary>
    Private Shared Function StartPrd001() As Form
        ' The connection lives in ScreenParameter.DbAcc only during start-up. It is opened before
        ' the option row is read and before reflectionGmn runs, and it is closed and cleared
        ' before the form is shown.
        Param("DbAcc") = New Common.DbAccess()
        Dim db = CType(Param("DbAcc"), Common.DbAccess)
        db.SqlConnect()
        ' The language comes from the option row and must be set before the dialog titles and the
        ' screen texts are loaded.
        Param("LangCode") = New Common.OptionManager(db).GetOptionData().LangCd
        CallFriend(Asm.GetType("Product.ProductModule"), "SetMessageDialogTitle")
        Dim xa As New Common.XmlAccess(Common.XmlAccess.TargetXml.CoreEnvironmentProduct)
        Param("SystemConfigList") = xa.GetSystemConfigList()
        xa.XmlLiberating()
        Dim f = Screen("PRD001")
        CallFriend(f, "reflectionGmn")
        db.SqlClose()
        Param("DbAcc") = Nothing
        f.Show()
        ' Lets the Load and Shown handlers run before the test touches any control.
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' Three rounds of message handling plus an idle event, so work posted by handlers in one round
    ''' can run in the next. There is a fixed count and no wait for any condition.
    ''' </summary>
    Private Shared Sub Pump()
        For i = 1 To 3
            Application.DoEvents()
            Application.RaiseIdle(EventArgs.Empty)
        Next
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Find searches through every nested container, including tab pages. Index 0 throws when
        ' no control has this name, and the cast fails if the control is of another type.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Brings the tab page that holds a control to the front, as the user does before clicking it.</summary>
    Private Shared Sub ShowTab(ByVal c As Control)
        Dim p = c.Parent
        ' Walks up to the nearest enclosing TabPage. For nested tabs only the innermost page is
        ' selected. With no tab page at all, the method only pumps.
        While p IsNot Nothing AndAlso Not TypeOf p Is TabPage
            p = p.Parent
        End While
        If p IsNot Nothing Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
        Pump()
    End Sub

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        ' Button.PerformClick raises Click only when the button can be selected, so it must be
        ' visible and enabled. A button on a hidden tab page therefore needs ShowTab first.
        Ctl(Of Button)(f, name).PerformClick()
        Pump()
    End Sub

    ''' <summary>Enters a substance as Chemical saves it (ChemicalInsert, office 1), with one GHS category.</summary>
    Private Shared Sub AddSubstance(ByVal bstNo As String, ByVal cas As String, ByVal name As String, ByVal classCd As String, ByVal kbnCd As String)
        ' ChemicalInsert gets its connection from Chemical's own ScreenParameter.DbAcc. It is set
        ' here and cleared in Finally, so no open connection is left behind, even on failure.
        Dim sp = GetType(Chemical.Main).Assembly.GetType("Chemical.ScreenParameter").GetProperty("DbAcc")
        Dim db As New Common.DbAccess()
        sp.SetValue(Nothing, db)
        db.SqlConnect()
        Try
            ' The calls run in this order: transaction for the number, basic row, a name row for
            ' each of the codes "1" and "2", and a single GHS row with syutenCd "1".
            Dim ins As New Chemical.ChemicalInsert With {.NowSystemDate = Date.Now}
            ins.UpdateTransaction(bstNo)
            Dim info As New InfoInterface.BstInfo With {.bstNo = bstNo, .casNo = cas, .bstName = name}
            ins.InsertBstKhn(info)
            ins.InsertBstName(info, "1")
            ins.InsertBstName(info, "2")
            ins.InsertBstGhs(New List(Of InfoInterface.BstGhsInfo) From {New InfoInterface.BstGhsInfo With {.bstNo = bstNo, .syutenCd = "1", .classCd = classCd, .kbnCd = kbnCd}})
        Finally
            db.SqlClose()
            sp.SetValue(Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region "ジョブ"
    ''' <summary>PRD001 Add to PRD002 basic data (UN number through PRD003) and on to PRD004's composition; returns PRD004.</summary>
    Private Function AddToComposition(ByVal name As String, ByVal ratios As String()) As Form
        Dim f = StartPrd001()
        Click(f, "btnAdd")
        Dim p2 = Screen("PRD002")
        ' PRD002 is filled as a user would: use number, name, the second state entry, and two
        ' numeric fields, before the UN number is looked up.
        Ctl(Of TextBox)(p2, "txtUsetNo").Text = "U001"
        Ctl(Of TextBox)(p2, "txtProductName").Text = name
        Ctl(Of ComboBox)(p2, "cmbButuritekiZyoutai").SelectedIndex = 1
        Ctl(Of TextBox)(p2, "txtInkaten").Text = "13"
        Ctl(Of TextBox)(p2, "txtSyoryuuten").Text = "78"
        Click(p2, "btnKokurenNumSearch")
        Dim p3 = Screen("PRD003")
        Ctl(Of TextBox)(p3, "txtKokurenNum").Text = "1170"
        ' PRD003 searches UN number 1170 and ticks its first hit; Rows(0) throws if nothing is
        ' found. Closing PRD003 takes the number back to PRD002, where the Update test reads it
        ' again as "1170".
        Click(p3, "btnKokurenNumSearch")
        Ctl(Of DataGridView)(p3, "dgvSearchResult").Rows(0).Cells("sentaku").Value = True
        Click(p3, "btnClose")
        Click(p2, "btnProductSosei")
        Dim p4 = Screen("PRD004")
        ' A search with no condition lists the registered substances. The first n rows are ticked
        ' for n ratios, so ratio i goes to the i-th listed substance, and the list must show at
        ' least as many rows as there are ratios.
        Click(p4, "btnSearch")
        Dim g = Ctl(Of DataGridView)(p4, "dgvChemicalList")
        For i = 0 To ratios.Length - 1
            g.Rows(i).Cells("sentaku").Value = True
        Next
        Click(p4, "btnadd")
        For i = 0 To ratios.Length - 1
            ' Contents are typed by row of the composition list. TypeContent leaves each cell by
            ' moving to another row, so the list needs at least two rows.
            TypeContent(p4, i, ratios(i))
        Next
        Return p4
    End Function

    ''' <summary>PRD005: flammable liquid category 2 by hand, target organs of both STOT classes on PRD007, a basis on PRD008.</summary>
    Private Sub ClassifyByHand(ByVal p5 As Form)
        Dim cmb = Ctl(Of ComboBox)(p5, "cmbInkaseiEkitai")
        ' Sets the value code directly; Pump then lets the screen's change handlers run.
        cmb.SelectedValue = "12"
        Pump()
        ' Both buttons live on tab pages, so each tab is brought forward before its click. Each
        ' button opens PRD007 for one of the two classes.
        For Each btn In {"btnTankaiBakuro", "btnHanpukuBakuro"}
            ShowTab(Ctl(Of Button)(p5, btn))
            Click(p5, btn)
            Dim p7 = Screen("PRD007")
            Assert.IsTrue(p7.Visible)
            ' Two rows are added, and the second is removed through the delete column, by calling
            ' the cell handler directly with that column's index and row 1.
            Click(p7, "btnAdd")
            Click(p7, "btnAdd")
            Dim g = Ctl(Of DataGridView)(p7, "dgvProductTargetOrgan")
            ' The second, unselected row is deleted again (its "0" codes would be refused).
            CallFriend(p7, "dgvProductTargetOrgan_CellContentClick", g, New DataGridViewCellEventArgs(g.Columns("delete").Index, 1))
            Pump()
            ' Each code is picked in the cell's drop-down, as the user does.
            For Each colName In {"kubun", "zouki", "bakurokeiro"}
                ' For each column, the cell is made current, put into edit, given the second entry
                ' of its drop-down and marked dirty. Moving the current cell to another column
                ' then commits the value: kubun moves to zouki, the others move to kubun.
                g.CurrentCell = g.Rows(0).Cells(colName)
                g.BeginEdit(True)
                CType(g.EditingControl, ComboBox).SelectedIndex = 1
                g.NotifyCurrentCellDirty(True)
                g.CurrentCell = g.Rows(0).Cells(If(colName = "kubun", "zouki", "kubun"))
                Pump()
            Next
            ' Closing PRD007 returns to PRD005, which the next assertion checks is visible again.
            Click(p7, "btnClose")
            Assert.IsTrue(p5.Visible)
        Next
        ' Every other class: its first category other than "not entered" (99).
        For Each c As ComboBox In CType(CallFriend(p5, "GetComboControls"), IEnumerable).Cast(Of ComboBox)().ToList()
            If c.SelectedValue Is Nothing OrElse CStr(c.SelectedValue) = "" OrElse CStr(c.SelectedValue) = "99" Then
                ' List items are read late-bound through their Value property. The first item
                ' whose Value is not "99" is chosen; if every item is "99", First throws.
                c.SelectedValue = CStr(CallByName(CType(c.DataSource, IList).Cast(Of Object)().First(Function(it) CStr(CallByName(it, "Value", CallType.Get)) <> "99"), "Value", CallType.Get))
                Pump()
            End If
        Next
    End Sub

    ''' <summary>From PRD004 through PRD005 (classified by hand when asked) and PRD006 to Entry, answered Yes; returns PRD001.</summary>
    Private Function SaveFromPrd004(ByVal p4 As Form, ByVal byHand As Boolean) As Form
        ' Opens PRD005. With byHand False the classes stay as PRD005 shows them; the Update and
        ' Copy tests rely on this for a product that was classified before.
        Click(p4, "btnGhsJudgeResult")
        If byHand Then ClassifyByHand(Screen("PRD005"))
        Click(Screen("PRD005"), "btnLabelElement")
        ' The Yes is queued before the click, because the confirmation comes up during Entry.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(Screen("PRD006"), "btnEntry")
        ' A successful Entry closes the input screens and leaves PRD001 visible, which is checked
        ' here.
        Assert.IsTrue(Screen("PRD001").Visible)
        Return Screen("PRD001")
    End Function

    Private Function SaveNew(ByVal name As String, ByVal ratios As String()) As Form
        Return SaveFromPrd004(AddToComposition(name, ratios), True)
    End Function

    ''' <summary>PRD001: search by product name, returns the hits' product numbers.</summary>
    Private Function Search(ByVal f As Form, ByVal name As String) As List(Of String)
        Ctl(Of TextBox)(f, "txtProductName").Text = name
        Click(f, "btnSearch")
        ' TryCast yields Nothing when the grid is bound to no DataTable, for example before any
        ' search; that case gives an empty list.
        Dim dt = TryCast(Ctl(Of DataGridView)(f, "dgvProductList").DataSource, DataTable)
        Return If(dt Is Nothing, New List(Of String), dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("PROD_NO"))).ToList())
    End Function

    ''' <summary>The detail cell of PRD001's first row.</summary>
    Private Shared Sub Detail(ByVal f As Form)
        Dim g = Ctl(Of DataGridView)(f, "dgvProductList")
        ' The cell handler is called directly, with the index of the productDetail column and row
        ' 0. The Add test shows this opens PRD002 read only.
        CallFriend(f, "dgvProductList_CellContentClick", g, New DataGridViewCellEventArgs(g.Columns("productDetail").Index, 0))
        Pump()
    End Sub

    Private Sub Tick(ByVal f As Form, ByVal row As Integer)
        ' Sets the tick cell's value directly, without going through an edit. The PRD001 actions
        ' read this value.
        Ctl(Of DataGridView)(f, "dgvProductList").Rows(row).Cells("productSelect").Value = True
    End Sub

    Private Shared Function Rows(ByVal table As String) As Integer
        ' The table name is pasted into the SQL text. Callers pass only the fixed table names of
        ' this class.
        Return CInt(TestSupport.Query("SELECT COUNT(*) FROM " & table).Rows(0)(0))
    End Function

    Private Sub TwoSubstances()
        ' Ethanol gets substance number 00000000001 and water gets 00000000002; both have class
        ' 106, with categories "12" and "32". Later tests find rows by these numbers.
        AddSubstance("00000000001", "64-17-5", "Ethanol", "106", "12")
        AddSubstance("00000000002", "7732-18-5", "Water", "106", "32")
    End Sub

    ''' <summary>Types a content into the composition list as the user does, then leaves the cell.</summary>
    Private Shared Sub TypeContent(ByVal p4 As Form, ByVal row As Integer, ByVal value As String)
        Dim g = Ctl(Of DataGridView)(p4, "dgvSoseiList")
        ' The edit is committed by making another row's CAS cell current: row 0 moves to row 1,
        ' any other row moves to row 0.
        g.CurrentCell = g.Rows(row).Cells("ganyuuritu")
        g.BeginEdit(True)
        g.EditingControl.Text = value
        g.NotifyCurrentCellDirty(True)
        g.CurrentCell = g.Rows(If(row = 0, 1, 0)).Cells("soseiCasNum")
        Pump()
    End Sub

    <Test, Timeout(120000)>
    Public Sub Add_saves_every_table_under_a_new_number_and_the_detail_cell_shows_it()
        TwoSubstances()
        Dim f = SaveNew("Product A", {"12.5", "87.5"})
        ' The management row holds the last number given out, so after one save it is 00000000001.
        Assert.AreEqual("00000000001", CStr(TestSupport.Query("SELECT MAX_PROD_NO FROM MANAGEMENT_NUMBER_MST").Rows(0)(0)))
        For Each t In SihnTables
            Assert.Greater(CInt(TestSupport.Query("SELECT COUNT(*) FROM " & t & " WHERE PROD_NO = @p0", "00000000001").Rows(0)(0)), 0, t)
        Next
        ' Ordered by substance number, the contents come back as typed: Ethanol 12.5, water 87.5.
        CollectionAssert.AreEqual({12.5D, 87.5D}, TestSupport.Query("SELECT GANYU_RITU FROM SIHN_SSI_MST ORDER BY BST_NO").Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0))).ToArray())
        ' Target organs are kept as codes (category 1, first organ, first route), not as their names.
        CollectionAssert.AreEqual({"8", "1", "1"}, TestSupport.Query("SELECT KBN_CD, ZOUKI_CD, KEIRO_CD FROM SIHN_THZ_MST WHERE TH_KBN = 1").Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
        ' "Product" finds "Product A", so the default name search is not an exact match.
        CollectionAssert.AreEqual({"00000000001"}, Search(f, "Product"))
        Detail(f)
        Dim p2 = Screen("PRD002")
        Assert.AreEqual("Product A", Ctl(Of TextBox)(p2, "txtProductName").Text)
        ' The detail cell opens PRD002 on the saved product, with its name read only.
        Assert.IsTrue(Ctl(Of TextBox)(p2, "txtProductName").ReadOnly)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Search_by_cas_and_content_clear_select_all_release_all_and_the_hit_limit()
        TwoSubstances()
        Dim f = SaveNew("Product A", {"12.5", "87.5"})
        ' B holds water only.
        Dim p4 = AddToComposition("Product B", {"0", "100"})
        ' Ethanol's row is deleted straight from the bound table. B is then saved with water
        ' alone, at 100.
        CType(Ctl(Of DataGridView)(p4, "dgvSoseiList").DataSource, DataTable).Rows(0).Delete()
        SaveFromPrd004(p4, True)
        Ctl(Of TextBox)(f, "txtCasSikibetuNum").Text = "64-17-5"
        Ctl(Of TextBox)(f, "txtContain").Text = "12.5"
        ' With Ethanol and 12.5 as conditions, only A holds Ethanol, so A alone is found.
        CollectionAssert.AreEqual({"00000000001"}, Search(f, ""))
        Ctl(Of TextBox)(f, "txtCasSikibetuNum").Text = "7732-18-5"
        Ctl(Of TextBox)(f, "txtContain").Text = "90"
        ' Against 90, content code "2" keeps B's water at 100 and drops A's at 87.5, so only B is
        ' found.
        Ctl(Of ComboBox)(f, "cmbContain").SelectedValue = "2"
        CollectionAssert.AreEqual({"00000000002"}, Search(f, ""))
        Click(f, "btnClear")
        Assert.AreEqual("", Ctl(Of TextBox)(f, "txtCasSikibetuNum").Text)
        Assert.AreEqual(2, Search(f, "Product").Count)
        Click(f, "btnAllSelect")
        Dim g = Ctl(Of DataGridView)(f, "dgvProductList")
        Assert.IsTrue(g.Rows.Cast(Of DataGridViewRow)().All(Function(r) CBool(r.Cells("productSelect").Value)))
        Click(f, "btnAllRelease")
        Assert.IsFalse(g.Rows.Cast(Of DataGridViewRow)().Any(Function(r) r.Cells("productSelect").Value IsNot Nothing AndAlso CBool(r.Cells("productSelect").Value)))
        ' The search limit is lowered in memory to 1. Searching for two products then shows
        ' exactly one message, and that message names the limit.
        Common.CommonVar.SystemConfigList.First(Function(c) c.Name = "SIHN_GMN_SERCH_MAX").Value = "1"
        _watcher.Messages.Clear()
        Search(f, "Product")
        Assert.AreEqual(1, _watcher.Messages.Count)
        StringAssert.Contains("1", _watcher.Messages(0))
    End Sub

    ''' <summary>
    ''' After a search, Clear puts both combos back on their first choice: partial match finds "roduct", and the content condition
    ''' is code 1, or less (Ethanol 12.5% ≤ 50 finds Product A).
    ''' </summary>
    <Test, Timeout(120000)>
    Public Sub Clear_puts_the_match_kind_and_the_content_condition_back_on_their_first_choice()
        TwoSubstances()
        Dim f = SaveNew("Product A", {"12.5", "87.5"})
        ' Searching first and then clearing means the search itself must not leave the conditions
        ' changed.
        Search(f, "roduct")
        Click(f, "btnClear")
        CollectionAssert.AreEqual({"00000000001"}, Search(f, "roduct"))
        Ctl(Of TextBox)(f, "txtCasSikibetuNum").Text = "64-17-5"
        Ctl(Of TextBox)(f, "txtContain").Text = "50"
        CollectionAssert.AreEqual({"00000000001"}, Search(f, ""))
    End Sub

    ''' <summary>
    ''' Ethanol (flammable liquid Cat 2, no STOT data) and water, classified on PRD005: both STOT classes come out
    ''' 34 with no organ rows, and "Label element" still reaches PRD006, whose Entry saves the product.
    ''' </summary>
    <Test, Timeout(120000)>
    Public Sub A_product_without_STOT_hazard_reaches_the_label_and_is_saved()
        TwoSubstances()
        Dim p4 = AddToComposition("Product A", {"12.5", "87.5"})
        Click(p4, "btnGhsJudgeResult")
        Dim p5 = Screen("PRD005")
        ' This Yes answers the question asked when the classification is run.
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(p5, "btnBunruiZikkou")
        Click(p5, "btnLabelElement")
        Assert.IsTrue(Screen("PRD006").Visible)
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(Screen("PRD006"), "btnEntry")
        ' Both classes 214 and 215 of country 1 must be saved with category 34.
        CollectionAssert.AreEqual({"34", "34"}, TestSupport.Query("SELECT KBN_CD FROM SIHN_GHS_MST WHERE BNRI_COUNTRY_CD = '1' AND CLASS_CD IN ('214', '215') ORDER BY CLASS_CD").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
        Assert.AreEqual(0, Rows("SIHN_THZ_MST"))
    End Sub

    <Test, Timeout(120000)>
    Public Sub Update_replaces_the_product_under_its_number()
        TwoSubstances()
        Dim f = SaveNew("Product A", {"12.5", "87.5"})
        Search(f, "Product")
        Tick(f, 0)
        ' Update opens PRD002 filled from the ticked product, keeping its number and its UN
        ' number.
        Click(f, "btnUpdate")
        Dim p2 = Screen("PRD002")
        Assert.AreEqual("00000000001", Ctl(Of TextBox)(p2, "txtProductNum").Text)
        Assert.AreEqual("1170", Ctl(Of TextBox)(p2, "txtKokurenNum").Text)
        Ctl(Of TextBox)(p2, "txtProductName").Text = "Product A2"
        Click(p2, "btnProductSosei")
        Dim ssi = CType(Ctl(Of DataGridView)(Screen("PRD004"), "dgvSoseiList").DataSource, DataTable)
        CollectionAssert.AreEquivalent({12.5D, 87.5D}, ssi.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("GANYU_RITU"))).ToArray())
        For i = 0 To 1
            ' The new contents are matched to rows by substance number rather than by position:
            ' Ethanol gets 20 and water gets 80.
            TypeContent(Screen("PRD004"), i, If(CStr(ssi.Rows(i)("BST_NO")) = "00000000001", "20", "80"))
        Next
        SaveFromPrd004(Screen("PRD004"), False)
        Assert.AreEqual("Product A2", CStr(TestSupport.Query("SELECT PROD_NAME FROM SIHN_NAME_MST").Rows(0)(0)))
        ' An update must replace the product, leaving one basic row rather than adding a second.
        Assert.AreEqual(1, Rows("SIHN_KHN_MST"))
        CollectionAssert.AreEqual({20D, 80D}, TestSupport.Query("SELECT GANYU_RITU FROM SIHN_SSI_MST ORDER BY BST_NO").Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0))).ToArray())
        ' The organ rows from the first save stay: one per STOT class, since each second row was
        ' deleted, so two in all.
        Assert.AreEqual(2, Rows("SIHN_THZ_MST"))
    End Sub

    <Test, Timeout(120000)>
    Public Sub Copy_saves_a_second_product_and_Delete_removes_only_that_one_from_every_table()
        TwoSubstances()
        Dim f = SaveNew("Product A", {"12.5", "87.5"})
        Search(f, "Product")
        Tick(f, 0)
        Click(f, "btnCopy")
        Dim p2 = Screen("PRD002")
        ' Copy offers the next free number, 00000000002, and keeps the source's name.
        Assert.AreEqual("00000000002", Ctl(Of TextBox)(p2, "txtProductNum").Text)
        Assert.AreEqual("Product A", Ctl(Of TextBox)(p2, "txtProductName").Text)
        Click(p2, "btnProductSosei")
        SaveFromPrd004(Screen("PRD004"), False)
        CollectionAssert.AreEqual({"00000000001", "00000000002"}, Search(f, "Product"))
        Dim before = SihnTables.Select(Function(t) Rows(t)).ToArray()
        ' Ticks the second product, the copy, for deletion; the Yes answers the delete
        ' confirmation.
        Tick(f, 1)
        _watcher.Answers.Enqueue(DialogResult.Yes)
        Click(f, "btnDelete")
        For i = 0 To SihnTables.Length - 1
            ' Both products have the same rows, so deleting one must halve every table, and no row
            ' of 00000000002 may remain.
            Assert.AreEqual(before(i) / 2, Rows(SihnTables(i)), SihnTables(i))
            Assert.AreEqual(0, CInt(TestSupport.Query("SELECT COUNT(*) FROM " & SihnTables(i) & " WHERE PROD_NO = '00000000002'").Rows(0)(0)))
        Next
        CollectionAssert.AreEqual({"00000000001"}, Search(f, "Product"))
    End Sub

    ''' <summary>Kills the Chemical.exe that the screen started (as closing it would) and waits for Product to see it end.</summary>
    Private Shared Function EndChemical(ByVal args As String) As Boolean
        ' Linux only: looks for a process in /proc whose command line ends with the given
        ' arguments. Every match found in a pass is killed, and the search is retried every 100 ms
        ' for up to 10 seconds.
        Dim found As Boolean = False
        Dim until = Date.Now.AddSeconds(10)
        While Not found AndAlso Date.Now < until
            For Each pid In IO.Directory.GetDirectories("/proc").Select(Function(d) IO.Path.GetFileName(d)).Where(Function(d) IsNumeric(d))
                Try
                    ' /proc cmdline separates the arguments with NUL characters. For example,
                    ' "x\0Chemical.exe\0A\0" becomes "x Chemical.exe A ", which contains
                    ' "Chemical.exe A".
                    If IO.File.ReadAllText("/proc/" & pid & "/cmdline").Replace(ChrW(0), " ").Contains("Chemical.exe " & args) Then
                        Process.GetProcessById(CInt(pid)).Kill()
                        found = True
                    End If
                Catch ex As Exception
                    ' The process ended while it was read.
                End Try
            Next
            If Not found Then Threading.Thread.Sleep(100)
        End While
        ' A second wait of up to 10 seconds pumps messages until Controller.Task's _isEvent flag
        ' is False again. The result only reports whether a process was found, not whether that
        ' flag cleared.
        until = Date.Now.AddSeconds(10)
        While Date.Now < until
            Threading.Thread.Sleep(100)
            Pump()
            If Not CBool(GetType(Controller.Task).GetField("_isEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)) Then Exit While
        End While
        Return found
    End Function

    Private Shared Sub UseChemicalBesideTests()
        Common.CommonVar.GetSystemConfigValue("CHEMICAL_EXE_PATH")
        ' Inserted at the front of the settings, ahead of any other entry with the same name, so
        ' the path names Chemical.exe without a directory.
        Common.CommonVar.SystemConfigList.Insert(0, New Common.XmlAccess.SystemConfigXmlData With {.Name = "CHEMICAL_EXE_PATH", .Value = "Chemical.exe"})
    End Sub

    <Test, Timeout(120000)>
    Public Sub New_substance_from_PRD004_starts_Chemical_in_insert_mode_and_adds_what_it_saved()
        TwoSubstances()
        Dim p4 = AddToComposition("Product A", {"12.5", "87.5"})
        UseChemicalBesideTests()
        Click(p4, "btnChemicaladd")
        ' While Chemical runs, the judge button stays disabled.
        Assert.IsFalse(Ctl(Of Button)(p4, "btnGhsJudgeResult").Enabled)
        ' What the user saves in Chemical.
        AddSubstance("00000000003", "108-88-3", "Toluene", "106", "12")
        Assert.IsTrue(EndChemical("CHEMICAL_MULTIPLE_INS_MODE"))
        Dim ssi = CType(Ctl(Of DataGridView)(p4, "dgvSoseiList").DataSource, DataTable)
        ' After Chemical ends, the composition holds both earlier substances and the new one,
        ' number 00000000003.
        CollectionAssert.AreEquivalent({"00000000001", "00000000002", "00000000003"}, ssi.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("BST_NO"))))
        Assert.IsTrue(Ctl(Of Button)(p4, "btnGhsJudgeResult").Enabled)
    End Sub

    <Test, Timeout(120000)>
    Public Sub The_detail_cell_of_PRD005_shows_the_component_in_Chemical_and_Product_waits()
        TwoSubstances()
        Dim p4 = AddToComposition("Product A", {"12.5", "87.5"})
        Click(p4, "btnGhsJudgeResult")
        Dim p5 = Screen("PRD005")
        UseChemicalBesideTests()
        Dim g = Ctl(Of DataGridView)(p5, "dgvSoseiItiran")
        ' The row for water is found through its bound data, since row order is not assumed.
        Dim row = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("BST_NO")) = "00000000002").Index
        CallFriend(p5, "dgvSoseiItiran_CellContentClick", g, New DataGridViewCellEventArgs(g.Columns("chemicalData").Index, row))
        Assert.IsFalse(Ctl(Of Button)(p5, "btnLabelElement").Enabled)
        ' The started process must carry preview mode, the substance number and "1" as arguments.
        Assert.IsTrue(EndChemical("CHEMICAL_MULTIPLE_PRE_MODE 00000000002 1"))
        Assert.IsTrue(Ctl(Of Button)(p5, "btnLabelElement").Enabled)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Draft_kept_on_leaving_is_offered_by_the_next_Add()
        Dim f = StartPrd001()
        Click(f, "btnAdd")
        Ctl(Of TextBox)(Screen("PRD002"), "txtProductName").Text = "Draft A"
        _watcher.Answers.Enqueue(DialogResult.Yes)
        ' Closing PRD002 with Yes keeps the entry as a draft in the SIHN_..._TBL tables, checked
        ' on the next line.
        Screen("PRD002").Close()
        Pump()
        Assert.AreEqual("Draft A", CStr(TestSupport.Query("SELECT PROD_NAME FROM SIHN_NAME_TBL").Rows(0)(0)))
        ' TearDown is run by hand, and a new watcher is made, so the next StartPrd001 behaves like
        ' a fresh program start. NUnit still calls TearDown again after the test.
        TearDown()
        _watcher = New DialogWatcher()
        f = StartPrd001()
        _watcher.Answers.Enqueue(DialogResult.Yes)
        ' The Yes accepts the offered draft. Afterwards SIHN_KHN_TBL is expected to be empty.
        Click(f, "btnAdd")
        Assert.AreEqual("Draft A", Ctl(Of TextBox)(Screen("PRD002"), "txtProductName").Text)
        Assert.AreEqual(0, Rows("SIHN_KHN_TBL"))
    End Sub

    <Test, Timeout(120000)>
    Public Sub Preview_mode_opens_PRD002_read_only_on_the_product()
        TwoSubstances()
        SaveNew("Product A", {"12.5", "87.5"})
        ' Hidden, not closed: closing PRD001 exits the application, which would end Main's loop at once.
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Hide()
        Next
        ' Forgets the default screens and clears the flags, so Main builds new screens and is not
        ' blocked by the previous run.
        ResetTask()
        Dim seen As String = Nothing, ro As Boolean
        _watcher.OnForm = Sub(frm)
                              ' Acts only on the first PRD002 to appear. It records the name and
                              ' its read-only state, then closes the form with AutoFormClose set,
                              ' which lets Main's loop end.
                              If frm.Name = "PRD002" AndAlso seen Is Nothing Then
                                  seen = Ctl(Of TextBox)(frm, "txtProductName").Text
                                  ro = Ctl(Of TextBox)(frm, "txtProductName").ReadOnly
                                  SetProp(frm, "AutoFormClose", True)
                                  frm.Close()
                              End If
                          End Sub
        ' Main runs its own message loop and returns only after the screens are closed, so the
        ' assertions below run afterwards.
        Product.Main.Main(New String() {"PRODUCT_MULTIPLE_MODE", "00000000001"})
        Assert.AreEqual("Product A", seen)
        Assert.IsTrue(ro)
    End Sub

    <Test, Timeout(120000)>
    Public Sub Language_menu_switches_PRD001_to_English_and_Close_ends_Main()
        Dim f = StartPrd001()
        Dim lang = CType(CType(f.Controls.Find("mspHelp", True)(0), MenuStrip).Items("tsmiLang"), ToolStripMenuItem)
        _watcher.Answers.Enqueue(DialogResult.Yes)
        ' Menu items carry their language code. The item with code "2" is clicked, and the queued
        ' Yes answers its question.
        lang.DropDownItems.Cast(Of Controller.LanguageMenuItem)().First(Function(i) i.CodeData.Code = "2").PerformClick()
        Pump()
        Assert.AreEqual("2", CStr(TestSupport.Query("SELECT LANG_CD FROM OPTION_MST").Rows(0)(0)))
        ' The button text must match the name row for language 2 in GMN_NAME_MST.
        Assert.AreEqual(CStr(TestSupport.Query("SELECT KMK_NAME FROM GMN_NAME_MST WHERE LANG_CD = '2' AND GMN_CD = 'PRD001' AND CTL_ID = 'btnSearch' AND KBN_CD = '0'").Rows(0)(0)), Ctl(Of Button)(f, "btnSearch").Text)
        TearDown()
        _watcher = New DialogWatcher()
        ' Close, from the program's start: Main returns.
        Dim closed As Boolean = False
        ' After TearDown the exit flag is False again, so pressing Close on PRD001 ends the
        ' application, and Main returns.
        _watcher.OnForm = Sub(frm)
                              If frm.Name = "PRD001" AndAlso Not closed Then
                                  closed = True
                                  Ctl(Of Button)(frm, "btnClose").PerformClick()
                              End If
                          End Sub
        Product.Main.Main(New String() {})
        Assert.IsTrue(closed)
    End Sub
#End Region

#Region "規則"
    <Test, Timeout(120000)>
    Public Sub A_number_taken_meanwhile_is_replaced_by_the_next_one_with_W0183()
        TwoSubstances()
        Dim p4 = AddToComposition("Product A", {"12.5", "87.5"})
        ' Another user saves product 00000000001 while this one is being entered.
        TestSupport.Query("INSERT INTO SIHN_KHN_MST (PROD_NO) VALUES ('00000000001')")
        TestSupport.Query("UPDATE MANAGEMENT_NUMBER_MST SET MAX_PROD_NO = '00000000001'")
        SaveFromPrd004(p4, True)
        ' The last message must name the replacement number, and both the name row and the counter
        ' must move to 00000000002.
        StringAssert.Contains("00000000002", _watcher.Messages.Last())
        Assert.AreEqual("Product A", CStr(TestSupport.Query("SELECT PROD_NAME FROM SIHN_NAME_MST WHERE PROD_NO = '00000000002'").Rows(0)(0)))
        Assert.AreEqual("00000000002", CStr(TestSupport.Query("SELECT MAX_PROD_NO FROM MANAGEMENT_NUMBER_MST").Rows(0)(0)))
    End Sub

    <Test, Timeout(120000)>
    Public Sub Ratios_must_total_100_unless_converted_and_the_conversion_clears()
        TwoSubstances()
        AddSubstance("00000000003", "108-88-3", "Toluene", "106", "12")
        ' Toluene is registered first, so the substance list shows three rows for three ratios.
        ' Its content of 0 is left on the last row.
        Dim p4 = AddToComposition("Product A", {"10", "30", "0"})
        Assert.AreEqual("40", Ctl(Of TextBox)(p4, "txtGanyuurituGoukei").Text)
        ' A component deleted from the list is gone from the composition (else its empty content is refused).
        Dim g = Ctl(Of DataGridView)(p4, "dgvSoseiList")
        ' Removes Toluene's row through the delete column, leaving two rows that total 10 + 30 =
        ' 40.
        CallFriend(p4, "dgvSoseiList_CellContentClick", g, New DataGridViewCellEventArgs(g.Columns("delete").Index, 2))
        Pump()
        Assert.AreEqual(2, CType(g.DataSource, DataTable).Rows.Count)
        Click(p4, "btnGhsJudgeResult")
        ' With a total of 40, the judge is refused with one message, and PRD005 stays closed.
        Assert.IsFalse(Screen("PRD005").Visible)
        Assert.AreEqual(1, _watcher.Messages.Count)
        Click(p4, "btn100Cnv")
        Dim ssi = CType(Ctl(Of DataGridView)(p4, "dgvSoseiList").DataSource, DataTable)
        ' The conversion scales the contents to a total of 100: 10 / 40 gives 25 and 30 / 40 gives
        ' 75.
        CollectionAssert.AreEquivalent({25D, 75D}, ssi.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("KANZAN_RITU"))))
        Assert.AreEqual("100", Ctl(Of TextBox)(p4, "txtKanzanGoukei").Text)
        Click(p4, "btnClearCnv")
        Assert.AreEqual("", Ctl(Of TextBox)(p4, "txtKanzanGoukei").Text)
        Click(p4, "btn100Cnv")
        ' With the conversion in place, the judge is allowed even though the typed total is still
        ' 40.
        Click(p4, "btnGhsJudgeResult")
        Assert.IsTrue(Screen("PRD005").Visible)
        ' Over 200 in all is refused.
        Click(Screen("PRD005"), "btnProductSosei")
        Click(p4, "btnClearCnv")
        TypeContent(p4, 0, "150")
        TypeContent(p4, 1, "60")
        _watcher.Messages.Clear()
        ' 150 + 60 = 210 with no conversion, and the judge refuses it with one message.
        Click(p4, "btnGhsJudgeResult")
        Assert.AreEqual(1, _watcher.Messages.Count)
        Assert.IsFalse(Screen("PRD005").Visible)
    End Sub

    <Test, Timeout(120000)>
    Public Sub PRD008_edits_the_basis_when_adding_and_only_shows_it_in_preview()
        TwoSubstances()
        Dim p4 = AddToComposition("Product A", {"12.5", "87.5"})
        Click(p4, "btnGhsJudgeResult")
        Dim p5 = Screen("PRD005")
        ' Opens PRD008 for the flammable liquid class. When adding, the basis can be edited and
        ' Close is shown.
        Click(p5, "btnInkaseiEkitai")
        Dim p8 = Screen("PRD008")
        Assert.IsFalse(Ctl(Of TextBox)(p8, "txtProductClassificationBasis").ReadOnly)
        Assert.IsTrue(Ctl(Of Button)(p8, "btnClose").Visible)
        Ctl(Of TextBox)(p8, "txtProductClassificationBasis").Text = "Flash point 13 C"
        Click(p8, "btnClose")
        Assert.IsTrue(p5.Visible)
        Click(p5, "btnProductSosei")
        ' Goes back to PRD004 and saves with classification by hand. The basis text is expected
        ' under class 106 for country 1.
        SaveFromPrd004(p4, True)
        Assert.AreEqual("Flash point 13 C", CStr(TestSupport.Query("SELECT KONKYO_NAIYO FROM SIHN_KNKYO_MST WHERE CLASS_CD = '106' AND BNRI_COUNTRY_CD = '1'").Rows(0)(0)))
        ' Preview from the detail cell: read only, no save button.
        Dim f = Screen("PRD001")
        Search(f, "Product")
        Detail(f)
        ' Reaches PRD008 through the detail path PRD001, PRD002, PRD005. There the same text must
        ' be read only, with Close hidden.
        Click(Screen("PRD002"), "btnGhsBunruiKekka")
        Click(Screen("PRD005"), "btnInkaseiEkitai")
        p8 = Screen("PRD008")
        Assert.AreEqual("Flash point 13 C", Ctl(Of TextBox)(p8, "txtProductClassificationBasis").Text)
        Assert.IsTrue(Ctl(Of TextBox)(p8, "txtProductClassificationBasis").ReadOnly)
        Assert.IsFalse(Ctl(Of Button)(p8, "btnClose").Visible)
    End Sub
#End Region

End Class
