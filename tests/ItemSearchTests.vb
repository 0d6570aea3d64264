<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the SQL Server stand-in with the shipped schema and sample data for the tests.
''' </summary>
Public Class SqlServerFixture
    Implements IDisposable

    Public ReadOnly ConnectionString As String
    Private ReadOnly m_Server As Process

    Public Sub New()
        ' Goes up four folders from the test binaries to reach the folder that holds src and
        ' stubs.
        Dim root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        ' Binding to port 0 lets the OS pick a free port, which is released right away so the stub
        ' can listen on it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' Starts the built stub DLL with the port, then the schema and then the sample data, in
        ' that order; the stub must already be built in Debug.
        Dim info As New ProcessStartInfo("dotnet", String.Format("""{0}"" {1} ""{2}"" ""{3}""",
            Path.Combine(root, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServerStub.dll"), port,
            Path.Combine(root, "src", "M_02_ITEM.sql"), Path.Combine(root, "stubs", "SqlServer", "sample_data.sql")))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        m_Server = Process.Start(info)
        ' Blocks until the stub prints its first line, so no test connects before the port is
        ' listening.
        m_Server.StandardOutput.ReadLine()                 ' "listening on ..."
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=Pelnotra;User ID=sa;Password=x;Encrypt=False"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ends the stub once every test in the class has run.
        m_Server.Kill()
    End Sub

End Class

''' <summary>
''' The dialog with the form's own key handling reachable, as a keyboard would reach it.
''' </summary>
Public Class KeyedDialog
    Inherits Dia_アイテム検索

    Public Sub Press(ByVal key As Keys)
        ' Calls the protected handler directly, so the form's key handling runs without real
        ' keyboard focus.
        OnKeyDown(New KeyEventArgs(key))
    End Sub

    Public Function Grid() As DataGridView
        ' Searches nested controls and takes the first match; this throws if no control named
        ' dgv_一覧 exists.
        Return CType(Controls.Find("dgv_一覧", True)(0), DataGridView)
    End Function

End Class

''' <summary>
''' xUnit creates one SqlServerFixture and shares it with every test in this class.
''' </summary>
Public Class ItemSearchTests
    Implements IClassFixture(Of SqlServerFixture)

    Private ReadOnly m_Server As SqlServerFixture

    Public Sub New(ByVal server As SqlServerFixture)
        m_Server = server
    End Sub

    ' Sets the inputs as a calling program does, runs act once the dialog is shown, and returns it closed.
    Private Function Show(ByVal strKbn As String, ByVal act As Action(Of KeyedDialog), Optional ByVal int有効区分 As Integer = -1) As KeyedDialog
        Dim dlg As New KeyedDialog
        dlg.会社CD = 1
        dlg.ConnectionString = m_Server.ConnectionString
        dlg.AppTitle = "販売管理"
        dlg.アイテム区分 = strKbn
        dlg.タイトル = "果物"
        ' The default of -1 leaves 有効区分 unset, so the dialog's own default applies.
        If int有効区分 >= 0 Then dlg.有効区分 = int有効区分
        ' act runs inside the modal loop and must close the dialog, or ShowDialog never returns.
        AddHandler dlg.Shown, Sub() act(dlg)
        dlg.ShowDialog()
        Return dlg
    End Function

    Private Shared Function Rows(ByVal dlg As KeyedDialog) As String()
        ' Joins the cells of each row with "|"; an empty cell gives an empty part, as in
        ' "104|もも|モモ|モモ|".
        Return dlg.Grid().Rows.Cast(Of DataGridViewRow)().
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray()
    End Function

    <Fact>
    Public Sub ListsOnlyActiveItemsOfTheClassInDisplayOrder()
        Dim dlg = Show("01", Sub(d) d.Close())
        ' 107 comes before 101, so the order follows display order rather than code.
        Assert.Equal({"107|いちご|イチゴ|イチゴ|◎", "101|りんご|リンゴ|リンゴ|◎"}, Rows(dlg))
        Assert.True(dlg.Grid().Rows(0).Selected)
        Assert.Equal("登録件数　  2　件", dlg.Controls.Find("lbl_登録件数", True)(0).Text)
        Assert.Equal("果物検索 - 販売管理", dlg.Text)
    End Sub

    <Fact>
    Public Sub ListsActiveAndInactiveItemsWith有効区分0()
        Dim dlg = Show("01", Sub(d) d.Close(), 0)
        Assert.Equal({"107|いちご|イチゴ|イチゴ|◎", "102|みかん|ミカン|ミカン|×", "101|りんご|リンゴ|リンゴ|◎",
                      "104|もも|モモ|モモ|", "103|ぶどう|ブドウ|ブドウ|◎"}, Rows(dlg))
    End Sub

    <Fact>
    Public Sub ChoosesTheCurrentRowWithF1()
        Dim dlg = Show("01", Sub(d)
                                 ' Column 0 of row 1 is the second row, 101 りんご.
                                 d.Grid().CurrentCell = d.Grid()(0, 1)
                                 d.Press(Keys.F1)
                             End Sub)
        Assert.True(dlg.確定)
        Assert.Equal(101, dlg.アイテムCD)
        Assert.Equal("りんご", dlg.アイテム名)
        Assert.False(dlg.Visible)
    End Sub

    <Fact>
    Public Sub WarnsAndStaysOpenWhenNothingCanBeChosen()
        Dim strCaption As String = Nothing
        Dim blnOpen As Boolean
        ' The Tick handler runs on the UI thread even while the warning box's own modal loop is
        ' running.
        Dim timer As New Timer With {.Interval = 200}
        ' The warning box blocks 選択; once it shows, its caption is kept and it is closed.
        AddHandler timer.Tick, Sub()
                                   ' Any open form that is not the dialog is taken to be the
                                   ' warning box.
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f IsNot KeyedDialog)
                                   If box IsNot Nothing Then strCaption = box.Text : timer.Stop() : box.Close()
                               End Sub
        Dim dlg = Show("99", Sub(d)
                                 timer.Start()
                                 d.Press(Keys.F1)
                                 ' Press returns only after the timer has closed the warning, so
                                 ' this reads Visible after the warning was shown.
                                 blnOpen = d.Visible
                                 d.Close()
                             End Sub)
        Assert.Equal("確認 - 販売管理", strCaption)
        Assert.True(blnOpen)
        Assert.False(dlg.確定)
    End Sub

    <Fact>
    Public Sub CloseWithEscapeLeavesNoChoice()
        ' Escape closes the dialog without a choice, so the outputs keep 0 and an empty name.
        Dim dlg = Show("02", Sub(d) d.Press(Keys.Escape))
        Assert.False(dlg.確定)
        Assert.Equal(0, dlg.アイテムCD)
        Assert.Equal("", dlg.アイテム名)
        Assert.False(dlg.Visible)
    End Sub

End Class
