' J31 patrol result query (FrmMain tsBtnDeviceGL → FrmXCjgCx), J34 drop/impact records
' (跌落撞击查询ToolStripMenuItem1 → FrmDropRecord) and the date range the drop query keeps.
Public Class QueryTests

    ''' <summary>A fresh database whose first route (the default one) holds checkpoint 门口 (00A1) and wand 1 named 一号棒.</summary>
    Private Shared Sub Seed()
        FreshDatabase()
        Dim routeId = CInt(Scalar("select min(routeid) from route"))
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid) values ('00A1','门口'," & routeId & ")")
        ConnDB.conn.Execute("insert into MachineInfo (MachineName,MachineNumber,Grid) values ('一号棒',1,0)")
    End Sub

    Private Shared Sub NewRead(at As Date)
        Dim cmd As New ADODB.Command With {.ActiveConnection = ConnDB.conn, .CommandText = "insert into PatrolTime (PatrolTime,AddCardId,Pmanid,AddCardNum,PmanName,MachineNumber) values (?,0,0,'00A1','张三',1)"}
        cmd.Parameters.Append(cmd.CreateParameter("t", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, at))
        cmd.Execute()
    End Sub

    Private Shared Sub NewDrop(at As Date)
        Dim cmd As New ADODB.Command With {.ActiveConnection = ConnDB.conn, .CommandText = "insert into DropInfo (DropTime,machinenumber) values (?,1)"}
        cmd.Parameters.Append(cmd.CreateParameter("t", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, at))
        cmd.Execute()
    End Sub

    Private Shared Function Column(grid As DataGridView, i As Integer) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(i).Value & "")).ToArray()
    End Function

    <Fact>
    Sub J31_Tab0ListsTheRouteReadsAndDeletesOne()
        Seed()
        NewRead(Today.AddDays(-1).AddHours(8))
        NewRead(Today.AddHours(9))
        NewRead(Today.AddDays(-9))
        StartMain().tsBtnDeviceGL.PerformClick()
        Dim f = Application.OpenForms.OfType(Of FrmXCjgCx).Last()
        Try
            Assert.Equal(Scalar("select routename from route"), f.CmbRoute.Text)
            Assert.Equal("门口", f.TreeViewRoute.Nodes(0).Nodes(0).Text)
            Assert.Empty(MessagesOf(Sub() f.Button5.PerformClick()))
            Dim times = {Format(Today.AddDays(-1).AddHours(8), "yyyy-MM-dd HH:mm:ss"), Format(Today.AddHours(9), "yyyy-MM-dd HH:mm:ss")}
            Assert.Equal(times, Column(f.DataGridView1, 4))
            Assert.Equal({"1", "2"}, Column(f.DataGridView1, 0))
            Assert.Equal({"一号棒", "一号棒"}, Column(f.DataGridView1, 5))

            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
            Dim asked As New List(Of String)
            WithModal(Sub() f.删除记录ToolStripMenuItem.PerformClick(),
                      Sub(d)
                          asked.Add(MessageText(d))
                          d.DialogResult = DialogResult.OK
                      End Sub)
            Assert.Equal({Res("quadano.FrmXCjgCx", "str76")}, asked)
            Assert.Equal(2, CInt(Scalar("select count(*) from PatrolTime")))
        Finally
            f.Close()
        End Try
        ' Mono's DataGridViewRowCollection.RemoveAt leaves the bound DataTable as it was and the
        ' grid out of step, so what is left is read in a new window.
        StartMain().tsBtnDeviceGL.PerformClick()
        f = Application.OpenForms.OfType(Of FrmXCjgCx).Last()
        f.Button5.PerformClick()
        Dim left = Column(f.DataGridView1, 4)
        f.Close()
        Assert.Equal({Format(Today.AddDays(-1).AddHours(8), "yyyy-MM-dd HH:mm:ss")}, left)
    End Sub

    <Fact>
    Sub J34_DropRecordsAreListedForTheRangeAndPrinted()
        Seed()
        NewDrop(Today.AddHours(10.5))
        NewDrop(Today.AddDays(-2).AddHours(7))
        NewDrop(Today.AddDays(-30))
        Dim listed As String() = Nothing, names As String() = Nothing, start As Date
        Dim printed As Integer = -1
        Dim m = StartMain()
        WithModal(Sub() m.跌落撞击查询ToolStripMenuItem1.PerformClick(),
                  Sub(d)
                      Dim f = DirectCast(d, FrmDropRecord)
                      start = f.DTPStime.Value.Date
                      f.btnQuery.PerformClick()
                      listed = Column(f.DataGridView1, 3)
                      names = Column(f.DataGridView1, 2)
                      WithModal(Sub() f.btnPrint.PerformClick(),
                                Sub(r)
                                    If TypeOf r Is FrmReport_Drop Then printed = DirectCast(r, FrmReport_Drop).ReportViewer1.LocalReport.DataSources(0).Value.Rows.Count
                                    r.Close()
                                End Sub)
                      f.Close()
                  End Sub)
        Assert.Equal(Today.AddDays(-7), start)
        Assert.Equal({Format(Today.AddDays(-2).AddHours(7), "yyyy-MM-dd HH:mm:ss"), Format(Today.AddHours(10.5), "yyyy-MM-dd HH:mm:ss")}, listed)
        Assert.Equal({"一号棒", "一号棒"}, names)
        Assert.Equal(2, printed)
    End Sub

    <Fact>
    Sub Rule_DropRangeHoldsWholeDaysFromStartToEnd()
        Seed()
        Dim d1 As New Date(2024, 3, 10)
        NewDrop(d1.AddSeconds(-1))
        NewDrop(d1)
        NewDrop(d1.AddDays(2).AddSeconds(-1))
        NewDrop(d1.AddDays(2))
        StartMain()
        Dim f As New FrmDropRecord
        f.Show()
        Try
            f.DTPStime.Value = d1.AddHours(15)
            f.DTPEtime.Value = d1.AddDays(1).AddHours(6)
            f.btnQuery.PerformClick()
            Assert.Equal({"2024-03-10 00:00:00", "2024-03-11 23:59:59"}, Column(f.DataGridView1, 3))
        Finally
            f.Close()
        End Try
    End Sub
End Class
