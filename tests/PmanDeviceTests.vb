' J25 staff buttons (FrmPmanSet, FrmRpt_Pmaninfo) and J26 wands (FrmDeviceGL).
Public Class PmanDeviceTests
    ''' <summary>Runs action, pressing OK on each message box it shows; returns their texts.</summary>
    Private Function Confirmed(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        WithModal(action, Sub(f)
                              texts.Add(MessageText(f))
                              f.DialogResult = DialogResult.OK
                          End Sub)
        Return texts
    End Function

    Private Function OpenPman() As FrmPmanSet
        Dim f As New FrmPmanSet
        f.Show()
        Return f
    End Function

    Private Function Names(grid As DataGridView, col As Integer) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(col).Value)).ToList()
    End Function

    <Fact>
    Sub StaffButtonsAreAddedEditedAndDeleted()
        FreshDatabase()
        Dim f = OpenPman()
        Assert.Empty(Names(f.DataGridView1, 1))   ' Admin stays, unlisted
        f.TxtCardName.Text = "张三" : f.TxtCardNumber.Text = "00A10001"
        Raise(f, "btnAdd_Click")
        Assert.Equal({"张三"}, Names(f.DataGridView1, 1))
        f.TxtCardName.Text = "李四"
        Dim refused = MessagesOf(Sub() Raise(f, "btnAdd_Click"))
        Assert.Equal("00A10001" & Res("quadano.FrmPmanset", "str10"), refused.Single())
        Assert.Equal(1, CInt(Scalar("select count(*) from pmaninfo where cardnum='00A10001'")))
        f.TxtCardName.Text = "张三丰"
        Raise(f, "btnXG_Click")
        Assert.Equal("张三丰", CStr(Scalar("select cardname from pmaninfo where cardnum='00A10001' and cardtype=2")))
        Confirmed(Sub() Raise(f, "btnDel_Click"))
        Assert.Empty(Names(f.DataGridView1, 1))
        Assert.Equal(1, CInt(Scalar("select count(*) from pmaninfo where cardnum='Admin'")))
        f.Close()
    End Sub

    <Fact>
    Sub AnEditedStaffNameIsWhatTheNextDownloadFinds()
        FreshDatabase()
        Dim f = OpenPman()
        f.TxtCardName.Text = "张三" : f.TxtCardNumber.Text = "00A10001"
        Raise(f, "btnAdd_Click")
        f.TxtCardName.Text = "王五"
        Raise(f, "btnXG_Click")
        f.Close()
        Dim name = "", type = "", id = ""
        Dim d As New FrmDownData
        d.getCardInfo("00A10001", name, type, id)
        Assert.Equal("王五", name)
        Assert.Equal("2", type)
    End Sub

    <Fact>
    Sub StaffReportShowsAndExportsTheList()
        FreshDatabase()
        Dim f = OpenPman()
        f.TxtCardName.Text = "张三" : f.TxtCardNumber.Text = "00A10001"
        Raise(f, "btnAdd_Click")
        Dim r As New FrmRpt_Pmaninfo(f)
        r.RefreshReport()
        Dim table = DirectCast(r.ReportViewer1.Controls("Table"), DataGridView)
        Assert.Equal({"1", "张三", "00A10001", ""}, table.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
        Dim bytes = r.ReportViewer1.LocalReport.Render("Excel", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Assert.Contains("张三", Text.Encoding.UTF8.GetString(bytes))
        r.Close()
        f.Close()
    End Sub

    <Fact>
    Sub WandsAreAddedRenamedRoutedAndDeleted()
        FreshDatabase()
        ConnDB.conn.Execute("insert into Route(RouteName) values('东区')")
        Dim f As New FrmDeviceGL
        f.Show()
        f.TxtMachineName.Text = "1号棒" : f.TxtMachineNumber.Text = "1234"
        Raise(f, "btnAdd_Click")
        Assert.Equal({"1号棒"}, Names(f.DataGridView1, 1))
        f.TxtMachineName.Text = "北门棒"
        f.CmbRoute.SelectedIndex = 1
        Raise(f, "btnXG_Click")
        Assert.Equal("北门棒", CStr(Scalar("select MachineName from MachineInfo where MachineNumber=1234")))
        Assert.Equal("东区", CStr(f.DataGridView1.Rows(0).Cells(3).Value))
        Confirmed(Sub() Raise(f, "btnDel_Click"))
        Assert.Equal(0, CInt(Scalar("select count(*) from MachineInfo")))
        f.Close()
    End Sub

    <Fact>
    Sub AnAddedWandIsKnownToDownloadsAndNamedInRecordQueries()
        FreshDatabase()
        Dim f As New FrmDeviceGL
        f.Show()
        f.TxtMachineName.Text = "北门棒" : f.TxtMachineNumber.Text = "1234"
        Raise(f, "btnAdd_Click")
        f.Close()
        ' FrmDownData looks the wand up by its number; a row found means no FrmMachineAdd prompt.
        Dim rs As New ADODB.Recordset
        Dim d As New FrmDownData
        d.GetType().GetMethod("OpenMachineInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(ADODB.Recordset), GetType(String)}, Nothing).Invoke(d, {rs, "1234"})
        Assert.Equal("北门棒", CStr(rs.Fields("MachineName").Value))
        rs.Close()
        ' A record read by that wand shows the wand's name in FrmRecordList.
        Dim routeId = CInt(Scalar("select min(RouteId) from Route"))
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid) values ('00B20001','大门'," & routeId & ")")
        ConnDB.conn.Execute("insert into patroltime (patroltime,addcardid,pmanid,addcardnum,pmanname,machinenumber,statusnameid,routeid) values (#" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "#,1,0,'00B20001','张三',1234,1,1)")
        Dim q As New FrmRecordList
        q.Show()
        q.CmbRoute.Text = CStr(Scalar("select RouteName from Route where RouteId=" & routeId))
        q.DTPStime.Value = Today : q.DTPEtime.Value = Today
        q.OldRecordCX_Cardinfo()
        Assert.Equal("北门棒", CStr(q.DataGridView2.Rows(0).Cells(3).Value))
        q.Close()
    End Sub
End Class
