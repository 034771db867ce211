' J31 patrol result query (FrmXCjgCx from tsBtnDeviceGL, wizard Button2, tsBtnReport and
' ToolStripButton4), J32 summary report (ToolStripButton5 → FrmSummaryreport), J33 patrol records
' (ToolStripButton3 → FrmRecordList), J34 drop/impact records (跌落撞击查询ToolStripMenuItem1 →
' FrmDropRecord), and the rules they rest on: the date range, the checkpoint list, the visit merge
' window.
Public Class QueryTests

    ''' <summary>A fresh database: the default route holds 门口 (00A1) then 后院 (00A2); staff 张三
    ''' and 李四; wands 1 一号棒 and 2 二号棒; 张三 has a daily plan 08:00-09:00 on the route.</summary>
    Private Shared Sub Seed()
        FreshDatabase()
        ' The lowest route id is the one FreshDatabase creates; later assertions see it as 默认线路.
        Dim routeId = CInt(Scalar("select min(routeid) from route"))
        ' The [order] values 1 and 2 fix the sequence 门口 then 后院 that the tree and the
        ' per-checkpoint rows follow.
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid,[order]) values ('00A1','门口'," & routeId & ",1)")
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid,[order]) values ('00A2','后院'," & routeId & ",2)")
        ConnDB.conn.Execute("insert into pmaninfo (CardNum,CardName,CardType) values ('0P01','张三',2)")
        ConnDB.conn.Execute("insert into pmaninfo (CardNum,CardName,CardType) values ('0P02','李四',2)")
        ConnDB.conn.Execute("insert into MachineInfo (MachineName,MachineNumber,Grid) values ('一号棒',1,0)")
        ConnDB.conn.Execute("insert into MachineInfo (MachineName,MachineNumber,Grid) values ('二号棒',2,0)")
        ' The plan's times are date literals that hold only a time. Reads are judged against this
        ' 08:00-09:00 window in the plan tabs and the summary report.
        ConnDB.conn.Execute("insert into [plan] (Stime,Etime,PmanId,RouteId,ForType,ForTypeNum,NextDay) values (# 8:00:00#,# 9:00:00#," &
                            Scalar("select cardid from pmaninfo where cardname='张三'") & "," & routeId & ",'D',0,0)")
    End Sub

    Private Shared Sub NewRead(at As Date, Optional card As String = "00A1", Optional person As String = "张三", Optional wand As Integer = 1)
        ' AddCardId and Pmanid are always 0 here, so a read is tied to its checkpoint, person and
        ' wand only through AddCardNum, PmanName and MachineNumber.
        Dim cmd As New ADODB.Command With {.ActiveConnection = ConnDB.conn, .CommandText = "insert into PatrolTime (PatrolTime,AddCardId,Pmanid,AddCardNum,PmanName,MachineNumber) values (?,0,0,?,?,?)"}
        ' ADO binds the ? placeholders by position, so the appends must follow the column list:
        ' time, card, person, wand. The time goes in as adDate, not as formatted text.
        cmd.Parameters.Append(cmd.CreateParameter("t", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, at))
        cmd.Parameters.Append(cmd.CreateParameter("c", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 24, card))
        cmd.Parameters.Append(cmd.CreateParameter("p", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 24, person))
        cmd.Parameters.Append(cmd.CreateParameter("w", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, wand))
        cmd.Execute()
    End Sub

    Private Shared Sub NewDrop(at As Date)
        ' Every drop is on wand 1, which is why the drop tests expect 一号棒 in the name column.
        Dim cmd As New ADODB.Command With {.ActiveConnection = ConnDB.conn, .CommandText = "insert into DropInfo (DropTime,machinenumber) values (?,1)"}
        cmd.Parameters.Append(cmd.CreateParameter("t", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, at))
        cmd.Execute()
    End Sub

    ''' <summary>The FrmXCjgCx a FrmMain button opens modelessly.</summary>
    Private Shared Function OpenQuery(click As Action(Of FrmMain)) As FrmXCjgCx
        ' Each call starts a fresh main form. The query form opens modelessly, so it is found in
        ' OpenForms, and Last takes the newest one.
        click(StartMain())
        Return Application.OpenForms.OfType(Of FrmXCjgCx).Last()
    End Function

    Private Shared Function Column(grid As DataGridView, i As Integer) As String()
        ' The new-row placeholder is skipped. Appending "" turns a Nothing value into "", so empty
        ' cells compare as "".
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(i).Value & "")).ToArray()
    End Function

    Private Shared Function Rows(grid As DataGridView) As String()
        ' Joins every cell of a row with spaces, giving strings such as "默认线路 门口 8 1 7" that
        ' assertions compare whole.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value & "")))).ToArray()
    End Function

    Private Shared Function Stamp(d As Date) As String
        ' Uses the same text layout the grids show times in, so expected and shown values compare
        ' as strings.
        Return Format(d, "yyyy-MM-dd HH:mm:ss")
    End Function

    <Fact>
    Sub J31_Tab0ListsTheRouteReadsAndDeletesOne()
        Seed()
        NewRead(Today.AddDays(-1).AddHours(8))
        NewRead(Today.AddHours(9))
        ' This read lies outside the form's default range: the expected list below holds only
        ' yesterday's 08:00 read and today's 09:00 read.
        NewRead(Today.AddDays(-9))
        Dim f = OpenQuery(Sub(m) m.tsBtnDeviceGL.PerformClick())
        Try
            Assert.Equal(Scalar("select routename from route"), f.CmbRoute.Text)
            Assert.Equal({"门口", "后院"}, f.TreeViewRoute.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' MessagesOf collects the message texts raised by the action; empty means the query
            ' ran without warnings.
            Assert.Empty(MessagesOf(Sub() f.Button5.PerformClick()))
            Assert.Equal({Stamp(Today.AddDays(-1).AddHours(8)), Stamp(Today.AddHours(9))}, Column(f.DataGridView1, 4))
            ' Column 0 numbers the listed rows from 1.
            Assert.Equal({"1", "2"}, Column(f.DataGridView1, 0))
            Assert.Equal({"一号棒", "一号棒"}, Column(f.DataGridView1, 5))

            ' Row 1 is today's 09:00 read; setting CurrentCell is what the delete menu item acts
            ' on.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
            Dim asked As New List(Of String)
            WithModal(Sub() f.删除记录ToolStripMenuItem.PerformClick(),
                      Sub(d)
                          asked.Add(MessageText(d))
                          ' The confirmation is answered by setting DialogResult to OK directly,
                          ' after its text is recorded.
                          d.DialogResult = DialogResult.OK
                      End Sub)
            Assert.Equal({Res("quadano.FrmXCjgCx", "str76")}, asked)
            ' Three reads were inserted. Deleting one leaves two, and the nine-day-old read is
            ' still among them.
            Assert.Equal(2, CInt(Scalar("select count(*) from PatrolTime")))
            Assert.Equal({Stamp(Today.AddDays(-1).AddHours(8))}, Column(f.DataGridView1, 4))
            Assert.Empty(MessagesOf(Sub() f.Button5.PerformClick()))
            ' A fresh query agrees with the grid, so the delete reached the table and not only the
            ' displayed rows.
            Assert.Equal({Stamp(Today.AddDays(-1).AddHours(8))}, Column(f.DataGridView1, 4))

            f.btnExportExcel.PerformClick()
            Dim xl = Application.OpenForms.Cast(Of Form).Last(Function(w) w.Text.StartsWith("Excel"))
            Dim cells = DirectCast(xl.Controls("Cells"), DataGridView)
            ' The Cells grid is indexed column first. Cell (1,0) holds the tab title followed by
            ' the route in brackets.
            Assert.Equal(f.TabControl1.TabPages(0).Text & "[" & f.CmbRoute.Text & "]", cells(1, 0).Value)
            ' Data starts on sheet row 3 with the grid's column layout, so column 4 holds the time
            ' of the one remaining read.
            Assert.Equal(Stamp(Today.AddDays(-1).AddHours(8)), cells(4, 3).Value)
            xl.Close()
            Assert.True(f.Button1.Visible)

            ' a person's records, by the name stored with each read
            NewRead(Today.AddHours(10), person:="李四")
            ' The person filter matches the name stored with the read, since the inserted Pmanid
            ' is 0.
            f.ComboPman.SelectedIndex = f.ComboPman.FindStringExact("李四")
            Assert.Empty(MessagesOf(Sub() f.ChkPman.Checked = True))
            Assert.Empty(MessagesOf(Sub() f.Button5.PerformClick()))
            Assert.Equal({Stamp(Today.AddHours(10))}, Column(f.DataGridView1, 4))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Sub J31_PlanTabsHoldEveryPlannedVisitOfTheRange()
        Seed()
        ' This is the only 门口 read in the range, so 门口 is missed on seven of the eight days.
        NewRead(Today.AddDays(-1).AddHours(8.5))
        ' 后院 is read in every window of the range: none missed
        For i = -7 To 0
            ' 后院 is read at 08:42 on each day from seven days back through today.
            NewRead(Today.AddDays(i).AddHours(8.7), "00A2")
        Next
        ' The wizard panel's button (hidden when another test hid the panel).
        Dim f = OpenQuery(Sub(m) Raise(m, "Button2_Click"))
        Try
            f.TabControl1.SelectedIndex = 1
            Assert.Empty(MessagesOf(Sub() f.Button5.PerformClick()))
            ' Eight days (seven back and today) of 门口 and 后院 at 08:00-09:00.
            ' Hbcel_W shows a day's window once, on its first checkpoint's row.
            Assert.Equal(16, Column(f.DataGridView2, 4).Length)
            ' Only the first checkpoint's row of each day has a window start, so the non-empty
            ' cells are exactly eight, one per day at 08:00.
            Assert.Equal(Enumerable.Range(-7, 8).Select(Function(i) Format(Today.AddDays(i), "yyyy-MM-dd 08:00")), Column(f.DataGridView2, 1).Where(Function(t) t <> ""))
            ' Nine rows show a read: eight for 后院 and one for 门口.
            Assert.Equal(9, Column(f.DataGridView2, 5).Count(Function(t) t <> ""))

            f.TabControl1.SelectedIndex = 2
            Assert.Empty(MessagesOf(Sub() f.Button5.PerformClick()))
            ' Route totals after the route name: 16 planned, 9 done, 16 - 9 = 7 missed.
            Assert.Equal({"16", "9", "7"}, Rows(f.DataGridView5).Single().Split(" "c).Skip(1))
            Assert.Equal({"默认线路 张三 16 9 7"}, Rows(f.DataGridView6).Take(1))
            ' 门口: 8 planned, 1 done, 7 missed. 后院: 8 planned, 8 done, 0 missed. These add up to
            ' the route totals.
            Assert.Equal({"默认线路 门口 8 1 7", "默认线路 后院 8 8 0"}, Rows(f.DataGridView7))
            ' the export holds every row of the tab's grid
            f.btnExportExcel.PerformClick()
            Dim xl = Application.OpenForms.Cast(Of Form).Last(Function(w) w.Text.StartsWith("Excel"))
            Dim cells = DirectCast(xl.Controls("Cells"), DataGridView)
            Dim last = f.DataGridView6.Rows.Count - 1
            ' The export places grid row r on sheet row 3 + r, so matching the last grid row shows
            ' that no row is cut off.
            Assert.Equal(f.DataGridView6.Rows(last).Cells(1).Value, cells(1, 3 + last).Value)
            xl.Close()
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Sub Rule_BothExportsKeepZeroFalseEmptyCellsAndTheLastRow()
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        grid.Columns.Add("a", "a") : grid.Columns.Add("b", "b") : grid.Columns.Add("c", "c")
        ' The first row holds the values most easily lost when turned into text: zero, Nothing and
        ' False.
        grid.Rows.Add(0, Nothing, False)
        grid.Rows.Add("x", "y", "z")
        ' Both export functions go through the same checks.
        For Each export As Func(Of DataGridView, String, String, Boolean) In New Func(Of DataGridView, String, String, Boolean)() {AddressOf ExportXLsD.myExportXLsD, AddressOf ExportXLsD.myExportXLsD_c}
            ' Each export must return True and raise no message.
            Assert.Empty(MessagesOf(Sub() Assert.True(export(grid, "T", "R"))))
            Dim xl = Application.OpenForms.Cast(Of Form).Last(Function(w) w.Text.StartsWith("Excel"))
            Dim cells = DirectCast(xl.Controls("Cells"), DataGridView)
            ' Sheet row 3 is the first data row: 0 stays "0", Nothing becomes "", and False
            ' becomes "False".
            Assert.Equal({"0", "", "False"}, Enumerable.Range(0, 3).Select(Function(c) cells(c, 3).Value & ""))
            ' Sheet row 4 holds the second and last grid row, so its "z" shows the loop does not
            ' stop one row short.
            Assert.Equal("z", cells(2, 4).Value)
            xl.Close()
        Next
    End Sub

    <Fact>
    Sub Rule_VisitsWithinTheMergeWindowCountOnce()
        Seed()
        ' Three 门口 reads today at 08:30, 08:33 and 08:45.
        For Each t In {8.5, 8.55, 8.75}
            NewRead(Today.AddHours(t))
        Next
        Dim f = OpenQuery(Sub(m) m.ToolStripButton4.PerformClick())
        Try
            ' ToolStripButton4 opens the query on tab 3, the visit tab.
            Assert.Equal(3, f.TabControl1.SelectedIndex)
            ' Picks today's 门口 row by its leading date and checkpoint name.
            Dim today = Function() Rows(f.DataGridView4).Single(Function(r) r.StartsWith(Format(Now, "yyyy-MM-dd") & " 门口"))
            f.Button5.PerformClick()
            ' With the default window, the 08:33 read is folded into the 08:30 visit, leaving 2
            ' visits: 08:30 and 08:45.
            Assert.EndsWith(" 2 08:30:00-08:45:00", today())
            ' A value of 2 no longer merges the three-minute gap between 08:30 and 08:33, so all
            ' three reads count as visits.
            f.TextBox2.Text = "2"
            f.Button5.PerformClick()
            Assert.EndsWith(" 3 08:30:00-08:33:00-08:45:00", today())
            ' The window changes visit counts but not the number of rows listed.
            Assert.Equal(16, Rows(f.DataGridView4).Length)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Sub Rule_OnlyASelectionOfCheckpointsNarrowsTheQuery()
        Seed()
        NewRead(Today.AddHours(8))
        NewRead(Today.AddHours(9), "00A2")
        Dim listed As New List(Of String())
        ' tsBtnReport opens the query modally, so the checks run inside the modal handler.
        WithModal(Sub() StartMain().tsBtnReport.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmXCjgCx Then Return
                      Dim f = DirectCast(d, FrmXCjgCx)
                      Dim nodes = f.TreeViewRoute.Nodes(0).Nodes
                      ' Opened on tab 3; on Mono the shown tab 0 grid puts its current cell on the new row.
                      f.TabControl1.SelectedIndex = 0
                      ' Pass -1 runs with every node checked, pass 0 unchecks 门口, and pass 1 also
                      ' unchecks 后院, leaving none checked.
                      For Each uncheck In {-1, 0, 1}
                          If uncheck >= 0 Then nodes(uncheck).Checked = False
                          f.Button5.PerformClick()
                          ' Column 2 of the tab 0 grid holds the checkpoint name.
                          listed.Add(Column(f.DataGridView1, 2))
                      Next
                      f.Close()
                  End Sub)
        Assert.Equal({"门口", "后院"}, listed(0))
        Assert.Equal({"后院"}, listed(1))
        ' None checked is no filter at all, as all checked is.
        Assert.Equal({"门口", "后院"}, listed(2))
    End Sub

    <Fact>
    Sub J32_SummaryCountsPlannedDoneAndMissedPerRoutePersonAndCheckpoint()
        Seed()
        ' 张三 reads 门口 yesterday on wand 1.
        NewRead(Today.AddDays(-1).AddHours(8.5))
        ' 李四, who has no plan, reads 后院 today at 08:12 on wand 2.
        NewRead(Today.AddHours(8.2), "00A2", "李四", 2)
        Dim first As String() = Nothing, second As String() = Nothing, headings As String() = Nothing
        WithModal(Sub() StartMain().ToolStripButton5.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmSummaryreport Then Return
                      Dim f = DirectCast(d, FrmSummaryreport)
                      ' The start moves to two days back while the end stays at its default; the
                      ' expected range text shows that default is today.
                      f.DTPStime.Value = Today.AddDays(-2)
                      Assert.Empty(MessagesOf(Sub() f.ToolStripButton1.PerformClick()))
                      ' Route totals, then the per-person rows, then the per-checkpoint rows, all
                      ' as one list.
                      first = Rows(f.DataGridView5).Concat(Rows(f.DataGridView6)).Concat(Rows(f.DataGridView7)).ToArray()
                      headings = {f.DataGridView5, f.DataGridView7}.SelectMany(Function(g) g.Columns.Cast(Of DataGridViewColumn).Take(3)).Select(Function(c) c.HeaderText).ToArray()
                      f.DTPStime.Value = Today
                      f.ToolStripButton1.PerformClick()
                      second = Rows(f.DataGridView7)
                      f.Close()
                  End Sub)
        Dim range = Format(Today.AddDays(-2), "yyyy-MM-dd") & " " & Format(Today, "yyyy-MM-dd")
        ' Three days by two checkpoints gives 6 planned, 2 done, 4 missed. 李四 shows 0 planned and
        ' 0 missed because he has no plan, yet his read counts as done. 张三's 4 missed is the
        ' route's 6 - 2.
        Assert.Equal({"默认线路 " & range & " 6 2 4", "默认线路 张三 6 1 4", "默认线路 李四 0 1 0", "默认线路 门口 3 1 2", "默认线路 后院 3 1 2"}, first)
        ' For today alone, 门口 is missed and 后院 is done by 李四's 08:12 read.
        Assert.Equal({"默认线路 门口 1 0 1", "默认线路 后院 1 1 0"}, second)
        Assert.Equal({"线路", "开始日期", "结束日期", "线路", "地点", "应巡次数"}, headings)
    End Sub

    <Fact>
    Sub J33_RecordsAreFilteredOrderedAndOneDeleted()
        Seed()
        ' Three reads today: 张三 at 门口 08:00 on wand 1, 李四 at 后院 09:00 on wand 2, and 李四 at 门口
        ' 10:00 on wand 1.
        NewRead(Today.AddHours(8))
        NewRead(Today.AddHours(9), "00A2", "李四", 2)
        NewRead(Today.AddHours(10), "00A1", "李四", 1)
        Dim all, byPerson, byWand, byCheckpoint, byName, left, requeried, exports As String()
        Dim asked As New List(Of String)
        WithModal(Sub() StartMain().ToolStripButton3.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmRecordList Then Return
                      Dim f = DirectCast(d, FrmRecordList)
                      ' One nested WithModal: it disposes every modal form it sees when done, f too.
                      WithModal(Sub()
                                    f.DTPStime.Value = Today
                                    f.ToolStripButton1.PerformClick()
                                    all = Column(f.DataGridView2, 2)
                                    exports = {f.ToolStripButton2.Text, f.ToolStripButton5.Text}
                                    f.chkPerson.Checked = True
                                    f.ComboPman.Text = "李四"
                                    f.ToolStripButton1.PerformClick()
                                    byPerson = Column(f.DataGridView2, 2)
                                    ' The wand filter is added on top of the person filter, so
                                    ' only 李四's wand 2 read at 09:00 remains.
                                    f.chkReaderNum.Checked = True
                                    f.comboxReaderNum.Text = "二号棒"
                                    f.ToolStripButton1.PerformClick()
                                    byWand = Column(f.DataGridView2, 2)
                                    f.chkPerson.Checked = False
                                    f.chkReaderNum.Checked = False
                                    f.CheckBox5.Checked = True
                                    f.comboxCheckpoint.SelectedIndex = 1
                                    ' With the 后院 node unchecked, the checkpoint filter leaves
                                    ' only the two 门口 reads.
                                    f.TreeViewRoute.Nodes(0).Nodes(1).Checked = False
                                    f.ToolStripButton1.PerformClick()
                                    byCheckpoint = Column(f.DataGridView2, 2)
                                    f.CheckBox5.Checked = False
                                    f.cmbOrderBy.SelectedIndex = 1
                                    f.Button1.PerformClick()
                                    f.ToolStripButton1.PerformClick()
                                    byName = Column(f.DataGridView2, 1)
                                    ' Setting CurrentCell picks the row the delete menu item
                                    ' removes.
                                    f.DataGridView2.CurrentCell = f.DataGridView2.Rows(2).Cells(1)
                                    f.DeleteRecordToolStripMenuItem.PerformClick()
                                    left = Column(f.DataGridView2, 2)
                                    f.ToolStripButton1.PerformClick()
                                    requeried = Column(f.DataGridView2, 2)
                                End Sub,
                                Sub(m)
                                    ' Every modal except f itself is a message, which is recorded
                                    ' and answered OK.
                                    If m IsNot f Then asked.Add(MessageText(m)) : m.DialogResult = DialogResult.OK
                                End Sub)
                  End Sub)
        Dim at = Function(h As Integer) Stamp(Today.AddHours(h))
        Assert.Equal({at(8), at(9), at(10)}, all)
        ' ToolStripButton2 exports the PDF, ToolStripButton5 the Excel file
        Assert.Equal({"导出PDF", "导出Excel"}, exports)
        Assert.Equal({at(9), at(10)}, byPerson)
        Assert.Equal({at(9)}, byWand)
        Assert.Equal({at(8), at(10)}, byCheckpoint)
        Assert.Equal({"门口", "门口", "后院"}, byName)
        ' By card name, descending: the third row is 后院 at 09:00, the one deleted.
        Assert.Equal({Res("quadano.FrmRecordList", "str21")}, asked)
        ' Two reads remain, and none of them is the 后院 read.
        Assert.Equal({2, 0}, {CInt(Scalar("select count(*) from patroltime")), CInt(Scalar("select count(*) from patroltime where AddCardNum='00A2'"))})
        ' The grid is ordered by name, so the times are sorted before comparing.
        Assert.Equal({at(8), at(10)}, left.OrderBy(Function(t) t))
        Assert.Equal({at(8), at(10)}, requeried.OrderBy(Function(t) t))
    End Sub

    <Fact>
    Sub Rule_RecordRangeRunsFromTheStartDaysFirstSecondToTheEndDaysLast()
        Seed()
        Dim d1 As New Date(2024, 3, 10)
        ' Reads at day one's midnight, one second later, one second before day three's midnight,
        ' and exactly at day three's midnight.
        For Each t In {d1, d1.AddSeconds(1), d1.AddDays(2).AddSeconds(-1), d1.AddDays(2)}
            NewRead(t)
        Next
        Dim listed As String() = Nothing
        WithModal(Sub() StartMain().ToolStripButton3.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmRecordList Then Return
                      Dim f = DirectCast(d, FrmRecordList)
                      ' Start and end carry times of day (15:00 and 06:00 next day) that the query
                      ' ignores.
                      f.DTPStime.Value = d1.AddHours(15)
                      f.DTPEtime.Value = d1.AddDays(1).AddHours(6)
                      f.ToolStripButton1.PerformClick()
                      listed = Column(f.DataGridView2, 2)
                      f.Close()
                  End Sub)
        ' The first three reads are listed and the one at day three's midnight is not, so the
        ' range is whole days from start to end.
        Assert.Equal({"2024-03-10 00:00:00", "2024-03-10 00:00:01", "2024-03-11 23:59:59"}, listed)
    End Sub

    <Fact>
    Sub Rule_ADeletedRecordIsTheListedRoutesReadOfANameTwoRoutesShare()
        Seed()
        ' A second route whose checkpoint 00B1 has the same name, 门口, as 00A1 on the default
        ' route.
        ConnDB.conn.Execute("insert into route (routename,rid) values ('北线',0)")
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid,[order]) values ('00B1','门口'," & Scalar("select max(routeid) from route") & ",1)")
        NewRead(Today.AddHours(8))
        ' Both 门口 reads share the same time and name, so only the card number tells them apart.
        NewRead(Today.AddHours(8), "00B1")
        WithModal(Sub() StartMain().ToolStripButton3.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmRecordList Then Return
                      Dim f = DirectCast(d, FrmRecordList)
                      WithModal(Sub()
                                    f.CmbRoute.SelectedIndex = f.CmbRoute.FindStringExact("北线")
                                    f.DTPStime.Value = Today
                                    f.ToolStripButton1.PerformClick()
                                    f.DataGridView2.CurrentCell = f.DataGridView2.Rows(0).Cells(1)
                                    ' The only row listed for 北线 is deleted.
                                    f.DeleteRecordToolStripMenuItem.PerformClick()
                                End Sub,
                                Sub(m)
                                    If m IsNot f Then m.DialogResult = DialogResult.OK
                                End Sub)
                  End Sub)
        ' The 北线 read is gone and the default route's 00A1 read stays, so the delete matched the
        ' listed route's card and not the shared name.
        Assert.Equal({1, 0}, {CInt(Scalar("select count(*) from patroltime where AddCardNum='00A1'")), CInt(Scalar("select count(*) from patroltime where AddCardNum='00B1'"))})
    End Sub

    <Fact>
    Sub J34_DropRecordsAreListedForTheRangeAndPrinted()
        Seed()
        ' Drops today at 10:30, two days back at 07:00, and thirty days back.
        NewDrop(Today.AddHours(10.5))
        NewDrop(Today.AddDays(-2).AddHours(7))
        NewDrop(Today.AddDays(-30))
        Dim listed As String() = Nothing, names As String() = Nothing, start As Date
        Dim printed As Integer = -1
        Dim m = StartMain()
        WithModal(Sub() m.跌落撞击查询ToolStripMenuItem1.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmDropRecord Then Return
                      Dim f = DirectCast(d, FrmDropRecord)
                      ' The form's default start date is recorded before any query changes it.
                      start = f.DTPStime.Value.Date
                      f.btnQuery.PerformClick()
                      listed = Column(f.DataGridView1, 3)
                      names = Column(f.DataGridView1, 2)
                      WithModal(Sub() f.btnPrint.PerformClick(),
                                Sub(r)
                                    ' The print form's row count is read from its report's first
                                    ' data source; every other modal is just closed.
                                    If TypeOf r Is FrmReport_Drop Then printed = DirectCast(r, FrmReport_Drop).ReportViewer1.LocalReport.DataSources(0).Value.Rows.Count
                                    r.Close()
                                End Sub)
                      f.Close()
                  End Sub)
        ' A seven-day default start leaves out the thirty-day-old drop.
        Assert.Equal(Today.AddDays(-7), start)
        ' The two drops in range are listed oldest first.
        Assert.Equal({Stamp(Today.AddDays(-2).AddHours(7)), Stamp(Today.AddHours(10.5))}, listed)
        Assert.Equal({"一号棒", "一号棒"}, names)
        Assert.Equal(2, printed)
    End Sub

    <Fact>
    Sub Rule_DropRangeHoldsWholeDaysFromStartToEnd()
        Seed()
        Dim d1 As New Date(2024, 3, 10)
        ' Drops one second before day one, at day one's midnight, one second before day three, and
        ' at day three's midnight.
        For Each t In {d1.AddSeconds(-1), d1, d1.AddDays(2).AddSeconds(-1), d1.AddDays(2)}
            NewDrop(t)
        Next
        ' StartMain is called for its setup only; the drop form is then shown directly rather than
        ' through the menu.
        StartMain()
        Dim f As New FrmDropRecord
        f.Show()
        Try
            f.DTPStime.Value = d1.AddHours(15)
            f.DTPEtime.Value = d1.AddDays(1).AddHours(6)
            f.btnQuery.PerformClick()
            ' Only the two drops inside whole days one and two are listed; the ones just before
            ' and just after are excluded.
            Assert.Equal({"2024-03-10 00:00:00", "2024-03-11 23:59:59"}, Column(f.DataGridView1, 3))
        Finally
            f.Close()
        End Try
    End Sub
End Class
