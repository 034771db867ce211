' J31-J33: the report forms of the patrol query (FrmXCjgCx), the summary (FrmSummaryreport) and
' the record list (FrmRecordList) open from their callers and show the callers' rows and titles.
' (The other report forms and the Excel/PDF exports are tested with their jobs' tests.)
Public Class ReportTests
    ''' <summary>What a report viewer shows: its title lines and its table (headings first).</summary>
    Private Class Shown
        ''' <summary>
        ''' Lines of the viewer's Titles text box, from top to bottom. The tests compare them with
        ''' texts taken from the calling form.
        ''' </summary>
        Public Titles As String()
        ''' <summary>
        ''' Row 0 holds the column headings and each later row holds one grid row's cell values. So
        ''' Table(1) is the first data row and Table.Count - 1 is the number of data rows.
        ''' </summary>
        Public Table As New List(Of String())
    End Class

    ''' <summary>
    ''' Looks up Titles and Table by name among the viewer's direct children and casts them. A
    ''' viewer without them, or with other control types under those names, throws here instead of
    ''' giving empty data.
    ''' </summary>
    Private Shared Function Read(viewer As Control) As Shown
        Dim s As New Shown With {.Titles = CType(viewer.Controls("Titles"), TextBox).Lines}
        Dim grid = CType(viewer.Controls("Table"), DataGridView)
        s.Table.Add(grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
        For Each r As DataGridViewRow In grid.Rows
            ' Each cell value goes through CStr, so numbers and times are compared as report text.
            s.Table.Add(r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
        Next
        Return s
    End Function

    ''' <summary>Runs the caller's handler and reads the viewers of the report form it opens modally.</summary>
    Private Shared Function Preview(caller As Form, handler As String, ParamArray viewers As String()) As List(Of Shown)
        ' With no names given, only ReportViewer1 is read.
        If viewers.Length = 0 Then viewers = {"ReportViewer1"}
        Dim result As New List(Of Shown)
        Dim messages As New List(Of String)
        ' Snapshot of the windows open before the handler runs. The callback skips these, so it
        ' reads and closes only the forms the handler opens.
        Dim open = Application.OpenForms.Cast(Of Form).ToList()
        WithModal(Sub() Raise(caller, handler),
                  Sub(f)
                      If open.Contains(f) Then Return
                      ' A new form without the first viewer is treated as a message box. Its text
                      ' is kept, and the assertion below then fails with that text instead of the
                      ' function returning an empty result.
                      If f.Controls.Find(viewers(0), True).Length = 0 Then
                          messages.Add(MessageText(f))
                      Else
                          ' Gives one Shown per name, in the order given, so callers can index
                          ' tabs 0 to 2 as ReportViewer1 to ReportViewer3. A later name that is
                          ' absent makes Find(...)(0) throw.
                          result.AddRange(viewers.Select(Function(v) Read(f.Controls.Find(v, True)(0))))
                      End If
                      ' Closing the form ends the modal call so the handler can return.
                      f.Close()
                  End Sub)
        ' The collected message texts, joined with " | ", become the failure text.
        Assert.True(messages.Count = 0, String.Join(" | ", messages))
        Return result
    End Function

    ''' <summary>The default route with checkpoints 门口 and 后院, staff 张三 with a daily plan
    ''' 08:00-09:00 and wand 1; 张三 read 门口 at 08:30 yesterday.</summary>
    Private Shared Sub Seed()
        FreshDatabase()
        ' The route FreshDatabase leaves, which the reports name 默认线路. Both checkpoints and the
        ' plan attach to it.
        Dim route = CInt(Scalar("select min(routeid) from route"))
        ' Order 1 and 2 put 门口 ahead of 后院, which is the order the per-checkpoint summary is
        ' expected in.
        Exec("insert into cardinfo (CardNum,CardName,CardType,Grid,[Order]) values (?,?,1,?,1)", "00A1", "门口", route)
        Exec("insert into cardinfo (CardNum,CardName,CardType,Grid,[Order]) values (?,?,1,?,2)", "00A2", "后院", route)
        Exec("insert into pmaninfo (CardNum,CardName,CardType,Grid,[Order]) values (?,?,2,0,0)", "0P01", "张三")
        ' The staff row was just inserted, so the largest cardid is its id, used below as the
        ' plan's PmanId.
        Dim pman = CInt(Scalar("select max(cardid) from pmaninfo"))
        Exec("insert into MachineInfo (MachineName,MachineNumber,Grid) values (?,1,0)", "一号棒")
        ' Both times sit on 1899-12-30, the zero day of Access date values, so only the time of
        ' day (08:00 to 09:00) matters. ForType 'D' with NextDay 0 is the daily plan.
        Exec("insert into [plan] (Stime,Etime,PmanId,RouteId,ForType,ForTypeNum,NextDay) values (?,?,?,?,'D',0,0)",
             New Date(1899, 12, 30, 8, 0, 0), New Date(1899, 12, 30, 9, 0, 0), pman, route)
        ' The read is at 08:30 yesterday, inside the plan window, and carries 门口's card number and
        ' 张三's name. Pmanid and Routeid are left at 0.
        Exec("insert into PatrolTime (PatrolTime,AddCardId,Pmanid,AddCardNum,PmanName,MachineNumber,Routeid) values (?,0,0,?,?,1,0)",
             Today.AddDays(-1).AddHours(8.5), "00A1", "张三")
    End Sub

    <Fact>
    Sub PatrolQueryTabsPrintTheirGrids()
        Seed()
        StartMain().tsBtnDeviceGL.PerformClick()
        ' The query form opens modeless. Last takes the newest one if earlier ones are still open.
        Dim f = Application.OpenForms.OfType(Of FrmXCjgCx).Last()
        ' The read time as the record report prints it.
        Dim read = Format(Today.AddDays(-1).AddHours(8.5), "yyyy-MM-dd HH:mm:ss")
        ' Selects tab i and clicks Button5, which must raise no message box.
        Dim query = Sub(i As Integer)
                        f.TabControl1.SelectedIndex = i
                        Assert.Empty(MessagesOf(Sub() f.Button5.PerformClick()))
                    End Sub
        query(0)
        Dim records = Preview(f, "Button1_Click").Single()
        Assert.Equal({f.CmbRoute.Text, f.Text}, records.Titles)
        Assert.Equal(f.DataGridView1.Columns(4).HeaderText, records.Table(0)(4))
        ' The one data row holds: number, route, checkpoint, card, read time, wand, status 正常 and
        ' staff.
        Assert.Equal({"1", "默认线路", "门口", "00A1", read, "一号棒", "正常", "张三"}, records.Table.Skip(1).Single())

        query(1)
        Dim check = Preview(f, "Button1_Click").Single()
        Assert.Equal({f.CmbRoute.Text, f.TabPage2.Text}, check.Titles)
        ' The print carries as many data rows as DataGridView2 has rows less one.
        Assert.Equal(f.DataGridView2.Rows.Count - 1, check.Table.Count - 1)
        Assert.Contains(check.Table, Function(r) r(5) = "08:30:00" AndAlso r(3) = "门口")

        query(2)
        Dim hz = Preview(f, "btnPrint1_Click").Single()
        Assert.Equal({f.Label5.Text, f.CmbRoute.Text}, hz.Titles)
        ' Worked numbers: 16 due = 2 checkpoints × 8 daily runs in the form's date range; 1 read;
        ' 15 = 16 - 1 missed.
        Assert.Equal({"默认线路", "16", "1", "15"}, hz.Table(1))
        Dim hz1 = Preview(f, "btnPrint2_Click").Single()
        Assert.Equal({f.Label6.Text, f.CmbRoute.Text}, hz1.Titles)
        Assert.Equal({"张三", "16", "1", "15"}, hz1.Table(1))
        Dim hz2 = Preview(f, "btnPrint3_Click").Single()
        Assert.Equal({f.Label7.Text, f.CmbRoute.Text}, hz2.Titles)
        ' The 2×4 array flattens row by row through Cast(Of String), matching the data rows
        ' flattened the same way. 门口 has 8 due, 1 read and 7 missed; 后院 has 8, 0 and 8.
        Assert.Equal({{"门口", "8", "1", "7"}, {"后院", "8", "0", "8"}}.Cast(Of String).ToArray(), hz2.Table.Skip(1).SelectMany(Function(r) r).ToArray())

        query(3)
        Dim visits = Preview(f, "Button1_Click").Single()
        Assert.Equal({f.CmbRoute.Text, f.TabPage4.Text}, visits.Titles)
        Assert.Contains(visits.Table, Function(r) r(1) = "门口" AndAlso r(5) = "08:30:00")
        f.Close()
    End Sub
    <Fact>
    Sub SummaryReportShowsItsThreeTabs()
        Seed()
        ' Filled inside the modal callback and checked after WithModal returns.
        Dim tabs As List(Of Shown) = Nothing, titles As String() = Nothing
        Dim m = StartMain()
        WithModal(Sub() m.ToolStripButton5.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmSummaryreport Then Return
                      Dim f = DirectCast(d, FrmSummaryreport)
                      ' Moving the start a week back puts yesterday's read inside the range.
                      f.DTPStime.Value = Today.AddDays(-7)
                      Assert.Empty(MessagesOf(Sub() f.ToolStripButton1.PerformClick()))
                      ' All three viewers come from a single print.
                      tabs = Preview(f, "ToolStripButton3_Click", "ReportViewer1", "ReportViewer2", "ReportViewer3")
                      titles = {f.TabPage1.Text, f.TabPage2.Text, f.TabPage3.Text, f.CmbRoute.Text}
                      f.Close()
                  End Sub)
        For i = 0 To 2
            Assert.Equal({titles(i), titles(3)}, tabs(i).Titles)
        Next
        ' Skips the first three cells of the route row. The rest are due, read and missed, the
        ' same 16, 1, 15 as on the query form.
        Assert.Equal({"16", "1", "15"}, tabs(0).Table(1).Skip(3))
        Assert.Equal({"默认线路", "张三", "16", "1", "15"}, tabs(1).Table(1))
        ' Table(2) is the second data row, 后院, with 8 due and none read.
        Assert.Equal({"默认线路", "后院", "8", "0", "8"}, tabs(2).Table(2))
    End Sub

    <Fact>
    Sub SummaryReportExportsItsCurrentTabToExcel()
        Seed()
        ' A fixed temp file, removed first so the assertion can only read what this export writes.
        Dim xls = IO.Path.Combine(IO.Path.GetTempPath(), "quadano-summary.xls")
        If IO.File.Exists(xls) Then IO.File.Delete(xls)
        Dim m = StartMain()
        WithModal(Sub() m.ToolStripButton5.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmSummaryreport Then Return
                      Dim f = DirectCast(d, FrmSummaryreport)
                      f.DTPStime.Value = Today.AddDays(-7)
                      f.ToolStripButton1.PerformClick()
                      ' The nested answer saves, closes the message and, when done, disposes f too.
                      WithModal(Sub() f.ToolStripButton2.PerformClick(),
                                Sub(x)
                                    ' ChooseFile answers the save dialog with xls. Any other new
                                    ' form except f is closed as a message.
                                    If Not ChooseFile(x, xls) AndAlso x IsNot f Then x.Close()
                                End Sub)
                  End Sub)
        ' The due count 16 must appear as an element's text in the saved file.
        Assert.Contains(">16<", IO.File.ReadAllText(xls))
    End Sub

    <Fact>
    Sub RecordListPrintsTheRecords()
        Seed()
        Dim shown As Shown = Nothing, titles As String() = Nothing
        Dim m = StartMain()
        WithModal(Sub() m.ToolStripButton3.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmRecordList Then Return
                      Dim f = DirectCast(d, FrmRecordList)
                      f.DTPStime.Value = Today.AddDays(-7)
                      Assert.Empty(MessagesOf(Sub() f.ToolStripButton1.PerformClick()))
                      shown = Preview(f, "ToolStripButton3_Click").Single()
                      ' The expected titles are the route, the form caption, Label2 and the date
                      ' range written as yyyy-MM-dd   -   yyyy-MM-dd.
                      titles = {f.CmbRoute.Text, f.Text, f.Label2.Text, Format(f.DTPStime.Value, "yyyy-MM-dd") & "   -   " & Format(f.DTPEtime.Value, "yyyy-MM-dd")}
                      f.Close()
                  End Sub)
        ' Only the first four title lines are compared.
        Assert.Equal(titles, shown.Titles.Take(4))
        Dim read = Format(Today.AddDays(-1).AddHours(8.5), "yyyy-MM-dd HH:mm:ss")
        ' A single data row, whose status is 已巡检.
        Assert.Equal({"1", "门口", read, "一号棒", "已巡检", "张三"}, shown.Table.Skip(1).Single())
    End Sub
End Class
