Imports System.Reflection

''' <summary>
''' テスト共通処理: テストごとのデータベースと、プログラムが出すダイアログへの応答
''' </summary>
Public Class TestSupport

    ''' <summary>
    ''' 新しいデータベースファイルを指す。スタンドインが最初の接続で db/*.sql から作成する。
    ''' </summary>
    Public Shared Function NewDatabase() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ghs_test_" & Guid.NewGuid().ToString("N") & ".db")
        ' Only the path is chosen here and nothing is created. Each call gives a new file name, so
        ' tests never share data.
        Environment.SetEnvironmentVariable("GHS_DB", path)
        Return path
    End Function

    ''' <summary>
    ''' 前のテストが残した画面と共有状態を片付け、プログラムを起動直後の状態に戻す
    ''' </summary>
    Public Shared Sub ResetPrograms()
        ' Closed as on exit, so that no screen calls Application.Exit outside a message loop.
        SetShared(GetType(Controller.Task), "_isApplicationExit", True)
        ' The list is copied because closing a form removes it from Application.OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
            f.Dispose()
        Next
        Application.RaiseIdle(EventArgs.Empty)
        ' The flags are reset only after the closings, including _isApplicationExit, which was set
        ' True only for them.
        For Each name In {"_isEvent", "_autoFormClose", "_isApplicationExit"}
            SetShared(GetType(Controller.Task), name, False)
        Next
        ' The root namespace is taken from the assembly name, so one loop handles both programs'
        ' My.Forms.
        For Each program In {GetType(Chemical.Main).Assembly, GetType(Product.Main).Assembly}
            Dim root = program.GetName().Name
            Dim forms = program.GetType(root & ".My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            For Each p In forms.GetType().GetProperties().Where(Function(x) GetType(Form).IsAssignableFrom(x.PropertyType))
                ' Setting each default instance to Nothing disposes it, and the next read builds a
                ' new one.
                p.SetValue(forms, Nothing)
            Next
        Next
        Common.CommonVar.SystemConfigList = Nothing
        ' An Application.Exit outside a message loop stays queued on Mono and would end the next
        ' modal loop at once: a short loop of its own takes it.
        Using flush As New Form With {.ShowInTaskbar = False}, t As New Timer With {.Interval = 50}
            ' The tick closes the form after about 50 ms, which ends Application.Run.
            AddHandler t.Tick, Sub() flush.Close()
            t.Start()
            Application.Run(flush)
        End Using
    End Sub

    Private Shared Sub SetShared(ByVal type As Type, ByVal name As String, ByVal value As Object)
        type.GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, value)
    End Sub

    ''' <summary>
    ''' テスト用データベースに対してSQLを実行し、結果を返す(値は @p0, @p1 … のパラメータで渡す)
    ''' </summary>
    Public Shared Function Query(ByVal sql As String, ParamArray values() As Object) As DataTable
        Dim setting = Configuration.ConfigurationManager.ConnectionStrings("GHS")
        ' Each call opens its own connection from the "GHS" connection string and closes it on
        ' return.
        Using con = System.Data.Common.DbProviderFactories.GetFactory(setting.ProviderName).CreateConnection()
            con.ConnectionString = setting.ConnectionString
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = sql
                ' The values are bound in order as @p0, @p1 and so on, matching the placeholders
                ' in the SQL.
                For i As Integer = 0 To values.Length - 1
                    Dim p = cmd.CreateParameter()
                    p.ParameterName = "@p" & i
                    p.Value = values(i)
                    cmd.Parameters.Add(p)
                Next
                ' A statement without rows, such as UPDATE or INSERT, returns an empty table.
                Dim dt As New DataTable
                Using reader = cmd.ExecuteReader()
                    dt.Load(reader)
                End Using
                Return dt
            End Using
        End Using
    End Function

End Class

''' <summary>
''' プログラムのメッセージボックスに応答する。モーダルループの中でも動くWinFormsのタイマーで、
''' 開いているメッセージボックスの本文を記録し、次の応答(なければ先頭のボタン)で閉じる。
''' 通常の画面が表示されるたびに OnForm を呼ぶ。
''' </summary>
Public Class DialogWatcher
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public OnForm As Action(Of Form)

    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so it keeps running inside modal loops such as
    ''' MessageBox.Show.
    ''' </summary>
    Private ReadOnly _timer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' This holds forms whose OnForm call is queued but not yet run, so no form is queued twice.
    ''' </summary>
    Private ReadOnly _pending As New HashSet(Of Form)

    Public Sub New()
        AddHandler _timer.Tick, AddressOf OnTick
        _timer.Start()
    End Sub

    Private Sub OnTick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' At most one message box is handled per tick, because the loop exits after it.
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                If Answers.Count > 0 Then
                    ' The modal loop ends with the form's DialogResult, which MessageBox.Show returns.
                    f.DialogResult = Answers.Dequeue()
                Else
                    ' With no queued answer, the box's first button is clicked.
                    CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())(0).PerformClick()
                End If
                Exit Sub
            ElseIf f.Visible AndAlso OnForm IsNot Nothing AndAlso Not _pending.Contains(f) Then
                ' Run after this tick: a message box that OnForm brings up needs the timer ticking.
                _pending.Add(f)
                f.BeginInvoke(New Action(Sub()
                                             _pending.Remove(f)
                                             If OnForm IsNot Nothing Then OnForm(f)
                                         End Sub))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub
End Class
