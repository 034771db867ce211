Imports System.Reflection
' J27-J30: routes (FrmRoute), plans (FrmPlan, FrmReport_PlanD), adding plans (FrmPlanAdd) and the
' plan check (FrmPlanCheck, FrmPlanCheck_report), and the rules the check rests on.
Public Class PlanTests
    ' 2024-01-01 is a Monday.
    Private Shared ReadOnly Day1 As New Date(2024, 1, 1)

    ''' <summary>Runs one statement of the tests' own data, with ? parameters.</summary>
    Private Shared Function Exec(sql As String, ParamArray values() As Object) As ADODB.Recordset
        ' Each value becomes an input parameter in order, matching the ? marks, on a Command that
        ' runs over the program's own connection.
        Dim cmd As New ADODB.Command With {.ActiveConnection = ConnDB.conn, .CommandText = sql}
        For Each v In values
            ' A Date goes as adDate and a String as adVarWChar; any other value, such as a Long or
            ' a Boolean, is sent as adInteger.
            Dim t = If(TypeOf v Is Date, ADODB.DataTypeEnum.adDate, If(TypeOf v Is String, ADODB.DataTypeEnum.adVarWChar, ADODB.DataTypeEnum.adInteger))
            ' Size 0 is passed for every parameter, strings included.
            cmd.Parameters.Append(cmd.CreateParameter("", t, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        ' Inserts and deletes ignore the returned recordset; Values reads it.
        Return cmd.Execute()
    End Function

    ''' <summary>The first column of a query's rows, with ? parameters.</summary>
    Private Shared Function Values(sql As String, ParamArray args() As Object) As List(Of Object)
        ' The args array is handed on as the ParamArray itself, so each of its elements is one
        ' parameter.
        Dim rs = Exec(sql, args)
        Dim list As New List(Of Object)
        ' Rows are read until EOF, so an empty result gives an empty list.
        Do Until rs.EOF
            list.Add(rs.Fields(0).Value)
            rs.MoveNext()
        Loop
        rs.Close()
        Return list
    End Function

    Private Shared Function NewRoute(name As String) As Integer
        Exec("insert into route (routename,rid) values (?,0)", name)
        ' The new id is taken as the largest routeid, which holds as long as ids only grow.
        Return CInt(Scalar("select max(routeid) from route"))
    End Function

    Private Shared Function NewCard(num As String, name As String, Optional route As Integer = 0, Optional order As Integer = 0) As Integer
        ' Cards get CardType 1; route 0 and order 0 leave a card free, as FrmRoute's free-card
        ' tree shows.
        Exec("insert into cardinfo (CardNum,CardName,CardType,Grid,[Order]) values (?,?,1,?,?)", num, name, route, order)
        Return CInt(Scalar("select max(cardid) from cardinfo"))
    End Function

    Private Shared Function NewStaff(num As String, name As String) As Integer
        ' Staff rows go to pmaninfo with CardType 2 and no route.
        Exec("insert into pmaninfo (CardNum,CardName,CardType,Grid,[Order]) values (?,?,2,0,0)", num, name)
        Return CInt(Scalar("select max(cardid) from pmaninfo"))
    End Function

    ''' <summary>A plan row; times of day are kept as the program keeps them (on Jet's day 0, 1899-12-30).</summary>
    Private Shared Sub NewPlan(route As Integer, pman As Integer, stime As String, etime As String, Optional type As String = "D", Optional typeNum As Integer = 0, Optional nextDay As Integer = 0)
        ' ForType "D" with ForTypeNum 0 is a daily plan, and "W" is weekly; the weekly rule test
        ' shows ForTypeNum 1 as Sunday and 3 as Tuesday, so 2 is Monday and 4 is Wednesday.
        Exec("insert into [plan] (Stime,Etime,PmanId,RouteId,ForType,ForTypeNum,NextDay) values (?,?,?,?,?,?,?)",
             TimeOfDay(stime), TimeOfDay(etime), pman, route, type, typeNum, nextDay)
    End Sub

    Private Shared Function TimeOfDay(hhmm As String) As Date
        ' For example, "23:00" gives day 0 plus 23 hours; TimeSpan.Parse also accepts "8:30" but
        ' throws on text it cannot read.
        Return New Date(1899, 12, 30).Add(TimeSpan.Parse(hhmm))
    End Function

    ''' <summary>A read of a wand, as a download stores it in PatrolTime.</summary>
    Private Shared Sub NewRead(at As Date, cardNum As String, pmanName As String, wand As Integer)
        ' AddCardNum holds the checkpoint's card number, and MachineNumber holds the wand number
        ' that MachineInfo links to a wand name.
        Exec("insert into PatrolTime (PatrolTime,AddCardId,Pmanid,AddCardNum,PmanName,MachineNumber,Routeid) values (?,0,0,?,?,?,0)", at, cardNum, pmanName, wand)
    End Sub

    ''' <summary>FrmRoute or FrmPlan, opened from FrmMain's toolbar.</summary>
    Private Shared Function Open(Of T As Form)(button As Func(Of FrmMain, ToolStripItem)) As T
        Dim m = StartMain()
        ' The caller picks the toolbar button, such as tsBtnRouteGL or tsBtnPlanGL, and the opened
        ' form must be the only MDI child of type T.
        button(m).PerformClick()
        Return m.MdiChildren.OfType(Of T).Single()
    End Function

    ''' <summary>Calls a private handler with its own event arguments.</summary>
    Private Shared Sub Handle(target As Object, handler As String, e As EventArgs)
        ' The target itself is passed as sender, so a handler that looks at sender sees the form.
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, {target, e})
    End Sub

    ''' <summary>Answers an InputBox with text, a message box with OK, a save dialog with file.</summary>
    Private Shared Sub Answer(d As Form, Optional text As String = Nothing, Optional file As String = Nothing)
        ' A save dialog is tried first. A form with a TextBox is taken as an InputBox and gets the
        ' text in its first TextBox. Any other form, or an InputBox when no text is given, is only
        ' closed with OK.
        If ChooseFile(d, file) Then
            Return
        ElseIf text IsNot Nothing AndAlso d.Controls.OfType(Of TextBox).Any() Then
            d.Controls.OfType(Of TextBox).First().Text = text
            d.DialogResult = DialogResult.OK
        Else
            d.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Shared Function Column(grid As DataGridView, i As Integer) As String()
        ' The grid's empty new row is skipped, and Nothing or DBNull cells become "", so unset
        ' columns compare as empty strings.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) If(r.Cells(i).Value Is Nothing OrElse IsDBNull(r.Cells(i).Value), "", CStr(r.Cells(i).Value))).ToArray()
    End Function

    Private Shared Function Temp(name As String) As String
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), name)
        ' Deleting an old file first means that assertions on the file can only see what this run
        ' exported.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Return file
    End Function

    ' ---------------- J27 FrmRoute ----------------

    <Fact>
    Sub J27_RouteIsAddedRenamedFilledReorderedEmptiedAndDeleted()
        FreshDatabase()
        ' Three free cards are made in the order a, b, c, and this order is kept when they join
        ' the route.
        Dim a = NewCard("00A1", "Gate"), b = NewCard("00A2", "Store"), c = NewCard("00A3", "Yard")
        Dim f = Open(Of FrmRoute)(Function(m) m.tsBtnRouteGL)
        ' The route is added through the InputBox and shows as the last root node, with its
        ' routeid in ToolTipText.
        WithModal(Sub() f.btnAddRoute.PerformClick(), Sub(d) Answer(d, "North"))
        Dim node = f.TreeViewRoute.Nodes(f.TreeViewRoute.Nodes.Count - 1)
        Dim id = CInt(node.ToolTipText)
        f.TreeViewRoute.SelectedNode = node
        WithModal(Sub() f.btnRouteNameGM.PerformClick(), Sub(d) Answer(d, "North gate"))
        Assert.Equal({"North gate"}, Values("select routename from route where routeid=?", id).Cast(Of String))

        ' Checking the free-card root and pressing btnLeft moves all three free cards onto the
        ' route, leaving the free tree empty.
        f.TreeViewKXcard.Nodes(0).Checked = True
        f.btnLeft.PerformClick()
        Dim orders = Function() Values("select cardid from cardinfo where grid=? order by [order]", id).Select(Function(v) CInt(v)).ToArray()
        Assert.Equal({a, b, c}, orders())
        Assert.Equal(0, f.TreeViewKXcard.Nodes(0).Nodes.Count)

        ' Worked order: [a,b,c]; moving node 0 (a) down gives [b,a,c]; moving node 2 (c) up gives
        ' [b,c,a]; pressing down on the route node itself changes nothing.
        f.TreeViewAddr.SelectedNode = f.TreeViewAddr.Nodes(0).Nodes(0)
        f.btnDown.PerformClick()
        f.TreeViewAddr.SelectedNode = f.TreeViewAddr.Nodes(0).Nodes(2)
        f.btnUp.PerformClick()
        ' the route's own node has no card to move
        f.TreeViewAddr.SelectedNode = f.TreeViewAddr.Nodes(0)
        f.btnDown.PerformClick()
        Assert.Equal({b, c, a}, orders())
        Assert.Equal({"Store", "Yard", "Gate"}, f.TreeViewAddr.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' Taking Store off with btnRight leaves [c,a], renumbers their order to 1 and 2, and puts
        ' Store back in the free tree.
        f.TreeViewAddr.Nodes(0).Nodes(0).Checked = True
        f.btnRight.PerformClick()
        Assert.Equal({c, a}, orders())
        Assert.Equal({1, 2}, Values("select [order] from cardinfo where grid=? order by [order]", id).Select(Function(v) CInt(v)))
        Assert.Equal({"Store"}, f.TreeViewKXcard.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' A route that still has cards is refused with one message naming it, and its row stays.
        Dim refused = MessagesOf(Sub() f.btnDellroute.PerformClick())
        Assert.Equal("[ North gate" & Res("quadano.FrmRoute", "str11"), refused.Single())
        Assert.Single(Values("select routeid from route where routeid=?", id))

        ' Checking the route node takes all of its cards off; only then does the delete go
        ' through, with no message.
        f.TreeViewAddr.Nodes(0).Checked = True
        f.btnRight.PerformClick()
        f.btnDellroute.PerformClick()
        Assert.Empty(Values("select routeid from route where routeid=?", id))
        Assert.DoesNotContain(f.TreeViewRoute.Nodes.Cast(Of TreeNode), Function(n) n.Text = "North gate")
        f.Close()
    End Sub

    ' ---------------- J28 FrmPlan ----------------

    <Fact>
    Sub J28_PlanViewsEditAssignDeletePrintAndExport()
        FreshDatabase()
        Dim daily = NewRoute("East"), weekly = NewRoute("South")
        Dim li = NewStaff("0P01", "Li")
        ' The daily route gets 08:00, 10:00 and an overnight 23:00-01:00 plan; the weekly route
        ' gets one plan on ForTypeNum 2 and two on 4. Pman 1 is the staff member the print shows
        ' as Admin.
        NewPlan(daily, 1, "08:00", "09:00")
        NewPlan(daily, 1, "10:00", "11:00")
        NewPlan(daily, 1, "23:00", "01:00", nextDay:=1)
        NewPlan(weekly, 1, "07:00", "07:30", "W", 2)
        NewPlan(weekly, 1, "19:00", "19:30", "W", 4)
        NewPlan(weekly, 1, "21:00", "21:30", "W", 4)

        Dim f = Open(Of FrmPlan)(Function(m) m.tsBtnPlanGL)
        ' Node 1 is the first route made here, East; node 2 further down is South.
        f.TreeViewRoute.SelectedNode = f.TreeViewRoute.Nodes(1)
        Dim g = f.DataGridView1
        Assert.Equal({"08:00", "10:00", "23:00"}, Column(g, 1))
        Assert.Equal({"09:00", "11:00", "01:00"}, Column(g, 2))
        ' Only the overnight plan has a mark in column 4, the str20 text.
        Assert.Equal({"", "", Res("quadano.FrmPlan", "str20")}, Column(g, 4))

        g.CurrentCell = g.Rows(1).Cells(1)
        g.Rows(1).Cells(1).Value = "10:30"
        ' Setting a cell's value does not fire CellEndEdit, so the handler is called by hand for
        ' column 1, row 1; the new start is then saved for that plan, whose id sits in column 6.
        Handle(f, "DataGridView1_CellEndEdit", New DataGridViewCellEventArgs(1, 1))
        Dim id1 = CInt(g.Rows(1).Cells(6).Value)
        Assert.Equal("10:30", Format(Values("select stime from [plan] where id=?", id1).Single(), "HH:mm"))
        g.CurrentCell = g.Rows(1).Cells(2)
        g.Rows(1).Cells(2).Value = "11"
        ' An end time of "11" is refused with the str29 message.
        Assert.Equal({Res("quadano.FrmPlan", "str29")}, MessagesOf(Sub() Handle(f, "DataGridView1_CellEndEdit", New DataGridViewCellEventArgs(2, 1))))

        g.CurrentCell = g.Rows(1).Cells(3)
        Dim item = f.ctmsPman.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Li")
        ' The context-menu item Li sets the plan's pmanid and the name in column 3 of the current
        ' row.
        Handle(f, "ctmsPman_ItemClicked", New ToolStripItemClickedEventArgs(item))
        Assert.Equal(li, CInt(Values("select pmanid from [plan] where id=?", id1).Single()))
        Assert.Equal("Li", g.Rows(1).Cells(3).Value)

        g.CurrentCell = g.Rows(2).Cells(0)
        ' ToolStripButton3 deletes the current row's plan once the confirmation is answered; the
        ' overnight plan goes, leaving 08:00 and 10:30.
        WithModal(Sub() f.ToolStripButton3.PerformClick(), Sub(d) Answer(d))
        Assert.Equal(2, CInt(Scalar("select count(*) from [plan] where routeid=" & daily)))
        Assert.Equal({"08:00", "10:30"}, Column(g, 1))

        Dim shown As DataTable = Nothing
        WithModal(Sub() f.tbtnPrint.PerformClick(),
                  Sub(d)
                      shown = DirectCast(DirectCast(d, FrmReport_PlanD).ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                      d.Close()
                  End Sub)
        ' row4 of the report holds the staff name: Admin for 08:00 and Li for 10:30.
        Assert.Equal({"Admin", "Li"}, shown.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("row4"))))
        Dim file = Temp("plan-d.xls")
        WithModal(Sub() f.ToolStripButton1.PerformClick(), Sub(d) Answer(d, file:=file))
        Assert.Contains("10:30", IO.File.ReadAllText(file))

        f.TreeViewRoute.SelectedNode = f.TreeViewRoute.Nodes(2)
        ' Selecting a weekly route switches to the second tab. In these rows column 0 of
        ' DataGridView2 shows one less than ForTypeNum, so the first view shows "1", the
        ' ForTypeNum-2 plan.
        Assert.Equal(1, f.TabControl1.SelectedIndex)
        Assert.Equal({"1"}, Column(f.DataGridView2, 0))
        ' btnweek3 shows the two ForTypeNum-4 plans, and btnAll then shows all three.
        f.btnweek3.PerformClick()
        Assert.Equal({"19:00", "21:00"}, Column(f.DataGridView2, 1))
        f.btnAll.PerformClick()
        Assert.Equal({"1", "3", "3"}, Column(f.DataGridView2, 0))
        f.DataGridView2.CurrentCell = f.DataGridView2.Rows(1).Cells(0)
        ' Deleting row 1 (19:00) leaves 07:00 and 21:00.
        WithModal(Sub() f.ToolStripButton3.PerformClick(), Sub(d) Answer(d))
        Assert.Equal({"07:00", "21:00"}, Column(f.DataGridView2, 1))
        Assert.Equal(2, CInt(Scalar("select count(*) from [plan] where routeid=" & weekly)))
        ' ToolStripButton4 deletes every plan of the selected route once confirmed; the daily
        ' route's two plans remain.
        WithModal(Sub() f.ToolStripButton4.PerformClick(), Sub(d) Answer(d))
        Assert.Equal(0, CInt(Scalar("select count(*) from [plan] where routeid=" & weekly)))
        Assert.Equal(2, CInt(Scalar("select count(*) from [plan] where routeid=" & daily)))
        f.Close()
    End Sub

    <Fact>
    Sub J28_SequenceViewWritesSequencePlansOnly()
        FreshDatabase()
        Dim route = NewRoute("East")
        Dim li = NewStaff("0P01", "Li")
        For Each t In {"08:00", "10:00", "12:00"}
            NewPlan(route, 1, t, t)
            ' Each time is stored both as a plan and as a sequence plan with pman 1, so the test
            ' can show that sequence mode leaves [plan] alone.
            Exec("insert into sequencePlan (Stime,PmanId,RouteId,ForType,ForTypeNum,NextDay) values (?,1,?,'D',0,0)", TimeOfDay(t), route)
        Next
        Dim sequence = Function() Values("select pmanid from sequencePlan order by id").Select(Function(v) CInt(v)).ToArray()
        Dim f = Open(Of FrmPlan)(Function(m) m.tsBtnPlanGL)
        f.TreeViewRoute.SelectedNode = f.TreeViewRoute.Nodes(1)
        ' With ChkShunxu checked, the grid's assign, delete-one and delete-all act only on
        ' sequencePlan.
        f.ChkShunxu.Checked = True
        Dim g = f.DataGridView1
        g.CurrentCell = g.Rows(1).Cells(3)
        Handle(f, "ctmsPman_ItemClicked", New ToolStripItemClickedEventArgs(f.ctmsPman.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Li")))
        Assert.Equal({1, li, 1}, sequence())
        g.CurrentCell = g.Rows(2).Cells(0)
        WithModal(Sub() f.ToolStripButton3.PerformClick(), Sub(d) Answer(d))
        Assert.Equal({1, li}, sequence())
        WithModal(Sub() f.ToolStripButton4.PerformClick(), Sub(d) Answer(d))
        Assert.Empty(sequence())
        ' The [plan] rows all still have pman 1 after the sequence edits.
        Assert.Equal({1, 1, 1}, Values("select pmanid from [plan] order by id").Select(Function(v) CInt(v)))
        f.Close()
    End Sub

    ' ---------------- J29 FrmPlanAdd ----------------

    Private Shared Sub SetTimes(f As FrmPlanAdd, start As String, [end] As String)
        ' DTPSTime is not public, so its picker is fetched by reflection. Both pickers take Day1
        ' plus the given time, so an end earlier than the start stays on the same date.
        Dim startPicker = GetType(FrmPlanAdd).GetProperty("DTPSTime", BindingFlags.NonPublic Or BindingFlags.Instance)
        DirectCast(startPicker.GetValue(f), DateTimePicker).Value = Day1.Add(TimeSpan.Parse(start))
        f.DTPETime.Value = Day1.Add(TimeSpan.Parse([end]))
    End Sub

    <Fact>
    Sub J29_DailySequenceAndWeeklyPlansAreSavedAndShown()
        FreshDatabase()
        Dim r = NewRoute("West")
        NewCard("00B1", "Gate", r, 1)
        NewCard("00B2", "Store", r, 2)
        Dim s1 = NewStaff("0P01", "Li"), s2 = NewStaff("0P02", "Wang")
        StartMain()
        ' myGrid names the route that the new plans go to, as the saved rows' routeid shows.
        ConnDB.myGrid = CStr(r)

        ' daily: one slot, then slots of 50 minutes with 10 minutes' rest from 22:00 to 02:00
        Dim add As New FrmPlanAdd
        add.Show()
        ' With ChkAllAdd off, one slot of 08:00-09:00 is added as given.
        add.ChkAllAdd.Checked = False
        SetTimes(add, "08:00", "09:00")
        add.ABtnAddtime.PerformClick()
        add.ChkAllAdd.Checked = True
        ' With ChkAllAdd and ChkKua0 on, 22:00-02:00 is cut into 50-minute slots, each followed by
        ' 10 minutes' rest: 22:00-22:50, 23:00-23:50, 00:00-00:50 and 01:00-01:50.
        add.ChkKua0.Checked = True
        add.TxtPlanTime.Text = "50"
        add.TxtRestTime.Text = "10"
        SetTimes(add, "22:00", "02:00")
        add.ABtnAddtime.PerformClick()
        Assert.Equal({"08:00", "22:00", "23:00", "00:00", "01:00"}, Column(add.DataGridView1, 1))
        Assert.Equal({"09:00", "22:50", "23:50", "00:50", "01:50"}, Column(add.DataGridView1, 2))
        add.btnPlanOk.PerformClick()
        Dim saved = Function(col As String) Values("select " & col & " from [plan] where routeid=? order by id", r)
        ' Once saved, the slot shown as 00:00 starts at 00:01, and the two slots after midnight
        ' get nextday 1.
        Assert.Equal({"08:00", "22:00", "23:00", "00:01", "01:00"}, saved("stime").Select(Function(v) Format(v, "HH:mm")))
        Assert.Equal({0, 0, 0, 1, 1}, saved("nextday").Select(Function(v) CInt(v)))
        ' No staff member was chosen, so every row has pmanid 1.
        Assert.All(saved("pmanid"), Sub(v) Assert.Equal(1, CInt(v)))

        ' sequence: starts keep the spacing of the route (15 minutes) from the first start
        add = New FrmPlanAdd
        add.Show()
        add.ChkShunxu.Checked = True
        SetTimes(add, "08:00", "08:00")
        ' The sequence starts 08:00 and 08:30 are accepted.
        add.ABtnAddtime.PerformClick()
        SetTimes(add, "08:30", "08:30")
        add.ABtnAddtime.PerformClick()
        SetTimes(add, "08:10", "08:10")
        ' 08:10 is refused with str25 followed by 15; 07:50, before the first start, gets the
        ' different str24 message.
        Dim tooClose = MessagesOf(Sub() add.ABtnAddtime.PerformClick())
        Assert.StartsWith(Res("quadano.FrmPlanAdd", "str25") & "15", tooClose.Single())
        SetTimes(add, "07:50", "07:50")
        Assert.Equal({Res("quadano.FrmPlanAdd", "str24")}, MessagesOf(Sub() add.ABtnAddtime.PerformClick()))
        add.btnPlanOk.PerformClick()
        ' Only the two accepted starts are saved, and they go to sequencePlan.
        Assert.Equal({"08:00", "08:30"}, Values("select stime from sequencePlan where routeid=? order by id", r).Select(Function(v) Format(v, "HH:mm")))

        Dim plans = Open(Of FrmPlan)(Function(m) m.tsBtnPlanGL)
        plans.TreeViewRoute.SelectedNode = plans.TreeViewRoute.Nodes(1)
        Assert.Equal({"08:00", "22:00", "23:00", "00:01", "01:00"}, Column(plans.DataGridView1, 1))
        ' Switching the plan view to sequence shows no message, and the sequence starts appear
        ' without end times.
        Assert.Empty(MessagesOf(Sub() plans.ChkShunxu.Checked = True))
        Assert.Equal({"08:00", "08:30"}, Column(plans.DataGridView1, 1))
        Assert.Equal({"", ""}, Column(plans.DataGridView1, 2))
        plans.Close()

        ' weekly on Monday and Wednesday, staff Li and Wang in turn
        add = New FrmPlanAdd
        add.Show()
        ' On the weekly tab both staff members are checked and added to TreeView1 in the order Li,
        ' Wang.
        add.TabControl1.SelectedIndex = 1
        add.ChkPman.Checked = True
        add.TreeViewKXcard.Nodes(0).Checked = True
        add.btnAddpan.PerformClick()
        ' down with the root selected moves nothing
        add.TreeView1.SelectedNode = add.TreeView1.Nodes(0)
        add.btnDown.PerformClick()
        Assert.Equal({"Li", "Wang"}, add.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        add.ChkAllAdd.Checked = False
        SetTimes(add, "07:00", "07:30")
        add.ABtnAddtime.PerformClick()
        SetTimes(add, "19:00", "19:30")
        add.ABtnAddtime.PerformClick()
        ' Unchecking nodes 1 and 3 to 6 leaves nodes 0 and 2 checked, and they are saved as
        ' ForTypeNum 2 and 4.
        For Each i In {1, 3, 4, 5, 6}
            add.TreeView2.Nodes(i).Checked = False
        Next
        add.btnLeft.PerformClick()
        add.btnPlanOk.PerformClick()
        ' The route now has only these four rows, and the five daily rows are gone. Each day gets
        ' both times, with staff taken in turn: Li at 07:00 and Wang at 19:00.
        Assert.Equal({2, 2, 4, 4}, saved("fortypenum").Select(Function(v) CInt(v)))
        Assert.Equal({"07:00", "19:00", "07:00", "19:00"}, saved("stime").Select(Function(v) Format(v, "HH:mm")))
        Assert.Equal({s1, s2, s1, s2}, saved("pmanid").Select(Function(v) CInt(v)))

        plans = Open(Of FrmPlan)(Function(m) m.tsBtnPlanGL)
        plans.TreeViewRoute.SelectedNode = plans.TreeViewRoute.Nodes(1)
        plans.btnAll.PerformClick()
        ' The plan view lists them as days "1" and "3", with the staff in turn.
        Assert.Equal({"1", "1", "3", "3"}, Column(plans.DataGridView2, 0))
        Assert.Equal({"Li", "Wang", "Li", "Wang"}, Column(plans.DataGridView2, 3))
        plans.Close()
    End Sub

    ' ---------------- J30 FrmPlanCheck ----------------

    ''' <summary>Route West with checkpoints Gate (00C1) and Store (00C2), guard Wang, wand 7, and a daily plan 08:00-09:00.</summary>
    Private Shared Function SeedCheck() As Integer
        FreshDatabase()
        Dim r = NewRoute("West")
        ' Gate and Store are given orders 1 and 2, which is the order the check lists them in.
        NewCard("00C1", "Gate", r, 1)
        NewCard("00C2", "Store", r, 2)
        Dim wang = NewStaff("0P01", "Wang")
        ' The wand named Wand-7 has number 7, which the reads use, and it is linked to the route.
        Exec("insert into MachineInfo (MachineName,MachineNumber,Grid) values (?,?,?)", "Wand-7", 7, r)
        NewPlan(r, wang, "08:00", "09:00")
        Return r
    End Function

    Private Shared Function Check(Optional first As Date = Nothing, Optional last As Date = Nothing) As FrmPlanCheck
        StartMain()
        Dim f As New FrmPlanCheck
        f.Show()
        f.CmbRoute.Text = "West"
        ' Comparing with Nothing tests for the default Date, so a bound left out means Day1, and
        ' the check then covers that one day.
        f.DTPStime.Value = If(first = Nothing, Day1, first)
        f.DTPEtime.Value = If(last = Nothing, Day1, last)
        Return f
    End Function

    <Fact>
    Sub J30_WindowsAreQualifiedOrMissedFilteredPrintedAndExported()
        SeedCheck()
        NewRead(Day1.AddHours(8.5), "00C1", "Wang", 7)
        NewRead(Day1.AddHours(10), "00C2", "Wang", 7)
        Dim f = Check()
        Dim g = f.DataGridView2
        ' Worked example: Gate, read at 08:30, falls inside the 08:00-09:00 window and is
        ' qualified. Store, read at 10:00, falls outside it, so Store is missed, with no read
        ' time, reader or wand.
        f.ToolStripButton1.PerformClick()
        Dim ok = CStr(Scalar("select statusname from status where id=1"))
        Dim missed = CStr(Scalar("select statusname from status where id=0"))
        Assert.Equal({"Gate", "Store"}, Column(g, 3))
        Assert.Equal({"08:30:00", ""}, Column(g, 4))
        Assert.Equal({"Wang", "Wang"}, Column(g, 5))
        Assert.Equal({"Wang", ""}, Column(g, 6))
        Assert.Equal({ok, missed}, Column(g, 7))
        Assert.Equal({"Wand-7", ""}, Column(g, 8))
        ' Qualified rows are coloured AliceBlue and missed ones Pink.
        Assert.Equal({Color.AliceBlue, Color.Pink}, {g.Rows(0).Cells(3).Style.BackColor, g.Rows(1).Cells(3).Style.BackColor})
        Assert.Equal("1", g.Rows(0).Cells(0).Value.ToString())
        Assert.Equal("2024-01-01 08:00", g.Rows(0).Cells(1).Value)

        f.chkStatus.Checked = True
        ' Filtering on the missed status leaves Store. Filtering on the first person leaves Gate,
        ' the row with a reader. The checkpoint filter, with Gate's tree node unchecked, leaves
        ' Store.
        f.cmbStatus.Text = missed
        f.ToolStripButton1.PerformClick()
        Assert.Equal({"Store"}, Column(g, 3))
        f.chkStatus.Checked = False
        f.chkPerson.Checked = True
        f.ComboPman.SelectedIndex = 0
        f.ToolStripButton1.PerformClick()
        Assert.Equal({"Gate"}, Column(g, 3))
        f.chkPerson.Checked = False
        f.chkCheckpoint.Checked = True
        f.comboxCheckpoint.SelectedIndex = 1
        f.TreeViewRoute.Nodes(0).Nodes(0).Checked = False
        f.ToolStripButton1.PerformClick()
        Assert.Equal({"Store"}, Column(g, 3))
        f.chkCheckpoint.Checked = False
        ' With all filters off, the run again has both rows, and the print and the exports use
        ' them.
        f.ToolStripButton1.PerformClick()

        Dim shown As DataTable = Nothing
        WithModal(Sub() f.ToolStripButton3.PerformClick(),
                  Sub(d)
                      shown = DirectCast(DirectCast(d, FrmPlanCheck_report).ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                      d.Close()
                  End Sub)
        ' row4 of the report holds the checkpoint names.
        Assert.Equal({"Gate", "Store"}, shown.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("row4"))))
        Dim xls = Temp("plan-check.xls"), pdf = Temp("plan-check.pdf")
        WithModal(Sub() f.ToolStripButton2.PerformClick(), Sub(d) Answer(d, file:=xls))
        WithModal(Sub() f.ToolStripButton5.PerformClick(), Sub(d) Answer(d, file:=pdf))
        Assert.Contains("Store", IO.File.ReadAllText(xls))
        ' The PDF is only checked to exist, while the xls text must contain a checkpoint's name.
        Assert.True(IO.File.Exists(pdf))
        f.Close()
    End Sub

    ''' <summary>The windows the check made, as "checkpoint start-end" (yyyy-MM-dd HH:mm).</summary>
    Private Shared Function Windows() As String()
        ' The three lists are read in the same id order and zipped, so the nth window joins the
        ' nth name, start and end.
        Return Values("select addname from linshi1 order by id").Zip(
               Values("select planstime from linshi1 order by id").Zip(Values("select planetime from linshi1 order by id"), Function(s, e) Format(s, "yyyy-MM-dd HH:mm") & "-" & Format(e, "yyyy-MM-dd HH:mm")),
               Function(a, w) CStr(a) & " " & w).ToArray()
    End Function

    <Theory, InlineData("ACCESS"), InlineData("SQL")>
    Sub Rule_DailyPlanGivesAWindowPerDayAndCheckpoint(db As String)
        SeedCheck()
        Dim f = Check(Day1, Day1.AddDays(1))
        ' MySql is set after the form opens and before the run, and the ACCESS and SQL runs must
        ' give the same windows.
        ConnDB.MySql = db
        f.ToolStripButton1.PerformClick()
        ' Two days times two checkpoints gives four windows, each day's 08:00-09:00 for Gate and
        ' then for Store.
        Assert.Equal({"Gate 2024-01-01 08:00-2024-01-01 09:00", "Store 2024-01-01 08:00-2024-01-01 09:00",
                      "Gate 2024-01-02 08:00-2024-01-02 09:00", "Store 2024-01-02 08:00-2024-01-02 09:00"}, Windows())
        f.Close()
    End Sub

    <Theory, InlineData("ACCESS"), InlineData("SQL")>
    Sub Rule_WeeklyPlanGivesWindowsOnItsWeekdaysOnly(db As String)
        Dim r = SeedCheck()
        Exec("delete from [plan]")
        NewPlan(r, 1, "08:00", "09:00", "W", 1)   ' Sunday
        NewPlan(r, 1, "10:00", "11:00", "W", 3)   ' Tuesday
        ' The range runs from the Saturday before Day1 to the Tuesday after it; only the Sunday
        ' (ForTypeNum 1) and Tuesday (3) plans give windows, each on its own day.
        Dim f = Check(New Date(2023, 12, 30), New Date(2024, 1, 2))
        ConnDB.MySql = db
        f.ToolStripButton1.PerformClick()
        Assert.Equal({"Gate 2023-12-31 08:00-2023-12-31 09:00", "Store 2023-12-31 08:00-2023-12-31 09:00",
                      "Gate 2024-01-02 10:00-2024-01-02 11:00", "Store 2024-01-02 10:00-2024-01-02 11:00"}, Windows())
        f.Close()
    End Sub

    <Theory, InlineData("ACCESS"), InlineData("SQL")>
    Sub Rule_NextDayWindowsRunAcrossMidnight(db As String)
        Dim r = SeedCheck()
        Exec("delete from [plan]")
        Exec("delete from cardinfo where cardnum=?", "00C2")
        ' Worked example: 23:00-01:00 with nextday 1 runs from 23:00 on Day1 to 01:00 the next
        ' day, while 00:30-01:30 with nextday 1 lies wholly on the next day.
        NewPlan(r, 1, "23:00", "01:00", nextDay:=1)
        NewPlan(r, 1, "00:30", "01:30", nextDay:=1)
        ' The read at 01:15 the next day comes after the first window ends and falls inside the
        ' second, so the statuses are 0 and then 1.
        NewRead(Day1.AddDays(1).AddHours(1.25), "00C1", "Wang", 7)
        Dim f = Check()
        ConnDB.MySql = db
        f.ToolStripButton1.PerformClick()
        Assert.Equal({"Gate 2024-01-01 23:00-2024-01-02 01:00", "Gate 2024-01-02 00:30-2024-01-02 01:30"}, Windows())
        Assert.Equal({0, 1}, Values("select status from linshi1 order by id").Select(Function(v) CInt(v)))
        f.Close()
    End Sub

    <Theory, InlineData("ACCESS"), InlineData("SQL")>
    Sub Rule_AReadOnTheWindowsEdgeCounts(db As String)
        SeedCheck()
        ' A read at exactly 09:00, the window's end, counts for Gate and keeps its time; a read at
        ' 07:59:59, one second before the start, does not count for Store.
        NewRead(Day1.AddHours(9), "00C1", "Wang", 7)
        NewRead(Day1.AddHours(8).AddSeconds(-1), "00C2", "Wang", 7)
        Dim f = Check()
        ConnDB.MySql = db
        f.ToolStripButton1.PerformClick()
        Assert.Equal({1, 0}, Values("select status from linshi1 order by id").Select(Function(v) CInt(v)))
        Assert.Equal(Day1.AddHours(9), CDate(Values("select patroltime from linshi1 order by id").First()))
        f.Close()
    End Sub
End Class
