' Builds a patrol summary for one route over a date range and shows it in three grids. On load the
' form fills the route and person pickers, builds a checkpoint tree for the chosen route, sets the
' captions for the configured language and lays out the grid columns. ToolStripButton1 reads the
' route's plan type and runs a daily or weekly generator. The generator empties DPlan and linshi1,
' expands every plan row into one DPlan row per day and card, then left-joins patroltime into
' linshi1, so a slot with no patrol keeps a null PatrolTime. Tjhz_3 then counts distinct slots
' from linshi1 into totals, per-person and per-checkpoint grids. Tree nodes carry the keys later
' queries use: RouteId and cardid in ToolTipText, cardnum in Tag.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading

Public Class FrmSummaryreport
    ''' <summary>
    ''' Resources are read from "quadano.FrmSummaryreport" in the running assembly. Because the
    ''' field is typed As Object, every rm.getstring call is late-bound. Lookups follow
    ''' Thread.CurrentUICulture, which Load sets before any caption is read.
    ''' </summary>
    Dim rm As Object = New System.Resources.ResourceManager("quadano.FrmSummaryreport", System.Reflection.Assembly.GetExecutingAssembly())

    ''' <summary>
    ''' Adds one item (RouteId, routename) to CmbRoute for each route row, then puts the first
    ''' item's text in the box. Any ADO error jumps to the wrong label and is shown in a message
    ''' box.
    ''' </summary>
    Public Sub LoadRoutename()

        Dim myrs As New ADODB.RecordsetClass
        Dim sql As String
        On Error GoTo wrong
        sql = "select * from route"
        myrs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim myitem As item
        ' A count of zero or below takes the Else branch, which closes the recordset and leaves
        ' CmbRoute empty.
        If myrs.RecordCount > 0 Then
            For i = 0 To myrs.RecordCount - 1
                Me.CmbRoute.Items.Add(New item(myrs.Fields("RouteId").Value, myrs.Fields("routename").Value))
                myrs.MoveNext()
            Next
        Else
            myrs.Close()
            Exit Sub
        End If
        ' Items(0) exists here because the loop added at least one item. LoadRouteAddName finds
        ' the route by the Text set here.
        myitem = Me.CmbRoute.Items(0)
        If myitem IsNot Nothing Then
            Me.CmbRoute.Text = myitem.text
        End If
        myrs.Close()
        Exit Sub
wrong:
        MsgBox(Err.Description)

    End Sub
    ''' <summary>
    ''' Same steps as LoadRouteAddName, except that it selects Nodes(0) without first checking that
    ''' the tree has a node. The form's own handlers call LoadRouteAddName instead.
    ''' </summary>
    Public Sub LoadRouteAddName1()

        Dim myrs As New ADODB.RecordsetClass
        Dim myrs2 As New ADODB.RecordsetClass
        Dim sql, routeid As String
        Dim routeitem, cardiditem, cardnumitem As String
        Dim tnd As TreeNode
        ' An empty route name returns before Nodes.Clear, so the tree keeps whatever it showed
        ' before.
        If Me.CmbRoute.Text = "" Then Exit Sub
        Me.TreeViewRoute.Nodes.Clear()
        ' Single quotes are doubled so the route name stays inside the SQL string literal. Only
        ' the first matching route row is used.
        sql = "select * from  route  where routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
        myrs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrs.RecordCount > 0 Then
            ' The root node gets the key "Add". Its ToolTipText holds the RouteId, which
            ' ToolStripButton1 concatenates unquoted into its plan query.
            Me.TreeViewRoute.Nodes.Add("Add", myrs.Fields("routename").Value)
            Me.TreeViewRoute.Nodes(0).ToolTipText = myrs.Fields("RouteId").Value
            ' Every card whose Grid equals the route's id becomes a child node, in [order]
            ' sequence. The id is concatenated without quotes, so it is compared as a number.
            sql = "select * from cardinfo where Grid=" & myrs.Fields("RouteId").Value & " order by [order]"
            myrs2.Open(sql, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If myrs2.RecordCount > 0 Then
                For i As Integer = 1 To myrs2.RecordCount
                    tnd = New TreeNode
                    tnd.Text = myrs2.Fields("cardname").Value
                    ' Each card's cardid goes into ToolTipText and its cardnum into Tag.
                    ' GetAddCardNums and Tjhz_3 filter linshi1 by the Tag value.
                    tnd.ToolTipText = myrs2.Fields("cardid").Value

                    tnd.Tag = myrs2.Fields("cardnum").Value
                    tnd.ImageIndex = 2
                    tnd.SelectedImageIndex = 2
                    Me.TreeViewRoute.Nodes(0).Nodes.Add(tnd)
                    ' The root was just created, so the child added in pass i sits at index i - 1.
                    ' Each child starts checked, so every checkpoint is included by default. Each
                    ' Checked change also raises TreeViewRoute_AfterCheck.
                    Me.TreeViewRoute.Nodes(0).Nodes(i - 1).Checked = True
                    myrs2.MoveNext()
                    tnd = Nothing
                Next
            End If
            myrs2.Close()
            myrs.MoveNext()
        End If
        myrs.Close()
        myrs = Nothing
        myrs2 = Nothing
        Me.TreeViewRoute.SelectedNode = Me.TreeViewRoute.Nodes(0)
        Me.TreeViewRoute.ExpandAll()
    End Sub
    ''' <summary>
    ''' Sets each caption from its resource key, so it must run after Load sets the UI culture. The
    ''' keys do not follow control order: Label1 gets str7 and Label2 gets str6. CheckBox5 shares
    ''' str20 with DataGridView7's second header.
    ''' </summary>
    Public Sub loadLanguage()
        Me.Text = rm.getstring("str1")
        Me.ToolStripButton1.Text = rm.getstring("str2")
        Me.ToolStripButton3.Text = rm.getstring("str3")
        Me.ToolStripButton4.Text = rm.getstring("str4")
        Me.GroupBox1.Text = rm.getstring("str5")
        Me.Label1.Text = rm.getstring("str7")
        Me.Label2.Text = rm.getstring("str6")
        Me.Label8.Text = rm.getstring("str8")
        Me.TabPage1.Text = rm.getstring("str9")
        Me.TabPage2.Text = rm.getstring("str10")
        Me.TabPage3.Text = rm.getstring("str11")
        Me.chkPerson.Text = rm.getstring("str23")
        Me.CheckBox5.Text = rm.getstring("str20")
    End Sub

    ''' <summary>
    ''' Rebuilds ComboPman with every person except cardnum 'Admin', ordered by cardid, as
    ''' item(cardid, CardName). Tjhz_3 later reads ComboPman.Text, which is the name, not the id.
    ''' </summary>
    Public Sub LoadPman()

        Dim myrs As New ADODB.RecordsetClass
        Dim sql As String
        ComboPman.Items.Clear()
        sql = "select * from pmaninfo where cardnum<>'Admin' order by cardid"
        myrs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrs.RecordCount > 0 Then
            For i = 1 To myrs.RecordCount
                ComboPman.Items.Add(New item(myrs.Fields("cardid").Value, myrs.Fields("CardName").Value))
                myrs.MoveNext()
            Next
        End If
        myrs.Close()
        myrs = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds the checkpoint tree for the route named in CmbRoute. Load, a CmbRoute change and
    ''' checkpoint choice 1 all call it, and each rebuild resets every child to checked.
    ''' </summary>
    Public Sub LoadRouteAddName()

        Dim myrs As New ADODB.RecordsetClass
        Dim myrs2 As New ADODB.RecordsetClass
        Dim sql, routeid As String
        Dim routeitem, cardiditem, cardnumitem As String
        Dim tnd As TreeNode
        If Me.CmbRoute.Text = "" Then Exit Sub
        Me.TreeViewRoute.Nodes.Clear()
        sql = "select * from  route  where routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
        myrs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrs.RecordCount > 0 Then
            Me.TreeViewRoute.Nodes.Add("Add", myrs.Fields("routename").Value)
            Me.TreeViewRoute.Nodes(0).ToolTipText = myrs.Fields("RouteId").Value
            sql = "select * from cardinfo where Grid=" & myrs.Fields("RouteId").Value & " order by [order]"
            myrs2.Open(sql, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If myrs2.RecordCount > 0 Then
                For i As Integer = 1 To myrs2.RecordCount
                    tnd = New TreeNode
                    tnd.Text = myrs2.Fields("cardname").Value
                    tnd.ToolTipText = myrs2.Fields("cardid").Value

                    tnd.Tag = myrs2.Fields("cardnum").Value
                    tnd.ImageIndex = 2
                    tnd.SelectedImageIndex = 2
                    Me.TreeViewRoute.Nodes(0).Nodes.Add(tnd)
                    Me.TreeViewRoute.Nodes(0).Nodes(i - 1).Checked = True
                    myrs2.MoveNext()
                    tnd = Nothing
                Next
            End If
            myrs2.Close()
            myrs.MoveNext()
        End If
        myrs.Close()
        myrs = Nothing
        myrs2 = Nothing
        ' When no route matches the name the tree stays empty, so selecting a node is skipped.
        ' ExpandAll on an empty tree is harmless.
        If Me.TreeViewRoute.Nodes.Count > 0 Then Me.TreeViewRoute.SelectedNode = Me.TreeViewRoute.Nodes(0)
        Me.TreeViewRoute.ExpandAll()
    End Sub

    ''' <summary>
    ''' The call order matters. The culture is set before loadLanguage and before the grid headers
    ''' are read from rm. LoadRoutename runs before LoadRouteAddName because the latter reads
    ''' CmbRoute.Text, which the former sets.
    ''' </summary>
    Private Sub FrmSummaryreport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Centres the form on the screen. For example, a screen 1080 high and a form 600 high give
        ' Top = 240.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        Dim strdefault As String = ""
        ' Reads the "Language" entry under "system" in myconfig.xml. The CultureInfo built from it
        ' decides which resource strings rm returns. This call is outside the Try, so a failure
        ' here is not caught by the handler below.
        Dim strLan As String = GetConfigInfo("system", "Language", strdefault, "myconfig.xml")
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLan)

        LoadRoutename()
        LoadRouteAddName()
        loadLanguage()
        LoadPman()
        Try
            ' The end picker is set to now (the value round-trips through a formatted string) and
            ' the start picker to the 1st of the current month. A first report therefore covers
            ' month-to-date.
            Me.DTPEtime.Value = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            Me.DTPStime.Value = DateSerial(Year(Now), Month(Now), 1)

            ' Tjhz_3 fills these six columns by index with route, start date, end date and three
            ' counts: n distinct slots, m = n - k, and k slots with no PatrolTime.
            Me.DataGridView5.RowHeadersWidth = 20
            Me.DataGridView5.Columns.Add("1", rm.getstring("str12"))
            Me.DataGridView5.Columns.Add("2", rm.getstring("str13"))
            Me.DataGridView5.Columns.Add("3", rm.getstring("str14"))
            Me.DataGridView5.Columns.Add("4", rm.getstring("str15"))
            Me.DataGridView5.Columns.Add("5", rm.getstring("str16"))
            Me.DataGridView5.Columns.Add("6", rm.getstring("str17"))
            Me.DataGridView5.Columns(0).Width = 170
            Me.DataGridView5.Columns(1).Width = 130
            Me.DataGridView5.Columns(2).Width = 130
            Me.DataGridView5.Columns(3).Width = 80
            Me.DataGridView5.Columns(4).Width = 80
            Me.DataGridView5.Columns(5).Width = 80
            Me.DataGridView5.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            ' Five columns filled per person by Tjhz_3: route, name, card, cardtr and cardtr1.
            Me.DataGridView6.RowHeadersWidth = 20
            Me.DataGridView6.Columns.Add("1", rm.getstring("str12"))
            Me.DataGridView6.Columns.Add("2", rm.getstring("str18"))
            Me.DataGridView6.Columns.Add("3", rm.getstring("str19"))
            Me.DataGridView6.Columns.Add("4", rm.getstring("str16"))
            Me.DataGridView6.Columns.Add("5", rm.getstring("str17"))
            Me.DataGridView6.Columns(0).Width = 170
            Me.DataGridView6.Columns(1).Width = 150
            Me.DataGridView6.Columns(2).Width = 100
            Me.DataGridView6.Columns(3).Width = 100
            Me.DataGridView6.Columns(4).Width = 100

            Me.DataGridView6.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            ' Five columns filled per checked checkpoint by Tjhz_3: route, addname, flag, flag2
            ' and flag3.
            Me.DataGridView7.RowHeadersWidth = 20
            Me.DataGridView7.Columns.Add("1", rm.getstring("str12"))
            Me.DataGridView7.Columns.Add("2", rm.getstring("str20"))
            Me.DataGridView7.Columns.Add("3", rm.getstring("str21"))
            Me.DataGridView7.Columns.Add("4", rm.getstring("str16"))
            Me.DataGridView7.Columns.Add("5", rm.getstring("str17"))
            Me.DataGridView7.Columns(0).Width = 170
            Me.DataGridView7.Columns(1).Width = 150
            Me.DataGridView7.Columns(2).Width = 100
            Me.DataGridView7.Columns(3).Width = 100
            Me.DataGridView7.Columns(4).Width = 100

            Me.DataGridView7.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the caption. Any text other than "Asc" becomes "Asc".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.Button1.Text = "Asc" Then
            Me.Button1.Text = "Desc"

        Else
            Me.Button1.Text = "Asc"
        End If
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Me.Button2.Text = "Asc" Then
            Me.Button2.Text = "Desc"

        Else
            Me.Button2.Text = "Asc"
        End If
    End Sub

    ''' <summary>
    ''' Generator for plans whose ForType is "D". It deletes DPlan and linshi1, inserts one DPlan
    ''' row per plan row and per card on the route for each day in the range, then builds linshi1
    ''' from DPlan and patroltime. Unlike the weekly versions, it does not filter plan rows by
    ''' weekday.
    ''' </summary>
    Public Sub cXjsAccessYh_D()
        Dim myrs, myrs2, myrs3 As New ADODB.RecordsetClass
        Dim j As Integer = 0
        Dim sql, stime, etime As String
        Dim dStart, dEnd As Date
        Dim lngDateDiff, i As Integer
        Dim rec As Long = 0
        If Me.CmbRoute.Text = "" Then
            Exit Sub
        End If

        ' The start and end are rebuilt from the pickers' dates. DateDiff("d") counts calendar-day
        ' boundaries, so a range from the 1st to the 3rd gives 2, and the loop runs for i = 0, 1,
        ' 2, which is three days. An end date before the start gives a negative count, and the
        ' loop does not run.
        dStart = Format(Me.DTPStime.Value, "yyyy-MM-dd") & " 00:01"
        dEnd = Format(Me.DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
        lngDateDiff = DateDiff("d", dStart, dEnd)

        ' Both work tables are shared with Tjhz_3, so each run replaces the previous results
        ' rather than adding to them.
        conn.Execute("delete from  [linshi1]")
        conn.Execute("delete from  [DPlan]")
        Me.Enabled = False
        stime = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
        myrs.Open(stime, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        rec = myrs.RecordCount
        If rec > 0 Then
            j = myrs.Fields("grid").Value
        End If
        myrs.Close()

        For i = 0 To lngDateDiff       '日期

            Dim onedate As Date
            ' Formatting to yyyy-MM-dd and converting back drops the time, leaving midnight of the
            ' day at offset i.
            onedate = Format(DateAdd("d", i, dStart), "yyyy-MM-dd")
            ' ConnDB.MySql = "SQL" selects T-SQL text (CASE and string concatenation). Any other
            ' value selects Access text (IIf and # date literals). Both inserts fill the same
            ' DPlan columns.
            If ConnDB.MySql = "SQL" Then

                ' The start is the next day plus stime when stime < etime and nextday = 1, and
                ' onedate plus stime otherwise. The end is the next day plus etime for nextday =
                ' 1, onedate plus etime for nextday = 0, and NULL for any other value. For
                ' example, 22:00 to 06:00 with nextday = 1 gives onedate 22:00 to next day 06:00.
                ' The dates are embedded in the current culture's default Date text. Each plan row
                ' pairs with every card on the route, so 2 plans and 5 cards give 10 rows per day.
                sql = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " _
                 & "select " _
                 & " (case  when  cast ([plan].stime  as datetime)  <  cast ([plan].etime as datetime)  " _
                 & " and [plan].nextday=1    then ('" & DateAdd("d", 1, onedate) & " '   + [plan].stime)  " _
                 & " when  cast ([plan].stime  as datetime) <  cast ([plan].etime  as datetime) and [plan].nextday=0  " _
                 & " then ('" & onedate & " '   + [plan].stime)  else ('" & onedate & " '    + [plan].stime)end) as   stime, " _
                 & "(case when nextday=1 then ('" & DateAdd("d", 1, onedate) & " '  + [plan].etime)  " _
                 & "when nextday=0 then ('" & onedate & " '     + [plan].etime)  end)  as etime ,  " _
                 & "cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " _
                 & "From [plan], cardinfo,route " _
                 & "where [plan].routeid=route.routeid and cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' " _
                 & "order by [plan].id, cardinfo.[order] "
            Else
                ' Same rules as the T-SQL branch, written with IIf. AccessDate gives month-first
                ' dates for the # literals, and [plan].stime or etime is added to the literal.
                sql = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " _
                & "select " _
                & "iif([plan].stime<[plan].etime and [plan].nextday=1 ,(#" & AccessDate(DateAdd("d", 1, onedate)) & " #    + [plan].stime)  ,  " _
                & "iif([plan].stime<[plan].etime and [plan].nextday=0 ,(#" & AccessDate(onedate) & " #  + [plan].stime),(#" & AccessDate(onedate) & " #   + [plan].stime)))  as stime," _
                & "iif(nextday=1,(#" & AccessDate(DateAdd("d", 1, onedate)) & " #   + [plan].etime), iif(nextday=0,(#" & AccessDate(onedate) & " #      + [plan].etime)) )as etime ,  " _
                 & "cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " _
                 & "From [plan], cardinfo,route " _
                 & "where [plan].routeid=route.routeid and cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' " _
                 & "order by [plan].id, cardinfo.[order] "
            End If

            ' TextBox1 shows the last DPlan insert statement that ran.
            Me.TextBox1.Text = sql
            conn.Execute(sql)
        Next
        ' DoEvents lets the form repaint, so Label8 appears before the long linshi1 insert blocks
        ' the thread.
        System.Windows.Forms.Application.DoEvents()
        Me.Label8.Visible = True
        System.Windows.Forms.Application.DoEvents()
        '分卡分上班下班
        sql = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status,machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) " _
            & "select DPlan.PlanStime,DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid  " _
            & "from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum   )  " _
            & "left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber   group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id    order by DPlan.id "

        ' Each DPlan slot is left-joined to patroltime rows with the same card number whose time
        ' falls within start to end, inclusive, and the earliest PatrolTime is kept. The grouping
        ' includes pmanname, status and machine, so a slot patrolled by two people yields two
        ' rows. That is why Tjhz_3 counts distinct (Planstime, Planetime, addcardnum). An
        ' unmatched slot yields one row with a null PatrolTime.
        conn.Execute(sql)
        System.Windows.Forms.Application.DoEvents()
        Me.Label8.Visible = False
        ' Rows with no matching patrol carry a null status from the left join, and this sets it to
        ' 0.
        sql = "update linshi1 set status=0 where status is null"

        conn.Execute(sql)

        Me.Enabled = True
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Information, "Error")
            Exit Sub


        End If
    End Sub


    ''' <summary>
    ''' The route id comes from the root's ToolTipText, so the tree must already be loaded. A route
    ''' with no plan rows shows str22 and stops before Tjhz_3. Otherwise Tjhz_3 always runs, even
    ''' when ForType is neither "D" nor "W", and it then reads whatever linshi1 already holds.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim myrs As New ADODB.RecordsetClass
        Dim sql, ft As String
        ft = ""
        If Me.TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        sql = "select ForType from [plan]  where RouteId=" & Me.TreeViewRoute.Nodes(0).ToolTipText
        myrs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrs.RecordCount > 0 Then
            ' Only the first plan row's ForType decides which generator runs for the whole route.
            ft = myrs.Fields("fortype").Value

        Else
            MsgBox(rm.getstring("str22"), MsgBoxStyle.Exclamation, "Error")
            myrs.Close()
            myrs = Nothing
            Exit Sub
        End If

        myrs.Close()
        myrs = Nothing
        Select Case ft
            Case "D" '按天生成。
                Call cXjsAccessYh_D()
            Case "W" '按周生成。
                If ConnDB.MySql = "SQL" Then
                    Call cXjsAccessYh_W_SQL()
                Else
                    Call cXjsAccessYh_W()
                End If
        End Select

        ' Only cXjsAccessYh_W_SQL shows the progress bar, and hiding it here covers every path.
        Me.ProgressBar1.Visible = False

        Tjhz_3()


    End Sub
    ''' <summary>
    ''' Weekly generator for the "SQL" back end. It matches cXjsAccessYh_D except that a plan row is
    ''' expanded on a day only when its ForTypeNum equals datepart(Weekday) of that day. That
    ''' weekday number depends on the server's DATEFIRST setting.
    ''' </summary>
    Public Sub cXjsAccessYh_W_SQL()

        Dim myrs As New ADODB.RecordsetClass
        Dim j As Integer = 0
        Dim SQL1, stime, etime As String
        Dim dStart, dEnd As Date
        Dim lngDateDiff, i As Integer
        Dim rec As Long = 0
        ' The form is disabled before the route check, so the empty-route path must re-enable it,
        ' as it does.
        Me.Enabled = False
        If Me.CmbRoute.Text = "" Then
            MsgBox(rm.getstring("str55"), MsgBoxStyle.MsgBoxHelp, rm.getstring("str30"))
            Me.Enabled = True
            Exit Sub
        End If

        dStart = Format(Me.DTPStime.Value, "yyyy-MM-dd") & " 00:01"
        dEnd = Format(Me.DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
        lngDateDiff = DateDiff("d", dStart, dEnd)

        ' The maximum is 2 while the two tables are deleted, then 2 + lngDateDiff + 3. For a
        ' three-day range (diff 2) the maximum is 7: the loop sets 2, 3 and 4, and after it i is
        ' 3, so the last two steps set 6 and 7. Math.Max keeps the maximum at 4 or more, which
        ' matches the steps set to 3 and 4 when the loop does not run.
        ProgressBar1.Maximum = 2
        ProgressBar1.Visible = True
        conn.Execute("delete from  [linshi1]")
        ProgressBar1.Value = 1
        conn.Execute("delete from  [DPlan]")
        ProgressBar1.Value = 2
        stime = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
        myrs.Open(stime, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        rec = myrs.RecordCount
        If rec > 0 Then
            j = myrs.Fields("grid").Value
        End If
        myrs.Close()

        Me.ProgressBar1.Maximum = 2 + Math.Max(lngDateDiff, -1) + 3




        For i = 0 To lngDateDiff       '日期

            Dim onedate As Date
            onedate = Format(DateAdd("d", i, dStart), "yyyy-MM-dd")

            ' The weekday filter compares ForTypeNum with the day's weekday number, so a plan row
            ' set for one weekday adds rows only on those days in the range.
            SQL1 = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " _
                 & "select " _
                 & " (case  when  cast ([plan].stime  as datetime)  <  cast ([plan].etime as datetime)  " _
                 & " and [plan].nextday=1    then ('" & DateAdd("d", 1, onedate) & " '   + [plan].stime)  " _
                 & " when  cast ([plan].stime  as datetime) <  cast ([plan].etime  as datetime) and [plan].nextday=0  " _
                 & " then ('" & onedate & " '   + [plan].stime)  else ('" & onedate & " '    + [plan].stime)end) as   stime, " _
                 & "(case when nextday=1 then ('" & DateAdd("d", 1, onedate) & " '  + [plan].etime)  " _
                 & "when nextday=0 then ('" & onedate & " '     + [plan].etime)  end)  as etime ,  " _
                 & "cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " _
                 & "From [plan], cardinfo,route " _
                 & "where [plan].routeid=route.routeid and [plan].ForTypeNum=datepart(Weekday,'" & onedate & "') and cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' " _
                 & "order by [plan].id, cardinfo.[order] "

            conn.Execute(SQL1)


            ProgressBar1.Value = 2 + i

        Next


        '分卡分上班下班
        SQL1 = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status,machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) " _
                & "select DPlan.PlanStime,DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid  " _
                & "from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum  )   " _
                & "left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber   group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id   order by DPlan.id "

        ' Same earliest-patrol aggregation as in cXjsAccessYh_D. After the loop, i equals
        ' lngDateDiff + 1, which the progress values below rely on.
        conn.Execute(SQL1)
        System.Windows.Forms.Application.DoEvents()
        ProgressBar1.Value = 3 + i

        SQL1 = "update linshi1 set status=0 where status is null"

        conn.Execute(SQL1)
        ProgressBar1.Value = 4 + i

        ProgressBar1.Visible = False
        Me.Enabled = True

        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Information, "Error")
            Me.Enabled = True
            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' Weekly generator for the Access back end. It filters with Access Weekday(), which by default
    ''' numbers Sunday as 1. ForTypeNum must follow the same scheme as the SQL Server datepart for a
    ''' plan to expand on the same days under both back ends.
    ''' </summary>
    Public Sub cXjsAccessYh_W()
        Dim myrs, myrs2, myrs3 As New ADODB.RecordsetClass
        Dim j As Integer = 0
        Dim sql, stime, etime As String
        Dim dStart, dEnd As Date
        Dim lngDateDiff, i As Integer
        Dim rec As Long = 0
        If Me.CmbRoute.Text = "" Then

            Exit Sub
        End If

        dStart = Format(Me.DTPStime.Value, "yyyy-MM-dd") & " 00:01"
        dEnd = Format(Me.DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
        lngDateDiff = DateDiff("d", dStart, dEnd)

        conn.Execute("delete from  [linshi1]")
        conn.Execute("delete from  [DPlan]")
        Me.Enabled = False
        stime = "select cardname,grid from cardinfo,route where cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
        myrs.Open(stime, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        rec = myrs.RecordCount
        If rec > 0 Then
            j = myrs.Fields("grid").Value
        End If
        myrs.Close()


        For i = 0 To lngDateDiff       '日期

            Dim onedate As Date
            onedate = Format(DateAdd("d", i, dStart), "yyyy-MM-dd")

            sql = "  insert into DPlan (PlanSTime,PlanETime,AddName,Status,PlanManId,RouteId,AddCardNum) " _
                & "select " _
                & "iif([plan].stime<[plan].etime and [plan].nextday=1 ,(#" & AccessDate(DateAdd("d", 1, onedate)) & " #    + [plan].stime)  ,  " _
                & "iif([plan].stime<[plan].etime and [plan].nextday=0 ,(#" & AccessDate(onedate) & " #  + [plan].stime),(#" & AccessDate(onedate) & " #   + [plan].stime)))  as stime," _
                & "iif(nextday=1,(#" & AccessDate(DateAdd("d", 1, onedate)) & " #   + [plan].etime), iif(nextday=0,(#" & AccessDate(onedate) & " #      + [plan].etime)) )as etime ,  " _
                 & "cardinfo.cardname ,0,[plan].pmanid ,route.routeid,cardinfo.cardnum " _
                 & "From [plan], cardinfo,route " _
                 & "where [plan].routeid=route.routeid and  [plan].ForTypeNum=weekday(#" & AccessDate(onedate) & "#) and cardinfo.grid =route.routeid and route.routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "' " _
                 & "order by [plan].id, cardinfo.[order] "
            conn.Execute(sql)
            ' Sleep pauses the UI thread for one millisecond. Unlike DoEvents, it does not process
            ' pending window messages.
            System.Threading.Thread.Sleep(1)

        Next


        System.Threading.Thread.Sleep(1)

        sql = " insert into linshi1 (PlanSTime,PlanETime,patroltime,AddName,pmanname,Status,machinenumber,PlanManId,jhplanmanname,AddCardNum,RouteId) " _
            & "select DPlan.PlanStime,DPlan.[PlanEtime],min(patroltime.PatrolTime) ,DPlan.addname,patroltime.pmanname,patroltime.statusnameid,machineinfo.machinename,DPlan.planmanid,DPlan.JHPlanmanname,DPlan.addcardnum,DPlan.routeid  " _
            & "from  (DPlan left JOIN  patroltime on   patroltime.PatrolTime >= DPlan.planstime and patroltime.PatrolTime <= DPlan.planEtime and  DPlan.AddCardNum =patroltime.addcardnum )   " _
            & "left   join machineinfo on patroltime.machinenumber=machineinfo.machinenumber   group by DPlan.PlanStime,DPlan.[PlanEtime],DPlan.addname,patroltime.pmanname, patroltime.statusnameid , machineinfo.MachineName, Dplan.planmanid, Dplan.JHPlanmanname, Dplan.AddcardNum, Dplan.routeid,DPlan.id  order by DPlan.id "

        conn.Execute(sql)
        System.Threading.Thread.Sleep(1)


        sql = "update linshi1 set status=0 where status is null"
        conn.Execute(sql)


        Me.Enabled = True
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Information, "Error")

            Exit Sub


        End If
    End Sub


    ''' <summary>
    ''' The invariant culture keeps "/" as a literal separator whatever the UI culture is. Access
    ''' reads # literals month-first, so day 3 of month 4 becomes "04/03/" followed by the year.
    ''' </summary>
    Private Function AccessDate(ByVal d As Date) As String
        Return d.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Clears and refills the three grids from linshi1. Counts use distinct (Planstime, Planetime,
    ''' addcardnum) to merge the several linshi1 rows one slot can have. Returns early when the tree
    ''' is empty, because the checkpoint loop below reads Nodes(0).
    ''' </summary>
    Public Sub Tjhz_3()
        Dim i, j, rr As Integer
        Dim sql, sql2 As String
        Dim myrs2 As New ADODB.RecordsetClass
        Dim myrs7 As New ADODB.Recordset
        Dim AddCardNumStr As String
        Me.DataGridView5.Rows.Clear()
        Me.DataGridView6.Rows.Clear()
        Me.DataGridView7.Rows.Clear()
        If TreeViewRoute.Nodes.Count = 0 Then

            Exit Sub
        End If
        Dim addc, addn As Object
        Dim card As Integer
        Dim m, n, k, h As Integer
        Dim onedate
        ' The custom checkpoint filter applies only when CheckBox5 is checked and the combo shows
        ' "(Custom...)". Otherwise AddCardNumStr stays Nothing and adds no condition to the person
        ' queries.
        If CheckBox5.Checked = True And comboxCheckpoint.Text = "(Custom...)" Then

            AddCardNumStr = GetAddCardNums()

        End If


        ' The summary row is route-wide: neither the person filter nor the checkpoint filter
        ' applies to n or k.
        sql2 = "select  distinct Planstime,Planetime,addcardnum  from linshi1"
        myrs7.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        n = myrs7.RecordCount

        myrs7.Close()
        sql2 = "select addname from linshi1 where PatrolTime  is null"
        myrs7.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        k = myrs7.RecordCount
        myrs7.Close()
        ' k counts rows, not distinct slots. For example, 120 distinct slots and 30 rows with no
        ' PatrolTime give m = 90.
        m = n - k

        Me.DataGridView5.Rows.Add()
        rr = Me.DataGridView5.Rows.Count - 1
        Me.DataGridView5.Rows(rr).Cells(0).Value = Me.CmbRoute.Text
        Me.DataGridView5.Rows(rr).Cells(1).Value = Format(Me.DTPStime.Value, "yyyy-MM-dd")
        Me.DataGridView5.Rows(rr).Cells(2).Value = Format(Me.DTPEtime.Value, "yyyy-MM-dd")
        Me.DataGridView5.Rows(rr).Cells(3).Value = n
        Me.DataGridView5.Rows(rr).Cells(4).Value = m
        Me.DataGridView5.Rows(rr).Cells(5).Value = k

        Dim pname As String = ""
        Dim str11 As String = ""
        ' By default every person except Admin is listed. With chkPerson checked and a name in
        ' ComboPman, only that CardName is listed.
        str11 = "cardnum<>'Admin'"
        If Me.chkPerson.Checked = True And Me.ComboPman.Text <> "" Then
            pname = Me.ComboPman.Text
            str11 = "CardName='" & Replace(pname, "'", "''") & "'"
        End If
        sql2 = "select  CardName,cardid  from pmaninfo where  " & str11 & " order by cardid"
        myrs2.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrs2.RecordCount > 0 Then
            For f = 1 To myrs2.RecordCount
                addn = myrs2.Fields("cardname").Value
                addc = myrs2.Fields("cardid").Value
                ' card counts the distinct slots planned for this person (planmanid = cardid),
                ' narrowed by the checkpoint filter. The cardid is concatenated unquoted, as a
                ' number.
                sql2 = "select  distinct Planstime,Planetime,addcardnum   from linshi1 where  planmanid=" & addc & AddCardNumStr & ""
                myrs7.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                card = myrs7.RecordCount
                myrs7.Close()
                ' cardtr matches on PmanName, meaning who actually patrolled, rather than on the
                ' planned person. A person can therefore be credited with slots planned for
                ' someone else.
                sql2 = "select distinct Planstime,Planetime,addcardnum  from linshi1 where PmanName='" & Replace(addn & "", "'", "''") & "' and PatrolTime  is not null " & AddCardNumStr
                myrs7.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim cardtr As Integer
                cardtr = myrs7.RecordCount
                myrs7.Close()


                Dim cardtr1
                ' When nothing is planned for this person, the count of unvisited planned slots is
                ' set to 0 without a query.
                If card = 0 Then
                    cardtr1 = 0
                Else
                    sql2 = "select distinct Planstime,Planetime,addcardnum   from linshi1 where  planmanid=" & addc & " and PatrolTime  is   null " & AddCardNumStr
                    myrs7.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    cardtr1 = myrs7.RecordCount
                    myrs7.Close()
                End If
                Me.DataGridView6.Rows.Add()
                rr = Me.DataGridView6.Rows.Count - 1
                Me.DataGridView6.Rows(rr).Cells(0).Value = Me.CmbRoute.Text
                Me.DataGridView6.Rows(rr).Cells(1).Value = addn
                Me.DataGridView6.Rows(rr).Cells(2).Value = card

                Me.DataGridView6.Rows(rr).Cells(3).Value = cardtr
                Me.DataGridView6.Rows(rr).Cells(4).Value = cardtr1
                myrs2.MoveNext()

            Next
        End If
        myrs2.Close()

        Dim flag As Long = 0
        Dim flag2 As Long = 0
        Dim flag3 As Long = 0
        Dim addname As String = ""
        Dim cardnum As String
        ' Checkpoint rows use the tree checks directly, so unchecked nodes get no row. Neither the
        ' person filter nor AddCardNumStr applies here. flag is the number of distinct slots for
        ' the card, flag3 the number with no PatrolTime, and flag2 = flag - flag3.
        For j = 0 To TreeViewRoute.Nodes.Item(0).Nodes.Count - 1
            Dim pagername As String

            If TreeViewRoute.Nodes(0).Nodes(j).Checked = True Then
                cardnum = TreeViewRoute.Nodes(0).Nodes(j).Tag
                sql2 = "select distinct Planstime,Planetime,addcardnum,addname from linshi1 where AddCardNum='" & Replace(cardnum, "'", "''") & "'"
                myrs2.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                If myrs2.RecordCount > 0 Then
                    addname = myrs2.Fields("addname").Value
                    flag = myrs2.RecordCount
                    myrs2.Close()
                Else
                    flag = 0
                    myrs2.Close()
                End If

                sql2 = "select distinct Planstime,Planetime,addcardnum  from linshi1 where AddCardNum='" & Replace(cardnum, "'", "''") & "' and PatrolTime  is null  "
                myrs2.Open(sql2, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If myrs2.RecordCount > 0 Then
                    flag3 = myrs2.RecordCount
                    myrs2.Close()
                Else
                    flag3 = 0
                    myrs2.Close()
                End If
                flag2 = flag - flag3
                Me.DataGridView7.Rows.Add()
                rr = Me.DataGridView7.Rows.Count - 1
                Me.DataGridView7.Rows(rr).Cells(0).Value = Me.CmbRoute.Text

                Me.DataGridView7.Rows(rr).Cells(1).Value = (addname)
                Me.DataGridView7.Rows(rr).Cells(2).Value = (flag)
                Me.DataGridView7.Rows(rr).Cells(3).Value = (flag2)
                Me.DataGridView7.Rows(rr).Cells(4).Value = (flag3)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Changing the route rebuilds the tree, and every checkpoint becomes checked again.
    ''' </summary>
    Private Sub CmbRoute_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRoute.SelectedIndexChanged
        LoadRouteAddName()
    End Sub

    ''' <summary>
    ''' Builds a FrmReport_Hz_en with this form for the active tab, then calls its RefreshReportN
    ''' followed by exlExportN. The guard skips an empty grid or a row whose cell 1 is empty. On the
    ''' first tab, cell 1 is the start date, which is always set once Tjhz_3 has run.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Select Case Me.TabControl1.SelectedIndex
            Case 0
                If Me.DataGridView5.Rows.Count = 0 OrElse Me.DataGridView5.Rows(0).Cells(1).Value = "" Then
                    Exit Sub
                End If

                Dim fn1 As New FrmReport_Hz_en(Me)
                fn1.RefreshReport1()
                fn1.exlExport1()


            Case 1
                If Me.DataGridView6.Rows.Count = 0 OrElse Me.DataGridView6.Rows(0).Cells(1).Value = "" Then
                    Exit Sub
                End If
                Dim fn2 As New FrmReport_Hz_en(Me)
                fn2.RefreshReport2()
                fn2.exlExport2()

            Case 2

                If Me.DataGridView7.Rows.Count = 0 OrElse Me.DataGridView7.Rows(0).Cells(1).Value = "" Then
                    Exit Sub
                End If

                Dim fn3 As New FrmReport_Hz_en(Me)
                fn3.RefreshReport3()
                fn3.exlExport3()
        End Select
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        ' Opens FrmReport_Hz_en for this form as a modal dialog.
        Dim frmPrint As New FrmReport_Hz_en(Me)
        frmPrint.ShowDialog()


    End Sub

    ''' <summary>
    ''' Same tab dispatch and guard as ToolStripButton2_Click, but it calls pdfExportN.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Select Case Me.TabControl1.SelectedIndex
            Case 0
                If Me.DataGridView5.Rows.Count = 0 OrElse Me.DataGridView5.Rows(0).Cells(1).Value = "" Then
                    Exit Sub
                End If
                Dim fn1 As New FrmReport_Hz_en(Me)
                fn1.RefreshReport1()
                fn1.pdfExport1()
            Case 1
                If Me.DataGridView6.Rows.Count = 0 OrElse Me.DataGridView6.Rows(0).Cells(1).Value = "" Then
                    Exit Sub
                End If
                Dim fn2 As New FrmReport_Hz_en(Me)
                fn2.RefreshReport2()
                fn2.pdfExport2()
            Case 2
                If Me.DataGridView7.Rows.Count = 0 OrElse Me.DataGridView7.Rows(0).Cells(1).Value = "" Then
                    Exit Sub
                End If
                Dim fn3 As New FrmReport_Hz_en(Me)
                fn3.RefreshReport3()
                fn3.pdfExport3()
        End Select
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Disposes the form and then closes it.
        Me.Dispose(True)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The tab control tracks the form size with fixed margins. For example, a 900 × 600 form gives
    ''' 865 × 430, placed 10 from the left.
    ''' </summary>
    Private Sub FrmSummaryreport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.TabControl1.Width = Me.Width - 35
        Me.TabControl1.Height = Me.Height - 170
        Me.TabControl1.Left = 10
    End Sub

    Private Sub chkPerson_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPerson.CheckedChanged
        If Me.chkPerson.Checked = True Then
            Me.ComboPman.Enabled = True
        Else
            Me.ComboPman.Enabled = False


        End If
    End Sub

    ''' <summary>
    ''' Enabling the combo is not enough on its own: Tjhz_3 also checks CheckBox5 before it applies
    ''' the custom checkpoint filter.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If Me.CheckBox5.Checked = True Then
            Me.comboxCheckpoint.Enabled = True
        Else
            Me.comboxCheckpoint.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Choice 1 shows the tree and rebuilds it, which resets every node to checked. Choice 0 does
    ''' nothing. The tree hides again when the mouse leaves it.
    ''' </summary>
    Private Sub comboxCheckpoint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxCheckpoint.SelectedIndexChanged
        Select Case Me.comboxCheckpoint.SelectedIndex

            Case 0
            Case 1
                Me.TreeViewRoute.Visible = True
                LoadRouteAddName()

        End Select
    End Sub
    ''' <summary>
    ''' For the checked children of the root, returns " and AddcardNum in ('t1' , 't2')" built from
    ''' their Tag values, with quotes doubled. It returns an empty result when none or all are
    ''' checked, so no filter is added in those cases. For example, with 5 children and the two
    ''' tagged A1 and B2 checked, the result is " and AddcardNum in ('A1' , 'B2')".
    ''' </summary>
    Function GetAddCardNums() As String
        '********按檢查點查詢******
        Dim Flag As Integer = 0
        Dim l, m, rs As String
        Dim i, j As Integer
        Dim tr, tr2, tr3 As TreeNode
        l = ""
        m = ""
        rs = ""
        ' Nodes.Item(0) needs a root node. Tjhz_3 calls this only after its own Nodes.Count check.
        If Me.TreeViewRoute.Nodes.Item(0).Nodes.Count = 0 Then

            rs = ""
            Return rs
        End If
        For j = 0 To Me.TreeViewRoute.Nodes.Item(0).Nodes.Count - 1
            If Me.TreeViewRoute.Nodes(0).Nodes(j).Checked = True Then
                Flag = Flag + 1
                If Flag = 1 Then
                    l = "where Cardid=" & Me.TreeViewRoute.Nodes(0).Nodes(j).ToolTipText
                    m = " and AddcardNum in ('" & Replace(Me.TreeViewRoute.Nodes(0).Nodes(j).Tag & "", "'", "''") & "'"
                Else
                    l = l & " or Cardid=" & Me.TreeViewRoute.Nodes(0).Nodes(j).ToolTipText
                    m = m & " , '" & Replace(Me.TreeViewRoute.Nodes(0).Nodes(j).Tag & "", "'", "''") & "'"
                End If
            End If

        Next
        ' The closing parenthesis is added unconditionally. The no-check and all-checked cases
        ' below then discard the result.
        m = m & ")"
        rs = m
        If Flag = Me.TreeViewRoute.Nodes(0).Nodes.Count Then
            m = ""
            rs = ""

        End If

        If Flag = 0 Then
            m = ""
            rs = ""
        End If

        Return rs


    End Function

    ''' <summary>
    ''' Checking or unchecking a node sets the same state on its children. Each child assignment
    ''' raises this handler again, so the change passes down the whole subtree. The final ExpandAll
    ''' re-expands whatever Collapse just closed.
    ''' </summary>
    Private Sub TreeViewRoute_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterCheck
        If e.Node.Checked Then    '先找到當前節點，并看它是否展開，沒有展開
            For Each nd As TreeNode In e.Node.Nodes
                nd.Checked = True
            Next
            e.Node.Expand()                     '若沒有展開的話設置為展開
        Else
            For Each nd As TreeNode In e.Node.Nodes
                nd.Checked = False
            Next
            e.Node.Collapse(False)

        End If
        TreeViewRoute.ExpandAll()
    End Sub

    ''' <summary>
    ''' Hiding on mouse leave makes the tree act like a drop-down that comboxCheckpoint choice 1
    ''' opens.
    ''' </summary>
    Private Sub TreeViewRoute_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewRoute.MouseLeave
        Me.TreeViewRoute.Visible = False
    End Sub

End Class
