' Rebuilds the per-day patrol schedule for the route chosen in CmbRoute and matches it against
' recorded patrol times, in Access and SQL Server dialects. Each builder first empties linshi1 and
' DPlan. It then inserts into DPlan one row per plan entry and card for every day from DTPStime to
' DTPEtime. Next it fills linshi1 by joining those slots to patroltime and machineinfo, and
' finally sets missing statuses to 0. The order matters: linshi1 is derived only from DPlan, so
' DPlan must be complete before the second insert runs.
Imports ADOX
Imports JRO
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.DBNull
Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Access-dialect builder: date arithmetic uses #...# literals, iif and weekday(), and only
    ''' plans whose ForTypeNum equals the weekday number of each day are expanded.
    ''' </summary>
    Public Sub cXjsAccessYh_W()
        Dim dtbegin As Date, dtSec As Date
        Dim nn%, rr2&, sjnumber$
        Dim sPatrolTime As Date
        Dim rsTemp As New ADODB.RecordsetClass, DayTypeNumber%, intGLid%
        Dim jj5%, iiiii&
        nn = 0
        rr2 = 0
        ' An empty route name would match no route rows, so the user is asked to pick one and
        ' nothing is deleted.
        If Me.CmbRoute.Text = "" Then
            MsgBox(rm.getstring("str55"), 16384 + 0, rm.getstring("str30"))
        Else


            ' Only the date parts of the pickers are kept, and DateDiff in days ignores the 00:01
            ' and 23:59 times. Picking start day D and end day D+2 gives DayTypeNumber 2, and the
            ' loop below runs for jj5 = 0, 1, 2, three days inclusive; an end before the start
            ' gives a negative count and the loop body never runs.
            dtbegin = Format(DTPStime.Value, "yyyy-MM-dd") & " 00:01"
            dtSec = Format(DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
            DayTypeNumber = DateDiff("d", dtbegin, dtSec)


            ' Both work tables are cleared on every run, so rows from a previous route or range
            ' never mix with this one.
            conn.Execute("delete from  [linshi1]")
            conn.Execute("delete from  [DPlan]")
            ' The form stays disabled while the statements run so a second build cannot be
            ' started; it is re-enabled only on the path that reaches the end.
            Me.Enabled = False
            sjnumber = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
            rsTemp.Open(sjnumber, conn, 1, 1)
            iiiii = rsTemp.RecordCount
            If iiiii > 0 Then
                intGLid = rsTemp.Fields("grid").Value
            End If
            rsTemp.Close()
            For jj5 = 0 To DayTypeNumber
                ' Formatting to a bare date drops the 00:01, so sPatrolTime is day jj5 at midnight
                ' and plan times are added to it directly.
                sPatrolTime = Format(DateAdd("d", jj5, dtbegin), "yyyy-MM-dd")

                ' Each plan row of the route is crossed with every card of that route, so 3 plan
                ' rows and 5 cards give 15 DPlan rows per matching day. When stime < etime and
                ' nextday = 1 the whole window moves to the next day; otherwise it starts today.
                ' Example: 01:00–03:00 with nextday=1 becomes tomorrow 01:00 to tomorrow 03:00,
                ' while 22:00–06:00 with nextday=1 runs from today 22:00 to tomorrow 06:00.
                sjnumber = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " &
                "select iif([plan].stime<[plan].etime and [plan].nextday=1 ,(#" & DateAdd("d", +1, sPatrolTime) & " #    + [plan].stime)  ,  iif([plan].stime<[plan].etime and [plan].nextday=0 ,(#" & sPatrolTime & " #  + [plan].stime),(#" & sPatrolTime & " #   + [plan].stime)))  as stime,iif(nextday=1,(#" & DateAdd("d", +1, sPatrolTime) & " #   + [plan].etime), iif(nextday=0,(#" & sPatrolTime & " #      + [plan].etime)) )as etime , " & _
                " cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum From [plan], cardinfo,route where [plan].routeid=route.routeid and  [plan].ForTypeNum=weekday(#" & sPatrolTime & "#) and cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' order by [plan].id, cardinfo.[order] "
                conn.Execute(sjnumber)
                Threading.Thread.Sleep(1)
            Next
            Threading.Thread.Sleep(1)
            ' Yields one linshi1 row per DPlan slot and per distinct patroller, status and machine
            ' read inside that slot's window for the same card, with min() keeping the earliest
            ' reading of each combination. A slot with no reading still appears once with null
            ' patrol fields because both joins are left joins, and grouping by DPlan.id keeps
            ' slots with identical times apart.
            sjnumber = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status,machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) " &
                "select DPlan.PlanStime,DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid  " &
                "from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum )   " &
                "left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber  " &
                " group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, " &
                "Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id  order by DPlan.id "

            conn.Execute(sjnumber)
            Threading.Thread.Sleep(1)

            ' Slots with no matching reading get status 0, so later readers of linshi1 see a
            ' number rather than null.
            sjnumber = "update linshi1 set status=0 where status is null"
            conn.Execute(sjnumber)
            Me.Enabled = True
            ' Reports any error recorded in the VB Err object with an information icon.
            If Err.Number <> 0 Then
                MsgBox(Err.Description, 64, rm.getstring("str30")) : Exit Sub
            End If
        End If

    End Sub
    '用于sql
    Public Sub cXjsAccessYh_W_SQL()
        ' SQL Server variant of the same build: times are formed by concatenating a date string
        ' with the plan's time text, the weekday comes from datepart(Weekday, ...), and a progress
        ' bar tracks each step.
        Dim dtbegin As Date, dtSec As Date
        Dim nn%, rr2&, sjnumber$
        Dim sPatrolTime As Date
        Dim rsTemp As New ADODB.RecordsetClass, DayTypeNumber%, intGLid%
        Dim jj5%, iiiii&
        nn = 0
        rr2 = 0
        ' Here the form is disabled before validation, so the empty-route branch has to re-enable
        ' it itself.
        Me.Enabled = False
        If Me.CmbRoute.Text = "" Then
            MsgBox(rm.getstring("str55"), 16384 + 0, rm.getstring("str30"))
            Me.Enabled = True
        Else

            dtbegin = Format(DTPStime.Value, "yyyy-MM-dd") & " 00:01"
            dtSec = Format(DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
            DayTypeNumber = DateDiff("d", dtbegin, dtSec)
            ProgressBar1.Maximum = 2
            ProgressBar1.Visible = True


            conn.Execute("delete from  [linshi1]")
            ProgressBar1.Value = 1
            conn.Execute("delete from  [DPlan]")
            ProgressBar1.Value = 2
            sjnumber = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
            rsTemp.Open(sjnumber, conn, 1, 1)
            iiiii = rsTemp.RecordCount
            If iiiii > 0 Then
                intGLid = rsTemp.Fields("grid").Value
            End If
            rsTemp.Close()
            ' The maximum counts the two deletes, one step per day and the closing steps. With
            ' DayTypeNumber 2 it is 7: the loop sets 2, 3 and 4, and after the loop jj5 is 3, so
            ' the closing steps set 6 and then 7, ending exactly at the maximum.
            ProgressBar1.Maximum = 2 + DayTypeNumber + 3
            For jj5 = 0 To DayTypeNumber

                sPatrolTime = Format(DateAdd("d", jj5, dtbegin), "yyyy-MM-dd")
                '------------------------首先将计划巡查处理

                '-------------------更新时间  晚跨2天-------------
                sjnumber = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum)" &
            " select " &
            " (case " &
            " when " &
            " cast ([plan].stime  as datetime)  <  cast ([plan].etime as datetime)   and [plan].nextday=1   " &
            " then ('" & DateAdd("d", +1, sPatrolTime) & " '   + [plan].stime)  " &
            " when " &
            " cast ([plan].stime  as datetime) <  cast ([plan].etime  as datetime) and [plan].nextday=0  " &
            " then ('" & sPatrolTime & " '   + [plan].stime)  " &
            "else ('" & sPatrolTime & " '    + [plan].stime)end) as   stime, (case when nextday=1 then " &
            "('" & DateAdd("d", +1, sPatrolTime) & " '  + [plan].etime)  when nextday=0 " &
            "then ('" & sPatrolTime & " '     + [plan].etime)  end)  as etime , " &
            " cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum From [plan], cardinfo,route where " &
            "[plan].routeid=route.routeid and [plan].ForTypeNum=datepart(Weekday,'" & sPatrolTime & "') and " &
            "cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' order by [plan].id, cardinfo.[order] "
                ' The CASE mirrors the Access iif logic for start and end times. datepart(Weekday,
                ' ...) returns a number that depends on the server's first-day-of-week setting,
                ' and a plan row is expanded only when its ForTypeNum equals that number.
                conn.Execute(sjnumber)
                ProgressBar1.Value = 2 + jj5

            Next
            sjnumber = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status,machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) " &
                "select DPlan.PlanStime,DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid  " &
                "from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum  )  " &
                " left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber  " &
                " group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id   order by DPlan.id "

            conn.Execute(sjnumber)
            ' DoEvents lets the form repaint the progress bar after the long matching insert.
            Application.DoEvents()
            ProgressBar1.Value = 3 + jj5
            sjnumber = "update linshi1 set status=0 where status is null"
            conn.Execute(sjnumber)
            ProgressBar1.Value = 4 + jj5
            Me.Enabled = True
            If Err.Number <> 0 Then
                MsgBox(Err.Description, 64, rm.getstring("str30")) : Me.Enabled = True : Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Variant that picks the dialect from ConnDB.MySql at run time. It has no weekday filter, so
    ''' every plan row of the route is expanded on every day of the range regardless of ForTypeNum.
    ''' </summary>
    Public Sub cXjsAccessYh_D()
        Dim dtbegin As Date, dtSec As Date
        Dim nn%, rr2&, sjnumber$
        Dim sPatrolTime As Date
        Dim rsTemp As New ADODB.RecordsetClass, DayTypeNumber%, intGLid%
        Dim jj5%, iiiii&
        nn = 0
        rr2 = 0
        If Me.CmbRoute.Text = "" Then
            MsgBox(rm.getstring("str55"), 16384 + 0, rm.getstring("str30"))
        Else

            dtbegin = Format(DTPStime.Value, "yyyy-MM-dd") & " 00:01"
            dtSec = Format(DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
            DayTypeNumber = DateDiff("d", dtbegin, dtSec)


            conn.Execute("delete from  [linshi1]")
            conn.Execute("delete from  [DPlan]")
            Me.Enabled = False
            sjnumber = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
            rsTemp.Open(sjnumber, conn, 1, 1)
            iiiii = rsTemp.RecordCount
            If iiiii > 0 Then
                intGLid = rsTemp.Fields("grid").Value
            End If
            rsTemp.Close()
            For jj5 = 0 To DayTypeNumber

                sPatrolTime = Format(DateAdd("d", jj5, dtbegin), "yyyy-MM-dd")
                '------------------------首先将计划巡查处理
                If ConnDB.MySql = "SQL" Then
                    '-------------------更新时间  晚跨2天-------------
                    sjnumber = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum)" &
                " select " &
                " (case " &
                " when " &
                " cast ([plan].stime  as datetime)  <  cast ([plan].etime as datetime)   and [plan].nextday=1   " &
                " then ('" & DateAdd("d", +1, sPatrolTime) & " '   + [plan].stime)  " &
                " when " &
                " cast ([plan].stime  as datetime) <  cast ([plan].etime  as datetime) and [plan].nextday=0  " &
                " then ('" & sPatrolTime & " '   + [plan].stime)  " &
                "else ('" & sPatrolTime & " '    + [plan].stime)end) as   stime, (case when nextday=1 then " &
                "('" & DateAdd("d", +1, sPatrolTime) & " '  + [plan].etime)  when nextday=0 " &
                "then ('" & sPatrolTime & " '     + [plan].etime)  end)  as etime , " &
                " cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum From [plan], cardinfo,route where " &
                "[plan].routeid=route.routeid and " &
                "cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' order by [plan].id, cardinfo.[order] "

                Else
                    ' Any setting other than "SQL" uses the Access syntax, with the same start and
                    ' end rules as the other two builders.
                    sjnumber = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " &
                    "select iif([plan].stime<[plan].etime and [plan].nextday=1 ,(#" & DateAdd("d", +1, sPatrolTime) & " #    + [plan].stime)  ,  " &
                    "iif([plan].stime<[plan].etime and [plan].nextday=0 ,(#" & sPatrolTime & " #  + [plan].stime),(#" & sPatrolTime & " #   + [plan].stime)))  as stime," &
                    "iif(nextday=1,(#" & DateAdd("d", +1, sPatrolTime) & " #   + [plan].etime), iif(nextday=0,(#" & sPatrolTime & " #      + [plan].etime)) )as etime , " &
                    " cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum From [plan], cardinfo,route where " &
                    "[plan].routeid=route.routeid and " &
                    "cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' order by [plan].id, cardinfo.[order] "
                End If
                ' The generated statement is shown in TextBox1 before it runs, so the last day's
                ' SQL stays visible after the loop ends.
                Me.TextBox1.Text = sjnumber
                conn.Execute(sjnumber)

            Next
            Application.DoEvents()
            ' Label8 is shown only while the matching insert runs; the DoEvents calls around it
            ' let the label change paint even though the form is disabled.
            Me.Label8.Visible = True
            Application.DoEvents()
            sjnumber = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status,machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) " &
                "select DPlan.PlanStime,DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid  " &
                "from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum   )  " &
                "left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber  " &
                " group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, " &
                "Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id    order by DPlan.id "

            conn.Execute(sjnumber)
            Application.DoEvents()
            Me.Label8.Visible = False
            ' Same normalisation as in the other builders: unmatched slots end with status 0.
            sjnumber = "update linshi1 set status=0 where status is null"
            conn.Execute(sjnumber)
            Me.Enabled = True
            If Err.Number <> 0 Then
                MsgBox(Err.Description, 64, rm.getstring("str30"))
            End If
        End If

    End Sub


    ''' <summary>
    ''' Checking or unchecking a node gives its direct children the same state. Each such assignment
    ''' raises AfterCheck again for that child, so the state cascades through all descendants.
    ''' </summary>
    Private Sub TreeViewRoute_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterCheck
        Dim CheckNode As TreeNode
        If e.Node.Checked = True Then
            For Each CheckNode In e.Node.Nodes
                CheckNode.Checked = True
            Next
            e.Node.Expand()
        Else
            For Each CheckNode In e.Node.Nodes
                CheckNode.Checked = False
            Next
            e.Node.Collapse(False)
        End If
        ' ExpandAll runs on every check change, so the whole tree ends expanded even after the
        ' Collapse in the unchecked branch.
        Me.TreeViewRoute.ExpandAll()

    End Sub

End Class
