''' <summary>
''' 起動: 各プログラムの Main から最初の画面まで(オプション行の言語で、名称はデータベースから)。
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class StartTests

    <SetUp>
    Public Sub SetUp()
        TestSupport.ResetPrograms()
        TestSupport.NewDatabase()
        ' The option row says English, so the first screen must show the English names; the
        ' search buttons' English names are marked so that the designer's "Search" can't pass.
        TestSupport.Query("UPDATE OPTION_MST SET LANG_CD = @p0", "2")
        TestSupport.Query("UPDATE GMN_NAME_MST SET KMK_NAME = KMK_NAME || ' (db)' WHERE LANG_CD = '2' AND CTL_ID = 'btnSearch'")
    End Sub

    ''' <summary>Runs a program's Main and returns the Text of one control of its first screen.</summary>
    Private Shared Function StartAndRead(ByVal main As Action, ByVal formName As String, ByVal ctlId As String, ByVal watcher As DialogWatcher) As String
        Dim seen As String = Nothing
        watcher.OnForm = Sub(f)
                             If f.Name = formName AndAlso seen Is Nothing Then
                                 seen = f.Controls.Find(ctlId, True)(0).Text
                                 f.Close()
                             End If
                         End Sub
        main()
        Return seen
    End Function

    <Test, Timeout(120000)>
    Public Sub Chemical_without_argument_opens_CCA001_with_names_from_the_database()
        Using w As New DialogWatcher()
            Dim text = StartAndRead(Sub() Chemical.Main.Main(New String() {}), "CCA001", "btnSearch", w)
            Assert.AreEqual("Search (db)", text)
        End Using
    End Sub

    <Test, Timeout(120000)>
    Public Sub Product_without_argument_opens_PRD001_with_names_from_the_database()
        Using w As New DialogWatcher()
            Dim text = StartAndRead(Sub() Product.Main.Main(New String() {}), "PRD001", "btnSearch", w)
            Assert.AreEqual("Search (db)", text)
        End Using
    End Sub

    <Test, Timeout(120000)>
    Public Sub A_wrong_first_argument_gives_E0030_and_no_screen()
        Dim e0030 = CStr(TestSupport.Query("SELECT MSG_TEXT FROM MESSAGE_MST WHERE MSG_KBN = 'E' AND MSG_CD = '0030' AND LANG_CD = '2'").Rows(0)(0))
        Using w As New DialogWatcher()
            Dim opened As New List(Of String)
            w.OnForm = Sub(f) opened.Add(f.Name)
            Chemical.Main.Main(New String() {"CHEMICAL_UNKNOWN_MODE"})
            Product.Main.Main(New String() {"PRODUCT_UNKNOWN_MODE"})
            CollectionAssert.AreEqual({e0030, e0030}, w.Messages)
            CollectionAssert.IsEmpty(opened)
        End Using
    End Sub

    ''' <summary>
    ''' Mono keeps named mutexes inside one process, so the other copy is this test holding
    ''' Product's mutex.
    ''' </summary>
    <Test, Timeout(120000)>
    Public Sub A_second_copy_gives_E0001_and_no_screen()
        Dim e0001 = CStr(TestSupport.Query("SELECT MSG_TEXT FROM MESSAGE_MST WHERE MSG_KBN = 'E' AND MSG_CD = '0001' AND LANG_CD = '2'").Rows(0)(0))
        Using running As New Threading.Mutex(True, "Product"), w As New DialogWatcher()
            Dim opened As New List(Of String)
            w.OnForm = Sub(f) opened.Add(f.Name)
            Product.Main.Main(New String() {})
            CollectionAssert.AreEqual({e0001}, w.Messages)
            CollectionAssert.IsEmpty(opened)
            running.ReleaseMutex()
        End Using
    End Sub

End Class
