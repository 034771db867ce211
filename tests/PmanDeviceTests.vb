Imports System.IO
' J25 staff buttons (FrmMain tsBtnPmanGL → FrmPmanSet, FrmRpt_Pmaninfo) and J26 wands (wizard
' Button9 → FrmDeviceGL), with downloads and queries reading what they keep. Wand jobs run against
' the simulator (stubs/wand; the runner needs ptyshim.so preloaded, as tests/run.sh does).
Public Class PmanDeviceTests
    Implements IDisposable

    ''' <summary>
    ''' Set by Run when a FrmMachineAdd form comes up as a modal. The download test in J26 asserts
    ''' it stays False, meaning the download already knew wand 7.
    ''' </summary>
    Private machineAddShown As Boolean

    ''' <summary>
    ''' Starts the wand simulator with four fixed reads. The first two are on the staff card and the
    ''' address card that StartMain seeds; the last two are on cards that are not in the database.
    ''' The args pass straight through, so each test picks its own simulator options.
    ''' </summary>
    Private Sub StartWand(ParamArray args As String())
        TestSupport.StartWand({"2024-05-06 08:00:05 00A10001", "2024-05-06 08:02:10 00B20001", "2024-05-06 08:05:40 00C30001", "2024-05-06 08:09:15 00C30002"}, args)
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. Any staff or wand form still open is closed so that
    ''' OpenDevices, which takes the last FrmDeviceGL, cannot pick up a previous test's form. The
    ''' list is copied with ToList first because closing a form changes OpenForms while it is being
    ''' enumerated.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is FrmPmanSet OrElse TypeOf x Is FrmDeviceGL).ToList()
            f.Close()
        Next
        StopWand()
    End Sub

    ''' <summary>A fresh database (route 一号线, staff 00A10001 张三, address 00B20001 on the route), logged in as Admin.</summary>
    Private Function StartMain() As FrmMain
        FreshDatabase()
        ConnDB.conn.Execute("insert into route (RouteName) values ('一号线')")
        ConnDB.conn.Execute("insert into pmaninfo (CardNum, CardName, CardType) values ('00A10001', '张三', 2)")
        ' The route id is assigned by the database on insert, so it is read back by name and
        ' stored in the address card's Grid.
        ConnDB.conn.Execute("insert into cardinfo (CardNum, CardName, Grid) values ('00B20001', '大门', " & CInt(Scalar("select RouteId from route where RouteName='一号线'")) & ")")
        Return TestSupport.StartMain()
    End Function

    Private Shared Function OpenPman(main As FrmMain) As FrmPmanSet
        ' The one the click makes: Mono leaves children another test closed in MdiChildren.
        Dim before = main.MdiChildren.ToList()
        main.tsBtnPmanGL.PerformClick()
        ' Single throws if the click added no new FrmPmanSet child or more than one. A click that
        ' reused an already listed child would therefore fail here.
        Return main.MdiChildren.Except(before).OfType(Of FrmPmanSet).Single()
    End Function

    Private Shared Function OpenDevices(main As FrmMain) As FrmDeviceGL
        ' The handler is raised by name rather than through a visible button. Last picks the
        ' newest FrmDeviceGL, which Dispose keeps from being one left over by an earlier test.
        Raise(main, "Button9_Click")
        Return Application.OpenForms.OfType(Of FrmDeviceGL).Last()
    End Function

    ''' <summary>
    ''' Runs action answering its modal forms: message boxes with OK/Yes (texts returned), the file
    ''' dialog with file, FrmMachineAdd noted and closed, any other form handed to other.
    ''' </summary>
    Private Function Run(action As Action, Optional file As String = Nothing, Optional other As Action(Of Form) = Nothing) As List(Of String)
        ' Collects each message box text in the order the boxes appeared; the caller asserts on
        ' this list.
        Dim texts As New List(Of String)
        WithModal(action, Sub(f)
                              ' Message boxes are matched by the runtime type's name, not by a
                              ' type reference.
                              If f.GetType().Name = "MessageBoxForm" Then
                                  texts.Add(MessageText(f))
                                  ' The ampersand mnemonic marker is stripped, so "&OK" and "&Yes"
                                  ' still match. First throws if a box offers neither button.
                                  f.Controls.OfType(Of Button).First(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                              ElseIf TypeOf f Is FrmMachineAdd Then
                                  machineAddShown = True
                                  f.Close()
                              ElseIf file IsNot Nothing AndAlso f.Controls.OfType(Of ComboBox).Any() Then
                                  ChooseFile(f, file)
                              ElseIf other IsNot Nothing Then
                                  other(f)
                              End If
                          End Sub)
        Return texts
    End Function

    ''' <summary>
    ''' Reads cell i of every row as text. Column 1 holds the name in both the staff and wand grids,
    ''' and column 3 holds the route name in the wand grid.
    ''' </summary>
    Private Shared Function Column(grid As DataGridView, i As Integer) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(i).Value)).ToArray()
    End Function

    Private Shared Sub SelectRow(grid As DataGridView, name As String)
        ' The edit and delete buttons act on the current row, so tests select by name first. First
        ' throws if no row has that name in column 1.
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = name).Cells(1)
    End Sub

    <Fact>
    Sub J25_StaffButtonsAreListedAddedEditedAndDeleted()
        Dim p = OpenPman(StartMain())
        Assert.Equal({"张三"}, Column(p.DataGridView1, 1))
        p.TxtCardName.Text = "李四" : p.TxtCardNumber.Text = "00A10002"
        p.btnAdd.PerformClick()
        Assert.Equal({"张三", "李四"}, Column(p.DataGridView1, 1))
        p.TxtCardName.Text = "王五" : p.TxtCardNumber.Text = "00A10001"
        ' A second add with an existing card number is refused. One message box appears, showing
        ' the number followed by the str10 resource text.
        Assert.Equal({"00A10001" & Res("quadano.FrmPmanset", "str10")}, Run(Sub() p.btnAdd.PerformClick()))
        ' Admin is left out of the count because the admin login is also a pmaninfo row, as the
        ' check after the delete shows.
        Assert.Equal(2, CInt(Scalar("select count(*) from pmaninfo where cardnum<>'Admin'")))
        SelectRow(p.DataGridView1, "李四")
        p.TxtCardName.Text = "李四娘"
        p.btnXG.PerformClick()
        ' The edit is checked in the database, keyed by card number and CardType 2, not just in
        ' the grid.
        Assert.Equal("李四娘", CStr(Scalar("select CardName from pmaninfo where CardNum='00A10002' and CardType=2")))
        SelectRow(p.DataGridView1, "张三")
        Run(Sub() p.btnDel.PerformClick())
        Assert.Equal({"李四娘"}, Column(p.DataGridView1, 1))
        ' Deleting staff leaves the Admin row in place.
        Assert.Equal(1, CInt(Scalar("select count(*) from pmaninfo where CardNum='Admin'")))
    End Sub

    <Fact>
    Sub J25_StaffListIsPrintedAndExported()
        Dim p = OpenPman(StartMain())
        Dim shown As DataTable = Nothing
        Run(Sub() p.tsbtnPrint.PerformClick(), other:=Sub(f)
                                                          ' The report form is handed to other, which reads
                                                          ' the DataTable bound to the report's first data
                                                          ' source before closing the form.
                                                          shown = DirectCast(f, FrmRpt_Pmaninfo).ReportViewer1.LocalReport.DataSources(0).Value
                                                          f.Close()
                                                      End Sub)
        Assert.Equal("张三", shown.Rows(0)("cname"))
        Dim xls = Path.Combine(Path.GetTempPath(), "quadano-pman.xls")
        ' Deleting first makes the Contains check read this export and not a file left by an
        ' earlier run.
        File.Delete(xls)
        Run(Sub() p.tsbtnExcel.PerformClick(), xls)
        Assert.Contains("00A10001", File.ReadAllText(xls))
    End Sub

    <Fact>
    Sub J25_AnEditedStaffNameShowsInTheNextDownload()
        Dim main = StartMain()
        Dim p = OpenPman(main)
        SelectRow(p.DataGridView1, "张三")
        p.TxtCardName.Text = "张三丰"
        p.btnXG.PerformClick()
        ' Device 7 with no matching MachineInfo row; this test only checks the name stored with
        ' the reads.
        StartWand("--v3", "--device", "7")
        ' The download form comes up modally. Its Button1 handler is raised inside a nested Run so
        ' that its own message boxes are answered, and the form is then closed to end the outer
        ' modal.
        Run(Sub() Raise(main, "tsptnDownData_Click"), other:=Sub(f) If TypeOf f Is FrmDownData Then Run(Sub() Raise(f, "Button1_Click")) : f.Close())
        ' The address read carries the edited name, so the download takes PmanName from pmaninfo
        ' as it stands at download time.
        Assert.Equal("张三丰", CStr(Scalar("select PmanName from PatrolTime where AddCardNum='00B20001'")))
    End Sub

    <Fact>
    Sub J26_WandsAreListedAddedRenamedRoutedAndDeleted()
        Dim main = StartMain()
        ' The second route is inserted before the wand form opens, so its route combo lists it.
        ConnDB.conn.Execute("insert into route (RouteName) values ('二号线')")
        Dim d = OpenDevices(main)
        d.TxtMachineName.Text = "一号棒" : d.TxtMachineNumber.Text = "7"
        d.btnAdd.PerformClick()
        Assert.Equal({"一号棒"}, Column(d.DataGridView1, 1))
        d.TxtMachineName.Text = "北门棒"
        d.CmbRoute.SelectedIndex = d.CmbRoute.FindStringExact("二号线")
        d.btnXG.PerformClick()
        Assert.Equal({"北门棒"}, Column(d.DataGridView1, 1))
        Assert.Equal({"二号线"}, Column(d.DataGridView1, 3))
        ' Run answers the delete confirmation; the grid and the MachineInfo table must both end up
        ' empty.
        Run(Sub() d.btnDel.PerformClick())
        Assert.Empty(Column(d.DataGridView1, 1))
        Assert.Equal(0, CInt(Scalar("select count(*) from MachineInfo")))
    End Sub

    <Fact>
    Sub J26_AnAddedWandIsKnownToTheNextDownloadAndNamedInRecordQueries()
        Dim main = StartMain()
        Dim d = OpenDevices(main)
        d.TxtMachineName.Text = "北门棒" : d.TxtMachineNumber.Text = "7"
        d.btnAdd.PerformClick()
        ' The wand form is closed before the download, with wand 7 already saved.
        d.Close()
        StartWand("--v3", "--device", "7")
        Run(Sub() Raise(main, "tsptnDownData_Click"), other:=Sub(f) If TypeOf f Is FrmDownData Then Run(Sub() Raise(f, "Button1_Click")) : f.Close())
        ' A FrmMachineAdd prompt would mean the download did not recognise device 7.
        Assert.False(machineAddShown)
        Dim q As New FrmRecordList
        q.Show()
        q.CmbRoute.Text = "一号线"
        q.DTPStime.Value = #5/1/2024# : q.DTPEtime.Value = #5/31/2024#
        ' FrmRecordList is shown directly and its query method is called without a button. The
        ' range is set around the simulator's read times.
        q.OldRecordCX_Cardinfo()
        ' Column 3 holds the wand name looked up from MachineNumber 7, not the number itself.
        Assert.Equal("北门棒", CStr(q.DataGridView2.Rows(0).Cells(3).Value))
        q.Close()
    End Sub
End Class
