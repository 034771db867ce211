' Expands the route plans stored in the database into concrete checkpoint visit slots over a
' chosen date range, matches each slot against recorded patrol times, and shows the outcome in
' DataGridView2. ToolStripButton1 reads the route's plan type from the root node of TreeViewRoute,
' runs the day or weekly expansion that empties and refills the DPlan and linshi1 tables, then
' calls TjCxOk_W to query linshi1 into the grid and Hbcel_W to blank repeated cells and colour
' rows. The expansion must run before TjCxOk_W, because TjCxOk_W reads only linshi1. Shared state
' lives in the controls: CmbRoute, the two date pickers, the filter checkboxes and TreeViewRoute,
' whose root ToolTipText holds the route id and whose children hold card id and card number. The
' shared conn and MySql decide which SQL dialect each statement uses.
Imports System.Data.OleDb
Imports System.Data
Imports ADOX
Imports JRO
Imports ADODB
Imports System.Math
Imports System.Threading
Imports System.Globalization
Imports System.Resources
Public Class FrmPlanCheck

    ''' <summary>
    ''' ResourceManager for the embedded resources named quadano.FrmPlanCheck. It is declared As
    ''' Object, so GetString calls are late-bound. Captions, grid headers, the error text for a
    ''' route without plans and the status text that Hbcel_W compares are all read through it in the
    ''' CurrentUICulture that the Load handler sets.
    ''' </summary>
    Private rm As Object = New ResourceManager("quadano.FrmPlanCheck", System.Reflection.Assembly.GetExecutingAssembly())

    Public Sub New()
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    '转义SQL字符串中的单引号
    Private Function SqlStr(ByVal value As String) As String
        ' Doubles each single quote so user text can sit inside a '...' SQL literal; for example
        ' a'b becomes a''b. Only the text values quoted this way pass through it.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Runs the whole check. It reads the plan type, fills the work tables for the selected route
    ''' and dates, then binds and formats the grid.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim rs As New ADODB.Recordset
        Dim strsql, strlb As String
        strlb = ""
        ' The root node is created by LoadRouteAddName; without it there is no route id to look
        ' up.
        If TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        '判断
        strsql = "select ForType from [plan]  where RouteId=" & TreeViewRoute.Nodes(0).ToolTipText
        ' A keyset cursor is opened so RecordCount holds the real row count; ADO reports -1 for a
        ' forward-only cursor.
        rs.Open(strsql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            strlb = rs.Fields("fortype").Value
        Else
            ' A route with no plan rows stops here with resource message str22.
            MessageBox.Show(rm.GetString("str22"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            rs.Close()
            rs = Nothing
            Exit Sub
        End If
        rs.Close()
        rs = Nothing
        ' "D" runs the day expansion, which picks its own dialect for each statement. "W" picks
        ' the SQL Server or Access weekly expansion here. Any other ForType value does nothing and
        ' leaves the grid as it was.
        If strlb = "D" Then
            cXjsAccessYh_D()
            TjCxOk_W()
            Hbcel_W()
        ElseIf strlb = "W" Then

            ' MySql = "SQL" selects statements in SQL Server syntax (CASE, CAST, datepart). Any
            ' other value uses Access/Jet syntax (iif, #date# literals, weekday).
            If MySql = "SQL" Then
                cXjsAccessYh_W_SQL()
            Else
                cXjsAccessYh_W()
            End If
            TjCxOk_W()
            Hbcel_W()

        End If

    End Sub

    Private Sub setA()
        cXjsAccessYh_W_SQL()
    End Sub
    '设置cmbroute值
    Delegate Sub SetCmbRoute(ByVal Str As String)

    ''' <summary>
    ''' Sets CmbRoute.Text from any thread. TextBox1 lives on the form's UI thread, so when
    ''' InvokeRequired is true the call re-enters itself through the delegate on that thread and
    ''' then takes the Else branch.
    ''' </summary>
    Public Sub SetCmbRoute1(ByVal str As String)
        If TextBox1.InvokeRequired Then
            Dim d As New SetCmbRoute(AddressOf SetCmbRoute1)
            Me.Invoke(d, New Object() {str})
        Else
            CmbRoute.Text = str
        End If
    End Sub
    '路线检查---周排班---sql用-----xjs--------------
    Public Sub cXjsAccessYh_W_SQL()
        ' Weekly plan, SQL Server syntax. For every date from DTPStime to DTPEtime, it writes one
        ' DPlan row for each plan slot of that weekday and each checkpoint of the route. It then
        ' builds linshi1, which pairs each slot with the earliest patrol reading inside it.
        Dim rsCount As Long
        Dim mCountNum As Integer
        Dim allcount As String
        Dim vSTime, vETime, vEndTime1, vEndTime As Date
        Dim countdate As Integer
        Dim rs, rs2, Rs3 As New ADODB.Recordset
        Dim cmdText, sqlText As String
        Dim Count As Integer
        Dim rscount2 As Long

        Count = 0
        rscount2 = 0
        If CmbRoute.Text = "" Then
            Exit Sub
        End If
        ' The date strings become Date values through the current culture. countdate counts whole
        ' days, so a range from the 1st to the 7th gives 6 and the loop below runs i = 0 to 6,
        ' seven days.
        vSTime = Format(DTPStime.Value, "yyyy-MM-dd") & " 00:01"
        vETime = Format(DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
        countdate = DateDiff("d", vSTime, vETime)

        ' Any failure after this point jumps to StartErr, which hides the progress bar and
        ' re-enables the form before showing the error.
        On Error GoTo StartErr
        ' Both work tables are shared by all three expansion methods and by TjCxOk_W. They are
        ' emptied first so the results hold only this run.
        conn.Execute("delete from  [linshi1]")
        conn.Execute("delete from  [DPlan]")
        ' The form stays disabled for the whole expansion, so controls cannot be changed mid-run.
        ' The normal exit and the error handler both re-enable it.
        Me.Enabled = False
        allcount = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & SqlStr(CmbRoute.Text) & "'"
        rs.Open(allcount, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        rsCount = rs.RecordCount
        If rsCount > 0 Then
            mCountNum = rs.Fields("grid").Value
        End If
        rs.Close()
        ' A single-day range would give a maximum of 0, so it is raised to 1. Value is set to i,
        ' which never exceeds countdate, so it stays within range.
        If countdate = 0 Then
            ProgressBar1.Maximum = 1
        Else
            ProgressBar1.Maximum = countdate
        End If
        For i As Integer = 0 To countdate
            vEndTime1 = Format(DateAdd("d", i, vSTime), "yyyy-MM-dd")
            ' Cross-joins the route's plan rows whose ForTypeNum equals the server's
            ' datepart(Weekday) of day i with every checkpoint card of the route. The start is
            ' shifted to the next day only when nextday=1 and stime<etime; the end is shifted
            ' whenever nextday=1. Example: 22:00–06:00 with nextday=1 starts at 22:00 on day i and
            ' ends at 06:00 on day i+1. A 01:00–03:00 slot with nextday=1 lies wholly on day i+1.
            ' The weekday match follows the server's DATEFIRST setting.
            sqlText = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " & _
            "select  (case  when  cast ([plan].stime  as datetime)  <  cast ([plan].etime as datetime)   and [plan].nextday=1   " & _
            " then ('" & DateAdd("d", 1, vEndTime1) & " '   + [plan].stime)   when  cast ([plan].stime  as datetime) < " & _
            " cast ([plan].etime  as datetime) and [plan].nextday=0   then ('" & vEndTime1 & " '   + [plan].stime)  else ('" & vEndTime1 & " '    + [plan].stime)end) as   stime," & _
            " (case when nextday=1 then ('" & DateAdd("d", 1, vEndTime1) & " '  + [plan].etime)  when nextday=0 then ('" & vEndTime1 & " '     + [plan].etime)" & _
            "  end)  as etime ,  cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " & _
            "From [plan], cardinfo,route where [plan].routeid=route.routeid and [plan].ForTypeNum=datepart(Weekday,'" & vEndTime1 & "') and cardinfo.grid =route.routeid and route.routename='" & SqlStr(CmbRoute.Text) & "' order by [plan].id, cardinfo.[order] "
            conn.Execute(sqlText)
            ProgressBar1.Value = i
            Threading.Thread.Sleep(1)
        Next
        Threading.Thread.Sleep(1)
        ' Each DPlan slot is left-joined to patroltime rows of the same card number whose time
        ' lies between its start and end, then to machineinfo for the reader name. Grouping by
        ' slot, person and status makes min(PatrolTime) the earliest visit per person and status.
        ' A slot visited by two people gives two linshi1 rows. A slot with no visit gives one row
        ' with null time, person and status.
        sqlText = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status," & _
                     "machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) select DPlan.PlanStime," & _
                     "DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid " & _
" from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum )   " & _
  "left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber   " & _
  "group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id  order by DPlan.id "

        ' This timeout is set on the shared connection object, so it stays in force for later
        ' commands on conn as well.
        conn.CommandTimeout = 600
        conn.Execute(sqlText)
        Threading.Thread.Sleep(1)
        ' Unvisited slots get status 0 instead of null. TjCxOk_W joins Status.id=linshi1.Status,
        ' and a null never equals any id.
        sqlText = "update linshi1 set status=0 where status is null"
        conn.Execute(sqlText)
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        Me.Enabled = True
        Exit Sub

StartErr:
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        Me.Enabled = True
        MsgBox(Err.Description, vbInformation, "Error")
    End Sub
    '路线检查---周排班-----------------------------------
    Public Sub cXjsAccessYh_W()
        ' Weekly plan in Access/Jet syntax. It follows the same steps as the SQL Server version,
        ' but it does not move the progress bar and sets no command timeout of its own.
        Dim rsCount As Long
        Dim mCountNum As Integer
        Dim allcount As String
        Dim vSTime, vETime, vEndTime1, vEndTime As Date
        Dim countdate As Integer
        Dim rs, rs2, Rs3 As New ADODB.Recordset
        Dim cmdText, sqlText As String
        Dim Count As Integer
        Dim rscount2 As Long

        Count = 0
        rscount2 = 0
        If CmbRoute.Text = "" Then
            Exit Sub
        End If
        vSTime = Format(DTPStime.Value, "yyyy-MM-dd") & " 00:01"
        vETime = Format(DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
        countdate = DateDiff("d", vSTime, vETime)

        conn.Execute("delete from  [linshi1]")
        conn.Execute("delete from  [DPlan]")
        Me.Enabled = False
        allcount = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & SqlStr(CmbRoute.Text) & "'"
        rs.Open(allcount, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        rsCount = rs.RecordCount
        If rsCount > 0 Then
            mCountNum = rs.Fields("grid").Value
        End If
        rs.Close()
        For i As Integer = 0 To countdate
            vEndTime1 = Format(DateAdd("d", i, vSTime), "yyyy-MM-dd")
            ' Jet adds the time in [plan].stime to a #date# literal to form the slot datetime,
            ' with the same next-day rules as the CASE form. weekday() without a second argument
            ' counts Sunday as 1, so in this dialect ForTypeNum 1 matches Sundays.
            sqlText = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " & _
            "select iif([plan].stime<[plan].etime and [plan].nextday=1 ,(#" & DateAdd("d", 1, vEndTime1) & " #    + [plan].stime)  , " & _
            " iif([plan].stime<[plan].etime and [plan].nextday=0 ,(#" & vEndTime1 & " #  + [plan].stime),(#" & vEndTime1 & " #   + [plan].stime)))  as stime," & _
            "iif(nextday=1,(#" & DateAdd("d", 1, vEndTime1) & " #   + [plan].etime), iif(nextday=0,(#" & vEndTime1 & " #      + [plan].etime)) )as etime ,  cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " & _
            "From [plan], cardinfo,route where [plan].routeid=route.routeid and  [plan].ForTypeNum=weekday(#" & vEndTime1 & "#) and cardinfo.grid =route.routeid and route.routename='" & SqlStr(CmbRoute.Text) & "' order by [plan].id, cardinfo.[order] "
            conn.Execute(sqlText)
            Threading.Thread.Sleep(1)
        Next
        Threading.Thread.Sleep(1)
        ' This is the same slot-to-visit join as the SQL Server path, written into linshi1 in
        ' DPlan.id order.
        sqlText = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status," & _
                     "machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) select DPlan.PlanStime," & _
                     "DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid " & _
" from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum )   " & _
  "left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber  " & _
  " group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id  order by DPlan.id "


        conn.Execute(sqlText)
        Threading.Thread.Sleep(1)
        sqlText = "update linshi1 set status=0 where status is null"
        conn.Execute(sqlText)

        Me.Enabled = True
        If Err.Number <> 0 Then
            MsgBox(Err.Description, vbInformation, "Error")
        End If
    End Sub


    '路线检查---周排班合并人员状态----xjs------------
    Private Sub TjCxOk_W()
        ' Builds the display query over linshi1, adds the person, status and checkpoint filters,
        ' fills a DataTable and binds it to DataGridView2. The grid then gets fixed widths,
        ' read-only flags and localized headers for its nine columns.
        Dim Rs As New ADODB.Recordset
        ' conn2 is procedure-scoped, so the handler sees Nothing if the failure came before it was
        ' created, and closes it otherwise.
        On Error GoTo StartErr
        Dim StrSql As String
        Dim StrWhere As String

        Dim strCard As String
        If TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        Dim StrAdd As String = GetAddCardNums()

        Dim vSTime, vETime As Date
        Dim StatusId As Integer
        ' Plans come back ordered by id. The first row sets the window start and the last row sets
        ' the window end.
        StrSql = "Select  [Plan].Stime,[Plan].Etime,[Plan].Nextday from [Plan],Route where Route.RouteName='" & SqlStr(CmbRoute.Text) & "' and [Plan].RouteId=Route.RouteId order by [Plan].id"
        Rs.Open(StrSql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If Rs.RecordCount = 0 Then
            Rs.Close()
            Exit Sub
        End If
        Rs.MoveFirst()
        Dim Field1, TempField As Date
        ' Example: if the first plan has stime 08:00 and nextday 0, the window starts at 08:00 on
        ' DTPStime's date. If the last plan has etime 06:00 and nextday 1, the window ends at
        ' 06:00 on the day after DTPEtime.
        If Rs.Fields("NextDay").Value = 1 Then
            TempField = Format(DateAdd("d", 1, DTPStime.Value), "yyyy-MM-dd")
        Else
            TempField = Format(DTPStime.Value, "yyyy-MM-dd")
        End If
        vSTime = TempField & " " & Rs.Fields("Stime").Value
        Rs.MoveLast()
        If Rs.Fields("NextDay").Value = 1 Then
            TempField = Format(DateAdd("d", 1, DTPEtime.Value), "yyyy-MM-dd")
        Else
            TempField = Format(DTPEtime.Value, "yyyy-MM-dd")
        End If
        vETime = TempField & " " & Rs.Fields("Etime").Value
        Rs.Close()
        strCard = 0
        ' Checkpoints are filtered only when the checkbox is ticked and the combo shows exactly
        ' "(Custom...)". Otherwise StrAdd is empty and every checkpoint of the route is listed.
        If chkCheckpoint.Checked And comboxCheckpoint.Text = "(Custom...)" Then
            StrAdd = GetAddCardNums()
        Else
            StrAdd = ""
        End If
        StrWhere = ""
        ' TextBox2 holds names each followed by "|", as appended by
        ' ComboPman_SelectedIndexChanged. Split therefore leaves a trailing empty element. "A|B|"
        ' gives {"A","B",""} with UBound 2, and the loop quotes only A and B. A single name typed
        ' without "|" gives UBound 0 and no filter.
        If chkPerson.Checked And Not ComboPman.Text = "" Then
            Dim strArr() As String
            strArr = Split(TextBox2.Text, "|")
            If UBound(strArr) > 0 Then
                For a = 0 To UBound(strArr) - 1
                    If a = 0 Then
                        StrWhere = "'" & SqlStr(strArr(a)) & "'"
                    Else
                        StrWhere = StrWhere & ", '" & SqlStr(strArr(a)) & "'"
                    End If
                Next
                StrWhere = " and linshi1.PmanName in (" & StrWhere & ")"
            End If
        End If
        Dim StrExists As String = ""
        ' The chosen status name is looked up to get its id. If no Status row has that name,
        ' reading the field raises an error and the handler shows it.
        If chkStatus.Checked And Not cmbStatus.Text = "" Then
            StrSql = " select * from Status where StatusName='" & SqlStr(cmbStatus.Text) & "' "
            Rs.Open(StrSql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            StatusId = Rs.Fields("id").Value
            Rs.Close()
            StrExists = " and linshi1.Status=" & StatusId
        End If
        Dim StrAdd2 = StrWhere & StrExists 
            If MySql = "SQL" Then
                ' SQL Server query. datename gives the weekday as a name, CONVERT style 20 gives
                ' yyyy-mm-dd hh:mi:ss and style 8 gives hh:mi:ss. The select list must stay at
                ' nine columns in this order, because the formatting below addresses columns by
                ' index.
                StrSql = "select datename(weekday,linshi1.PlanStime)  as [Week], CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime , linshi1.addname, CONVERT(varchar(100), linshi1.patroltime, 8),pmaninfo.cardname,linshi1.pmanname,Status.Statusname, linshi1.machinenumber from linshi1,pmaninfo,Status where planstime BETWEEN   '" & vSTime & "'   AND   '" & vETime & "'" & StrAdd2 & "  and " & " pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status " & StrAdd & "   order by linshi1.id"
            Else
                ' Access query. weekday(...,2) numbers Monday 1 to Sunday 7, so this path shows a
                ' day number where the SQL Server path shows a day name.
                StrSql = "select weekday(linshi1.PlanStime,2) as [Week],format(linshi1.PlanStime,'yyyy-MM-dd HH:mm' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm' )  as planetime, linshi1.addname,Format(linshi1.patroltime,'hh:mm:ss') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname, linshi1.machinenumber from linshi1,pmaninfo,Status where planstime BETWEEN   #" & vSTime & "#   AND   #" & vETime & "#  " & StrAdd2 & " and " & " pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status " & StrAdd & "   order by linshi1.id"
            End If

        DataGridView2.Columns.Clear()
        Dim cmd As New OleDbCommand
        Dim apt As New OleDbDataAdapter
        Dim ds As New DataSet
        ' Reading goes through a separate OleDb connection built from Constr and opened here. All
        ' writes above go through the ADODB conn.
        Dim conn2 As New OleDbConnection(Constr)
        conn2.Open()
        cmd.CommandText = StrSql
        ' The final query text is echoed to TextBox1 and kept in myReportStr2.
        TextBox1.Text = StrSql
        myReportStr2 = StrSql
        cmd.Connection = conn2
        apt = New OleDbDataAdapter(cmd)
        Dim dt As New DataTable()
        apt.Fill(dt)
        DataGridView2.DataSource = dt
        DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.RowHeadersWidth = 10
        ' Indexes 0 to 8 assume the nine selected columns. A query returning fewer columns raises
        ' an error here, which lands in the handler.
        DataGridView2.Columns(0).Width = 50
        DataGridView2.Columns(1).Width = 120
        DataGridView2.Columns(2).Width = 120
        DataGridView2.Columns(3).Width = 120
        DataGridView2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns(4).Width = 80
        DataGridView2.Columns(5).Width = 90
        DataGridView2.Columns(6).Width = 90
        DataGridView2.Columns(7).Width = 100
        DataGridView2.Columns(8).Width = 80

        DataGridView2.Columns(6).ReadOnly = True
        DataGridView2.Columns(3).ReadOnly = True
        DataGridView2.Columns(2).ReadOnly = True
        DataGridView2.Columns(0).ReadOnly = True
        DataGridView2.Columns(1).ReadOnly = True

        DataGridView2.Columns(0).HeaderText = rm.GetString("str12")
        DataGridView2.Columns(1).HeaderText = rm.GetString("str13")
        DataGridView2.Columns(2).HeaderText = rm.GetString("str14")
        DataGridView2.Columns(3).HeaderText = rm.GetString("str15")
        DataGridView2.Columns(4).HeaderText = rm.GetString("str16")
        DataGridView2.Columns(5).HeaderText = rm.GetString("str17")
        DataGridView2.Columns(6).HeaderText = rm.GetString("str18")
        DataGridView2.Columns(7).HeaderText = rm.GetString("str19")
        DataGridView2.Columns(8).HeaderText = rm.GetString("str20")

        conn2.Close()
        Exit Sub

StartErr:
        If conn2 IsNot Nothing Then conn2.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error")

    End Sub
    '路线检查---周排班合并地点----xjs------------
    Public Sub Hbcel_W()
        ' A grid with only one row has no pair of neighbouring rows to compare, so only the
        ' progress bar is hidden.
        If DataGridView2.Rows.Count = 1 Then
            ProgressBar1.Visible = False
        Else
            ProgressBar1.Maximum = DataGridView2.Rows.Count - 2
            ProgressBar1.Visible = True
            Dim i, n As Integer
            Dim strDate1 As String
            Dim strDate2 As String
            Dim strhour1, strhour2 As String 
            Dim k As Integer
            Dim j As Boolean
            ' Each row is compared with the next on column 1, the planned start. k counts how deep
            ' the current run of equal starts is, and j records that a run is open. Example with
            ' starts A, A, A, B: row 0 gets custom cells and keeps its text; row 1 gets custom
            ' cells and blank text; at row 2 the values differ, the run closes and row 2's columns
            ' 1–2 are blanked. Only the first row of the run keeps its start and end text.
            For i = 0 To DataGridView2.Rows.Count - 2
                strDate1 = DataGridView2.Rows(i).Cells(0).Value
                strDate2 = DataGridView2.Rows(i + 1).Cells(0).Value '   合并列序号确定
                strhour1 = DataGridView2.Rows(i).Cells(1).Value
                strhour2 = DataGridView2.Rows(i + 1).Cells(1).Value
                If strhour1 = strhour2 Then '   确定相等的行合并,后面相加
                    If k = 0 Then

                        DataGridView2.Rows(i).Cells(1) = New GridViewCustomCellAIJ02412001(False, False)
                        DataGridView2.Rows(i).Cells(2) = New GridViewCustomCellAIJ02412001(False, False)
                    ElseIf k > 0 Then
                        DataGridView2.Rows(i).Cells(1) = New GridViewCustomCellAIJ02412001(False, False)
                        DataGridView2.Rows(i).Cells(1).Value = ""
                        DataGridView2.Rows(i).Cells(2) = New GridViewCustomCellAIJ02412001(False, False)
                        DataGridView2.Rows(i).Cells(2).Value = ""
                    End If
                    k = k + 1 ' 计数器 与 K的功能:在各连续相同值之前都设定 k=0在相同值部分累加计数器，达到在开始时作合并单元格，在后面各行作清空
                    '原理：后面各行的值被设定为"",在显示值时不显示，造成合并单元格的效果。
                    j = True '为J赋值，以便在下面判断，是否清空
                Else
                    k = 0 '归零 设定合并起始处
                    If j Then
                        DataGridView2.Rows(i).Cells(1).Value = ""
                        DataGridView2.Rows(i).Cells(2).Value = ""
                        j = False '归零，设定结束位置
                    End If
                End If
                ' Columns 3 to 8 turn pink when column 7, the status name, equals resource string
                ' str21; otherwise they are AliceBlue.
                If DataGridView2.Rows(i).Cells(7).Value = rm.GetString("str21") Then ' 设定背景


                    For n = 3 To 8
                        DataGridView2.Rows(i).Cells(n).Style.BackColor = Color.Pink
                    Next
                Else
                    For n = 3 To 8
                        DataGridView2.Rows(i).Cells(n).Style.BackColor = Color.AliceBlue
                    Next
                End If
                ' i runs to Rows.Count - 2, which is the Maximum set above, so Value stays in
                ' range.
                ProgressBar1.Value = i
            Next
            ProgressBar1.Visible = False
        End If
    End Sub
    '路线检查----日排班-----------------------------------

    Public Sub cXjsAccessYh_D()
        ' Day plan. It works like the weekly expansion, but with no weekday condition, so every
        ' plan row of the route is applied to every date in the range. The dialect is chosen again
        ' on each pass through the loop.
        Dim rsCount As Long
        Dim mCountNum As Integer
        Dim allcount As String
        Dim vSTime, vETime, vEndTime1 As Date
        On Error GoTo StartErr
        Dim countdate As Integer
        Dim rs, rs2, Rs3 As New ADODB.Recordset
        Dim cmdText, sqlText As String
        Dim Count As Integer
        Dim rscount2 As Long

        Count = 0
        rscount2 = 0
        If CmbRoute.Text = "" Then
            Exit Sub
        End If
        vSTime = Format(DTPStime.Value, "yyyy-MM-dd") & " 00:01"
        vETime = Format(DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
        countdate = DateDiff("d", vSTime, vETime)

        conn.Execute("delete from  [linshi1]")
        conn.Execute("delete from  [DPlan]")
        Me.Enabled = False
        allcount = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & SqlStr(CmbRoute.Text) & "'"
        rs.Open(allcount, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        rsCount = rs.RecordCount
        If rsCount > 0 Then
            mCountNum = rs.Fields("grid").Value
        End If
        rs.Close()
        For i As Integer = 0 To countdate
            vEndTime1 = Format(DateAdd("d", i, vSTime), "yyyy-MM-dd")
            If MySql = "SQL" Then
                sqlText = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " & _
            "select  (case  when  cast ([plan].stime  as datetime)  <  cast ([plan].etime as datetime)   and [plan].nextday=1   " & _
            " then ('" & DateAdd("d", 1, vEndTime1) & " '   + [plan].stime)   when  cast ([plan].stime  as datetime) < " & _
            " cast ([plan].etime  as datetime) and [plan].nextday=0   then ('" & vEndTime1 & " '   + [plan].stime)  else ('" & vEndTime1 & " '    + [plan].stime)end) as   stime," & _
            " (case when nextday=1 then ('" & DateAdd("d", 1, vEndTime1) & " '  + [plan].etime)  when nextday=0 then ('" & vEndTime1 & " '     + [plan].etime)" & _
            "  end)  as etime ,  cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " & _
            "From [plan], cardinfo,route where [plan].routeid=route.routeid and cardinfo.grid =route.routeid and route.routename='" & SqlStr(CmbRoute.Text) & "' order by [plan].id, cardinfo.[order] "
            Else
                sqlText = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " & _
            "select iif([plan].stime<[plan].etime and [plan].nextday=1 ,(#" & DateAdd("d", 1, vEndTime1) & " #    + [plan].stime)  , " & _
            " iif([plan].stime<[plan].etime and [plan].nextday=0 ,(#" & vEndTime1 & " #  + [plan].stime),(#" & vEndTime1 & " #   + [plan].stime)))  as stime," & _
            "iif(nextday=1,(#" & DateAdd("d", 1, vEndTime1) & " #   + [plan].etime), iif(nextday=0,(#" & vEndTime1 & " #      + [plan].etime)) )as etime ,  cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " & _
            "From [plan], cardinfo,route where [plan].routeid=route.routeid and cardinfo.grid =route.routeid and route.routename='" & SqlStr(CmbRoute.Text) & "' order by [plan].id, cardinfo.[order] "
            End If

            ' TextBox1 ends up showing the last day's insert statement.
            TextBox1.Text = sqlText
            conn.Execute(sqlText)

        Next

        ' DoEvents lets pending paint messages run, so Label8 appears before the long join blocks
        ' the UI thread. The label is hidden again once the join finishes or fails.
        Application.DoEvents()
        Label8.Visible = True
        Application.DoEvents()

        sqlText = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status," & _
                     "machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) select DPlan.PlanStime," & _
                     "DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid " & _
" from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum   " & _
 ")  left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber  " & _
  " group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id   " & _
  " order by DPlan.id "

        conn.Execute(sqlText)
        Application.DoEvents()
        Label8.Visible = False
        sqlText = "update linshi1 set status=0 where status is null"
        conn.Execute(sqlText)
        Me.Enabled = True
        Exit Sub

StartErr:
        Label8.Visible = False
        Me.Enabled = True
        MsgBox(Err.Description, vbInformation, "Error")
    End Sub

    'LoadRouteName
    Public Sub LoadRoutename()
        ' Fills CmbRoute with one item per route row, built from the route's id and name, and then
        ' puts the first item's text in the combo.
        Dim rs As New ADODB.Recordset
        Dim StrSql As String
        Dim intRouteId As Integer
        Dim item As item
        On Error GoTo StartErr
        StrSql = "select * from route"
        rs.Open(StrSql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            ' The row count comes from the keyset cursor's RecordCount, and MoveNext advances once
            ' per item added.
            For intRouteId = 0 To rs.RecordCount - 1
                CmbRoute.Items.Add(New item(rs.Fields("RouteId").Value, rs.Fields("routename").Value))
                rs.MoveNext()
            Next
        Else
            ' With no routes the combo stays empty. LoadRouteAddName then stops at its empty-text
            ' check.
            Exit Sub
        End If

        item = CmbRoute.Items(0)
        If Not item Is Nothing Then
            CmbRoute.Text = item.text
        End If
        rs.Close()
        Exit Sub

StartErr:
        MsgBox(Err.Description)
    End Sub


    'LoadRouteAddName
    Public Sub LoadRouteAddName()

        ' Rebuilds TreeViewRoute for the route named in CmbRoute. The root node holds the route
        ' name, with RouteId in its ToolTipText. Each child holds a checkpoint card ordered by
        ' [order], with its card name as text, cardid in ToolTipText and cardnum in Tag.
        ' ToolStripButton1 and GetAddCardNums read these fields.
        Dim rs As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim StrSql As String
        Dim intRouteId, intCardId As Integer
        Dim node As TreeNode
        If CmbRoute.Text = "" Then
            Exit Sub
        End If
        TreeViewRoute.Nodes.Clear()
        StrSql = "select * from  route  where routename='" & SqlStr(CmbRoute.Text) & "'"
        rs.Open(StrSql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            TreeViewRoute.Nodes.Add(rs.Fields("routename").Value)
            TreeViewRoute.Nodes(0).ToolTipText = rs.Fields("RouteId").Value
            StrSql = "select * from cardinfo where Grid=" & rs.Fields("RouteId").Value & " order by [order]"
            rs2.Open(StrSql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If rs2.RecordCount > 0 Then
                For intCardId = 1 To rs2.RecordCount

                    node = New TreeNode
                    node.Text = rs2.Fields("cardname").Value
                    node.ToolTipText = rs2.Fields("cardid").Value
                    node.Tag = rs2.Fields("cardnum").Value
                    node.ImageIndex = 2
                    node.SelectedImageIndex = 2
                    TreeViewRoute.Nodes(0).Nodes.Add(node)
                    ' Every checkpoint starts checked, so after a route change no checkpoint
                    ' filter applies until the user unticks some. Setting Checked also raises
                    ' AfterCheck for the child.
                    TreeViewRoute.Nodes(0).Nodes(intCardId - 1).Checked = True
                    rs2.MoveNext()
                    node = Nothing
                Next
            End If
            rs2.Close()
            rs.MoveNext()
        End If
        rs.Close()
        rs = Nothing
        rs2 = Nothing
        TreeViewRoute.SelectedNode = TreeViewRoute.Nodes(0)
        TreeViewRoute.ExpandAll()

    End Sub

    'loadPman
    Public Sub LoadPman()
        ' Lists every person except the one whose cardnum is 'Admin', ordered by cardid. Choosing
        ' one adds the name to TextBox2 for the person filter.
        Dim rs As New ADODB.Recordset
        Dim StrSql As String
        Dim intPmanId As Integer
        ComboPman.Items.Clear()
        StrSql = "select * from pmaninfo where cardnum<>'Admin' order by cardid"
        rs.Open(StrSql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            For intPmanId = 1 To rs.RecordCount
                ComboPman.Items.Add(New item(rs.Fields("cardid").Value, rs.Fields("CardName").Value))
                rs.MoveNext()
            Next
        End If
        rs.Close()
        rs = Nothing
    End Sub

    'LoadStatus
    Public Sub LoadStatus()
        ' Adds the first two Status rows by id to cmbStatus.
        Dim rs As New ADODB.Recordset
        Dim StrSql As String
        Dim intId As Integer
        cmbStatus.Items.Clear()
        StrSql = "select * from Status order by id"
        rs.Open(StrSql, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            For intId = 1 To 2
                cmbStatus.Items.Add(New item(rs.Fields("id").Value, rs.Fields("StatusName").Value))
                rs.MoveNext()
            Next
        End If
        rs.Close()
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Builds an " and AddcardNum in (...)" clause from the Tag of each checked checkpoint under
    ''' the root. Example: of three children, the first and third are checked with tags 11 and 13,
    ''' giving " and AddcardNum in ('11' , '13')". It returns "" when none or all are checked, since
    ''' then no narrowing applies. It indexes Nodes(0) directly, so the tree must already have a
    ''' root node.
    ''' </summary>
    Public Function GetAddCardNums() As String
        Dim i As Integer
        Dim su As Integer = 0
        Dim cvd As String = ""
        Dim cvd1 As String = ""
        Dim StrAdd As String = ""
        If TreeViewRoute.Nodes(0).Nodes.Count = 0 Then
            StrAdd = ""
            Return StrAdd
        End If
        For i = 0 To TreeViewRoute.Nodes(0).Nodes.Count - 1
            If TreeViewRoute.Nodes(0).Nodes(i).Checked Then
                su = su + 1
                If su = 1 Then
                    cvd = "where Cardid=" & TreeViewRoute.Nodes(0).Nodes(i).ToolTipText
                    cvd1 = " and AddcardNum in ('" & TreeViewRoute.Nodes(0).Nodes(i).Tag & "'"
                Else
                    cvd = cvd & " or " & "Cardid=" & TreeViewRoute.Nodes(0).Nodes(i).ToolTipText
                    cvd1 = cvd1 & " , '" & TreeViewRoute.Nodes(0).Nodes(i).Tag & "'"
                End If
            End If
        Next
        cvd1 = cvd1 & ")"
        StrAdd = cvd1
        If su = TreeViewRoute.Nodes(0).Nodes.Count Then
            cvd1 = ""
            StrAdd = ""
        End If
        If su = 0 Then
            cvd1 = ""
            StrAdd = ""
        End If
        Return StrAdd
    End Function

    ''' <summary>
    ''' Checking or unchecking a node applies the same state to its direct children; each change
    ''' raises AfterCheck again one level down. The final ExpandAll re-expands the whole tree, so
    ''' the collapse of an unchecked node does not remain visible.
    ''' </summary>
    Private Sub TreeViewRoute_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim tnc As TreeNode
        If e.Node.Checked Then
            For Each tnc In e.Node.Nodes
                tnc.Checked = True
            Next
            e.Node.Expand()
        Else
            For Each tnc In e.Node.Nodes
                tnc.Checked = False
            Next
            e.Node.Collapse(False)
        End If
        TreeViewRoute.ExpandAll()
    End Sub
    ''' <summary>
    ''' Hides the tree when the pointer leaves it.
    ''' </summary>
    Private Sub TreeViewRoute_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        TreeViewRoute.Visible = False
    End Sub

    ''' <summary>
    ''' Enables the checkpoint combo only while chkCheckpoint is ticked.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkCheckpoint.Checked Then
            comboxCheckpoint.Enabled = True
        Else
            comboxCheckpoint.Enabled = False
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Nothing is exported when the first row has an empty planned start.
        If DataGridView2.Rows(0).Cells(1).Value = "" Then
            Exit Sub
        End If
      
        ' The report form is constructed with this form, then refreshed and exported to Excel.
        Dim f As New FrmPlanCheck_report(Me)
        f.RefreshReport()
        f.exlExport()

    End Sub


    Private Sub chkPerson_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPerson.CheckedChanged
        ' Ticking or unticking clears TextBox2, so the list of chosen names restarts. Unticking
        ' also clears ComboPman, and TjCxOk_W applies the person filter only when the box is
        ' ticked and ComboPman has text.
        If chkPerson.Checked Then
            ComboPman.Enabled = True
            TextBox2.Visible = True
            TextBox2.Text = ""
        Else
            ComboPman.Enabled = False
            ComboPman.Text = ""
            TextBox2.Visible = False
            TextBox2.Text = ""
        End If
    End Sub

    Private Sub chkStatus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatus.CheckedChanged
        ' Clearing the status text while unticked matches TjCxOk_W, which filters by status only
        ' when the box is ticked and the text is non-empty.
        If chkStatus.Checked Then
            cmbStatus.Enabled = True
        Else
            cmbStatus.Enabled = False
            cmbStatus.Text = ""
        End If
    End Sub
    '加载语言
    Sub loadLanguage()
        ' Captions come from resources in the current UI culture, so this must run after the Load
        ' handler sets that culture. Me.Text is assigned twice, and the str0 value is the one that
        ' remains.
        Me.Text = rm.GetString("str1")
        Me.ToolStripButton1.Text = rm.GetString("str2")

        Me.ToolStripButton3.Text = rm.GetString("str3")

        Me.ToolStripButton4.Text = rm.GetString("str4")
        Me.Label8.Text = rm.GetString("str5")
        Me.GroupBox1.Text = rm.GetString("str6")
        Me.Label2.Text = rm.GetString("str7")
        Me.Label1.Text = rm.GetString("str8")
        Me.chkCheckpoint.Text = rm.GetString("str9")
        Me.chkPerson.Text = rm.GetString("str10")
        Me.chkStatus.Text = rm.GetString("str11")
        Me.Text = rm.GetString("str0")


    End Sub


    Private Sub FrmPlanCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Centres the form on the primary screen.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon

        Dim strType As String = ""
        ' The language name is read from myconfig.xml and becomes the UI culture. This happens
        ' outside the Try, so an unknown culture name raises an error from the Load handler
        ' itself.
        Dim pt = getConfigInfo("system", "Language", strType, "myconfig.xml")
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(pt)


        ' Routes load first because LoadRouteAddName reads CmbRoute.Text. loadLanguage runs last,
        ' after the culture is in place.
        LoadRoutename()
        LoadRouteAddName()
        LoadPman()
        LoadStatus()
        loadLanguage()

        ' Defaults the range to the first day of the current month through the current moment.
        Me.DTPEtime.Value = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        Me.DTPStime.Value = DateSerial(Year(Now), Month(Now), 1)

        Try

            DataGridView2.Columns.Clear()

            Dim cmd As New OleDbCommand
            Dim apt As New OleDbDataAdapter
            Dim ds As New DataSet
            ' This local OleDb connection hides the shared conn inside the Try block.
            Dim conn As New OleDbConnection(Constr)
            conn.Open()
            Dim strSql As String
            ' The condition id<0 returns no rows, only a nine-column schema, so the grid shows
            ' headers before any check has run. These widths match TjCxOk_W except for columns 0
            ' and 7.
            strSql = "select 'a'as Week,'b'as [StartPlantime],'c' as [EndPlanTime],'d1' as [CheckPoint] ,'e' as [PatrolTime] ,'f' as [Plan_Person] ,'e' as [Actual_Person] ,'f' as [Status],'g' as  [ReaderName] from PatrolTime where id<0"

            cmd.CommandText = strSql
            cmd.Connection = conn
            DataGridView2.DataSource = Nothing
            apt = New OleDbDataAdapter(cmd)
            Dim dt As New DataTable()
            apt.Fill(dt)
            DataGridView2.DataSource = dt
            DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView2.RowHeadersWidth = 10
            DataGridView2.Columns(0).Width = 60
            DataGridView2.Columns(1).Width = 120
            DataGridView2.Columns(2).Width = 120
            DataGridView2.Columns(3).Width = 120
            DataGridView2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView2.Columns(4).Width = 80
            DataGridView2.Columns(5).Width = 90
            DataGridView2.Columns(6).Width = 90
            DataGridView2.Columns(7).Width = 90
            DataGridView2.Columns(8).Width = 80

            DataGridView2.Columns(6).ReadOnly = True
            DataGridView2.Columns(3).ReadOnly = True
            DataGridView2.Columns(2).ReadOnly = True
            DataGridView2.Columns(0).ReadOnly = True
            DataGridView2.Columns(1).ReadOnly = True

            DataGridView2.Columns(0).HeaderText = rm.GetString("str12")
            DataGridView2.Columns(1).HeaderText = rm.GetString("str13")
            DataGridView2.Columns(2).HeaderText = rm.GetString("str14")
            DataGridView2.Columns(3).HeaderText = rm.GetString("str15")
            DataGridView2.Columns(4).HeaderText = rm.GetString("str16")
            DataGridView2.Columns(5).HeaderText = rm.GetString("str17")
            DataGridView2.Columns(6).HeaderText = rm.GetString("str18")
            DataGridView2.Columns(7).HeaderText = rm.GetString("str19")
            DataGridView2.Columns(8).HeaderText = rm.GetString("str20")
            DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            conn.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try

    End Sub

    Private Sub chkCheckpoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckpoint.CheckedChanged
        ' Clearing the combo text means TjCxOk_W no longer sees "(Custom...)", so turning the box
        ' off also turns off the checkpoint filter.
        If chkCheckpoint.Checked Then
            comboxCheckpoint.Enabled = True
        Else
            comboxCheckpoint.Enabled = False
            comboxCheckpoint.Text = ""
        End If
    End Sub

    Private Sub comboxCheckpoint_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxCheckpoint.SelectedIndexChanged
        ' Choosing the second entry shows TreeViewRoute as a pop-up for picking checkpoints;
        ' leaving it with the mouse hides it again.
        Select Case comboxCheckpoint.SelectedIndex

            Case 0
                Exit Select

            Case 1
                TreeViewRoute.Visible = True

        End Select
    End Sub

    ''' <summary>
    ''' Handles AfterCheck with the same cascade as TreeViewRoute_AfterCheck.
    ''' </summary>
    Private Sub TreeViewRoute_AfterCheck1(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterCheck
        Dim tnc As TreeNode
        If e.Node.Checked Then
            For Each tnc In e.Node.Nodes
                tnc.Checked = True
            Next
            e.Node.Expand()
        Else
            For Each tnc In e.Node.Nodes
                tnc.Checked = False
            Next
            e.Node.Collapse(False)
        End If
        TreeViewRoute.ExpandAll()
    End Sub
    ''' <summary>
    ''' Handles MouseLeave and hides the checkpoint pop-up.
    ''' </summary>
    Private Sub TreeViewRoute_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewRoute.MouseLeave
        TreeViewRoute.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps the grid at a fixed left offset of 10, with its width 35 pixels and height 170 pixels
    ''' less than the form's.
    ''' </summary>
    Private Sub FrmPlanCheck_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.DataGridView2.Width = Me.Width - 35
        Me.DataGridView2.Height = Me.Height - 170
        Me.DataGridView2.Left = 10
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Uses the same empty-grid guard as the Excel export before producing a PDF through the
        ' report form.
        If DataGridView2.Rows(0).Cells(1).Value = "" Then
            Exit Sub
        End If

        Dim f As New FrmPlanCheck_report(Me)
        f.RefreshReport()
        f.pdfExport()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Opens the report form modally for this form's results.
        Dim frm As New FrmPlanCheck_report(Me)
        frm.ShowDialog()

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        ' Disposes the form and then closes it.
        Me.Dispose(True)
        Me.Close()

    End Sub

    Private Sub CmbRoute_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbRoute.SelectedIndexChanged
        ' A new route rebuilds the checkpoint tree, resetting every checkpoint to checked.
        LoadRouteAddName()

    End Sub

    Private Sub ComboPman_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboPman.SelectedIndexChanged
        ' Appends the chosen name and a "|" separator for TjCxOk_W's person filter. Picking the
        ' same person twice lists the name twice in the IN clause.
        TextBox2.Text = TextBox2.Text + ComboPman.Text + "|"

    End Sub
End Class
