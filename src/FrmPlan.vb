' Shows and edits the running plan of the route picked in a tree. Route names come from the route
' table, and picking one reads the plan's fortype to choose between the daily grid on tab 0 and
' the data-bound weekly grid on tab 1. The daily grid is filled row by row from the plan or
' sequencePlan table, as the two check boxes decide. The weekly grid is bound to a DataTable
' queried per weekday. Time edits, person picks from the context menu and the two delete buttons
' write straight back to the database by each row's hidden id in column 6. The route id is shared
' through myGrid, and the edit and delete handlers rely on the SelectionChanged handlers having
' already stored the current row and column.
Imports System.Resources
Imports System.Threading
Imports System.Globalization
Imports System.Windows.Forms

Public Class FrmPlan

    ''' <summary>
    ''' Looks up the localized UI strings by key; lookups follow the thread's UI culture, which
    ''' FrmPlan_Load sets before reading any of them.
    ''' </summary>
    Dim rm = New ResourceManager("quadano.FrmPlan", System.Reflection.Assembly.GetExecutingAssembly())
    ''' <summary>
    ''' mySelRow and mySelCol hold DataGridView2's current cell, and mySelRow0 and mySelCol0 hold
    ''' DataGridView1's. The SelectionChanged handlers write them, and the edit, delete and
    ''' person-pick handlers read them. They fall back to 0 when no cell is current.
    ''' </summary>
    Private mySelRow As Integer, mySelCol As Integer, mySelRow0 As Integer, mySelCol0 As Integer
    ' The table tab 0's grid was read from (loadPlan_D): "plan" or "sequencePlan".
    Private Planfor As String
    ''' <summary>
    ''' Holds the text box of the cell being edited in either grid, so Cells_KeyPress can be
    ''' attached to filter what is typed.
    ''' </summary>
    Public EditCell As DataGridViewTextBoxEditingControl

    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    Public Sub a()
        InitializeComponent()
    End Sub


    Private Sub FrmPlan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rs As ADODB.Recordset
        Dim sql As String
        Dim Printf As String
        Dim i As Integer
        ' Centres the form on the primary screen before it is shown.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Dim strlanguage As String = ""
        Me.Icon = FrmMain.Icon

        Dim mylanguage As String
        ' The configured language name becomes the thread's UI culture, so every rm.getstring call
        ' below returns text for that language; a name CultureInfo does not recognise makes its
        ' constructor throw.
        mylanguage = ConnDB.GetConfigInfo("system", "Language", strlanguage, "myconfig.xml")

        Thread.CurrentThread.CurrentUICulture = New CultureInfo(mylanguage)
        Me.Text = rm.getstring("str0") '运行计划
        tsbtnPlanadd.Text = rm.getstring("str1") '新增
        ToolStripButton2.Text = rm.getstring("str2") '帮助
        ToolStripButton3.Text = rm.getstring("str3") '上移
        ToolStripButton4.Text = rm.getstring("str4") '下移
        Label3.Text = rm.getstring("str5") '周运行计划表
        Label4.Text = rm.getstring("str6") '按排序显示
        TabControl1.TabPages.Item(0).Text = rm.getstring("str7")
        TabControl1.TabPages.Item(1).Text = rm.getstring("str8")
        btnweek1.Text = rm.getstring("str35") '周一
        btnweek2.Text = rm.getstring("str36") '周二
        btnweek3.Text = rm.getstring("str37") '周三
        btnweek4.Text = rm.getstring("str38") '周四
        btnweek5.Text = rm.getstring("str39") '周五
        btnweek6.Text = rm.getstring("str40") '周六
        btnweek7.Text = rm.getstring("str41") '周日
        btnAll.Text = rm.getstring("str42") '显示全部
        tbtnPrint.Text = rm.getstring("str43") '打印
        ' Column 6 of each grid keeps the row's primary key hidden; every update and delete in
        ' this form finds its record through that column.
        DataGridView1.Columns.Add("1", rm.getstring("str9"))
        DataGridView1.Columns.Add("2", rm.getstring("str10"))
        DataGridView1.Columns.Add("3", rm.getstring("str11"))
        DataGridView1.Columns.Add("4", rm.getstring("str12"))
        DataGridView1.Columns.Add("5", rm.getstring("str13"))
        DataGridView1.Columns.Add("6", rm.getstring("str14"))
        DataGridView1.Columns.Add("7", "id")
        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(0).Width = 40
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).Width = 80
        DataGridView1.Columns(4).Width = 60
        DataGridView1.Columns(5).Width = 120
        DataGridView1.Columns(6).Visible = False

        ' These headers do not last, because loadPlanWeek clears the columns and rebinds
        ' DataGridView2 to a DataTable whose column names come from the query aliases.
        DataGridView2.Columns.Add("1", rm.getstring("str15"))
        DataGridView2.Columns.Add("2", rm.getstring("str16"))
        DataGridView2.Columns.Add("3", rm.getstring("str17"))
        DataGridView2.Columns.Add("4", rm.getstring("str18"))
        DataGridView2.Columns.Add("5", rm.getstring("str19"))
        DataGridView2.Columns.Add("6", rm.getstring("str20"))
        DataGridView2.Columns.Add("7", "id")
        DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns(0).Width = 40
        DataGridView2.Columns(1).Width = 40
        DataGridView2.Columns(2).Width = 80
        DataGridView2.Columns(3).Width = 80
        DataGridView2.Columns(4).Width = 80
        DataGridView2.Columns(5).Width = 60
        DataGridView2.Columns(6).Visible = False

        ' A Print setting of "0" hides the print button; any other value leaves it visible.
        Printf = ConnDB.GetConfigInfo("system", "Print", strlanguage, "myconfig.xml")
        If Printf = "0" Then
            tbtnPrint.Visible = False
        End If


        ' LoadRoute selects the first route, which raises AfterSelect and loads that route's plan
        ' before the person menu below is built.
        LoadRoute()
        rs = New ADODB.Recordset
        ctmsPman.ImageList = ImageList1
        ' Each card holder becomes one context-menu item, added in cardid order, whose Tag keeps
        ' the cardid that ctmsPman_ItemClicked later writes into pmanid.
        sql = "select * from pmaninfo order by cardid"
        rs.Open(sql, ConnDB.conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            For i = 0 To rs.RecordCount - 1
                ctmsPman.Items.Add(rs.Fields("cardname").Value)
                ctmsPman.Items(i).Tag = rs.Fields("cardid").Value
                ctmsPman.Items(i).ImageIndex = 4
                rs.MoveNext()
            Next i
        End If
        rs.Close()


        rs = Nothing
        ' When myPlanDelorAdd is False the whole toolbar is disabled, so adding, deleting and
        ' printing are unavailable.
        ToolStrip1.Enabled = myPlanDelorAdd
    End Sub

    Public Sub LoadRoute()
        Dim i As Int32
        Dim rs As New ADODB.Recordset
        Dim rsqqq As New ADODB.Recordset
        Dim sql As String
        ' Each route becomes a top-level node: Text holds routename and ToolTipText holds RouteId,
        ' the key every other method reads back from the selected node.
        sql = "select * from  route order by routeid"
        rs.Open(sql, ConnDB.conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then
            For i = 1 To rs.RecordCount
                TreeViewRoute.Nodes.Add(rs.Fields("routename").Value)
                TreeViewRoute.Nodes(i - 1).ToolTipText = rs.Fields("RouteId").Value
                rs.MoveNext()
            Next
        End If
        rs.Close()

        rs = Nothing
        rsqqq = Nothing
        ' Selecting the first node raises AfterSelect, which loads its plan; with no routes
        ' nothing is selected and the grids stay empty.
        If TreeViewRoute.Nodes.Count = 0 Then
        Else
            TreeViewRoute.SelectedNode = TreeViewRoute.Nodes(0)
        End If
    End Sub
    Private Sub TreeViewRoute_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterSelect
        Dim mastId As String

        ' A node without a RouteId in its ToolTipText, or no selection at all, falls back to
        ' myGrid, the last route id stored. A real id also updates myGrid, so later PlanGx(myGrid)
        ' refreshes reach the same route.
        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        If Not TreeViewRoute.SelectedNode Is Nothing Then
            If TreeViewRoute.SelectedNode.ToolTipText = "" Then
                mastId = myGrid
            Else
                mastId = TreeViewRoute.SelectedNode.ToolTipText
                myGrid = mastId
            End If
        Else
            mastId = myGrid
        End If

        ' In VB, comparing with Nothing is also true for an empty string, so a blank id stops here
        ' as well.
        If mastId = Nothing Then Exit Sub
        PlanGx(mastId)
    End Sub

    Public Sub PlanGx(ByVal NGouteId As String)
        Dim rs As ADODB.Recordset
        Dim strType As String

        ' Any database error jumps to err and is shown in a message box instead of propagating to
        ' the caller.
        On Error GoTo err
        rs = New ADODB.Recordset
        strType = ""
        If NGouteId = "" Then Exit Sub

        ' Only the first plan row of the route decides the mode, "D" for the daily tab and "W" for
        ' the weekly tab. The route id is concatenated as a number, so it must be numeric text.
        rs.Open("select fortype from [plan] where routeid= " & NGouteId, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            strType = rs.Fields("fortype").Value
        Else
            ' With no plan rows both grids are emptied, and no tab switch or reload happens.
            DataGridView1.Rows.Clear()
            DataGridView2.DataSource = Nothing
        End If
        rs.Close()

        If strType = "D" Then
            ' Changing SelectedIndex raises TabControl1_SelectedIndexChanged, which loads the same
            ' view; the direct call below covers the case where that tab was already selected and
            ' no event fires.
            TabControl1.SelectedIndex = 0
            loadPlan_D()
        ElseIf strType = "W" Then
            TabControl1.SelectedIndex = 1
            DataGridView2.DataSource = Nothing
            ' Weekly mode opens on weekday value 2, the same value btnweek1 passes.
            Call loadPlanWeek("2")
        End If

        rs = Nothing
        Exit Sub
err:
        MessageBox.Show(Err.Description, rm.getstring("str21"), MessageBoxButtons.OK, MessageBoxIcon.Stop)
    End Sub


    Public Sub loadPlan_D()
        Dim sql As String
        Dim i As Int32
        Dim j As Int32
        Dim qqqNextday As String '加次日
        Dim forTypeNum As Integer
        Dim stime As String
        Dim etime As String
        Dim k As Integer
        Dim cardid As Integer
        Dim cardname As String
        Dim planname As String
        Dim rs As New ADODB.Recordset
        DataGridView1.Rows.Clear()
        ' Planfor keeps its previous value when neither box is checked; the checkbox handlers set
        ' the two boxes to opposite states.
        If ChkPlanD.Checked = True Then
            Planfor = "plan"
        End If
        If ChkShunxu.Checked = True Then
            Planfor = "sequencePlan"
        End If

        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub

        ' Same route choice as AfterSelect; planname is set only when the node carries a RouteId,
        ' so rows loaded through the myGrid fallback get an empty route-name cell.
        If Not TreeViewRoute.SelectedNode Is Nothing Then
            If TreeViewRoute.SelectedNode.ToolTipText = "" Then
                k = myGrid
            Else
                k = TreeViewRoute.SelectedNode.ToolTipText
                myGrid = k
                planname = TreeViewRoute.SelectedNode.Text
            End If
        Else
            k = myGrid
        End If


        ' Planfor names the table in both FROM and the join, so plan and sequencePlan must share
        ' the PmanID, RouteId, ForType, Id and time columns; rows whose PmanID has no pmaninfo
        ' card are dropped by the inner join.
        sql = "SELECT * from  [" & Planfor & "] INNER JOIN [pmaninfo] on [" & Planfor & "].PmanID=[pmaninfo].CardId  where [RouteId]= " & k & " and ForType='D' order by [id]"
        rs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.RecordCount > 0 Then

            For j = 1 To rs.RecordCount
                ' Nextday = 1 puts the str20 text in column 4; any other value leaves it blank.
                If rs.Fields("Nextday").Value = 1 Then
                    qqqNextday = rm.getstring("str20") '次日
                Else
                    forTypeNum = rs.Fields("fortypenum").Value
                    qqqNextday = ""
                End If
                ' With MySql = "SQL" the times are taken as stored. Otherwise they are formatted
                ' to HH:mm, for example 08:30, and a null end time is left blank.
                If MySql = "SQL" Then
                    stime = rs.Fields("Stime").Value
                    etime = rs.Fields("etime").Value & ""
                Else
                    stime = Format(rs.Fields("Stime").Value, "HH:mm")
                    etime = If(IsDBNull(rs.Fields("Etime").Value), "", Format(rs.Fields("Etime").Value, "HH:mm"))
                End If
                ' i counts rows added in this call, so column 0 shows 1, 2, 3 in id order, and row
                ' i-1 is the row just added after the Clear above.
                i = i + 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows(i - 1).Cells(0).Value = i
                DataGridView1.Rows(i - 1).Cells(5).Value = planname
                DataGridView1.Rows(i - 1).Cells(6).Value = rs.Fields("Id").Value '主键
                DataGridView1.Rows(i - 1).Cells(1).Value = stime
                ' End times are shown only for the daily plan. In sequence mode column 2 stays
                ' empty, so DataGridView1_CellEndEdit skips such a row until an end time is typed
                ' into it.
                If ChkPlanD.Checked = True Then
                    DataGridView1.Rows(i - 1).Cells(2).Value = etime
                End If
                cardid = rs.Fields("Pmanid").Value
                If cardid = 0 Then cardname = "Admin"
                cardname = rs.Fields("cardname").Value
                DataGridView1.Rows(i - 1).Cells(3).Value = cardname
                DataGridView1.Rows(i - 1).Cells(4).Value = qqqNextday

                rs.MoveNext()
            Next

        End If
        rs.Close()

        ' Columns 0, 4, 5 and 6 are locked, leaving the start time, end time and person columns
        ' editable.
        DataGridView1.Columns(6).ReadOnly = True
        DataGridView1.Columns(4).ReadOnly = True
        DataGridView1.Columns(5).ReadOnly = True
        DataGridView1.Columns(0).ReadOnly = True

        ' Re-applies the highlight to the selected route, in the colours TreeViewRoute_Leave also
        ' uses, after BeforeSelect cleared the previous node's colours.
        TreeViewRoute.SelectedNode = TreeViewRoute.Nodes(TreeViewRoute.SelectedNode.Index)
        TreeViewRoute.Nodes(TreeViewRoute.SelectedNode.Index).BackColor = System.Drawing.Color.CadetBlue
        TreeViewRoute.Nodes(TreeViewRoute.SelectedNode.Index).ForeColor = System.Drawing.Color.White
    End Sub

    Private Sub FrmPlan_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Fixed margins keep the tab control, the tree and the weekly grid stretched to the form's
        ' current size.
        TabControl1.Width = Me.Width - TabControl1.Left - 20
        TabControl1.Height = Me.Height - TabControl1.Top - 45
        TabPage2.Height = Me.Height
        TreeViewRoute.Height = Me.Height - TreeViewRoute.Top - 45
        DataGridView2.Width = Me.Width - TabControl1.Left - 85
        DataGridView2.Height = Me.Height - DataGridView2.Top - 160
    End Sub


    Private Sub tsbtnPlanadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPlanadd.Click
        Dim Aa As New FrmPlanAdd
        ' With no routes a warning is shown. Otherwise the add form gets the selected route's name
        ' and runs modally, and PlanGx(myGrid) reloads once it closes so new rows appear.
        If TreeViewRoute.Nodes.Count = 0 Then
            MessageBox.Show(rm.getstring("str22"), rm.getstring("str21"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Aa.TextBox1.Text = TreeViewRoute.SelectedNode.Text
            Aa.ShowDialog()
            PlanGx(myGrid)
        End If
    End Sub

    Private Sub TreeViewRoute_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewRoute.BeforeSelect
        ' Clears the colours of the node about to lose selection; loadPlan_D and
        ' TreeViewRoute_Leave paint the new one.
        If Not TreeViewRoute.SelectedNode Is Nothing Then
            TreeViewRoute.SelectedNode.BackColor = System.Drawing.Color.Empty
            TreeViewRoute.SelectedNode.ForeColor = System.Drawing.Color.Black
        End If
    End Sub

    Private Sub ChkPlanD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPlanD.CheckedChanged
        ' Each check box sets the other to the opposite state, which raises the other handler.
        ' That handler sets this box to the value it already has, so no further events fire and
        ' both handlers reload through PlanGx.
        On Error GoTo lineA
        If ChkPlanD.Checked = True Then
            ChkShunxu.Checked = False
        Else
            ChkShunxu.Checked = True
        End If
        PlanGx(myGrid)

lineA:
    End Sub

    Private Sub ChkShunxu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkShunxu.CheckedChanged
        ' Errors here are ignored line by line, whereas ChkPlanD_CheckedChanged jumps to its end
        ' on the first error.
        On Error Resume Next
        If ChkShunxu.Checked = True Then
            ChkPlanD.Checked = False
        Else
            ChkPlanD.Checked = True
        End If
        PlanGx(myGrid)
    End Sub

    ''' <summary>
    ''' btnweek1 to btnweek6 pass 2 to 7 and btnweek7 passes 1, matching the stored ForTypeNum
    ''' values that loadPlanWeek shows as days 1 to 7.
    ''' </summary>
    Private Sub btnweek1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnweek1.Click
        Call loadPlanWeek("2")
    End Sub
    Public Sub loadPlanWeek(ByVal Week As String)
        ' This local Planfor shadows the field, so the weekly view always reads the plan table
        ' whatever the check boxes say.
        Dim Planfor As String
        Dim mastId As String
        Dim strplanname As String
        strplanname = ""
        Dim strsql As String
        Planfor = "plan"

        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub

        ' strplanname is filled only when the selected node carries a RouteId; it becomes a
        ' literal column in the query.
        If Not TreeViewRoute.SelectedNode Is Nothing Then
            If TreeViewRoute.SelectedNode.ToolTipText = "" Then
                mastId = myGrid
            Else
                mastId = TreeViewRoute.SelectedNode.ToolTipText
                myGrid = mastId
                strplanname = TreeViewRoute.SelectedNode.Text
            End If
        Else
            mastId = myGrid
        End If

        ' Opens a separate OleDb connection from ConnDB.constr instead of using the ADODB
        ' connection the rest of the form uses, and closes it at the end.
        Dim command As New System.Data.OleDb.OleDbCommand()
        Dim dataAdapter As New System.Data.OleDb.OleDbDataAdapter()
        Dim dataTable As System.Data.DataTable
        Dim ds As New DataSet
        Dim conn As New System.Data.OleDb.OleDbConnection(ConnDB.constr)
        conn.Open()
        ' Week "All" drops the weekday filter. Any other value is spliced in as ForTypeNum=Week,
        ' so it must be a number.
        If Week = "All" Then
            ' Both dialects build the same seven columns: weekday, start, end, card name, next-day
            ' text, route name and plan.id. ForTypeNum 1 is shown as 7 and any n above 1 as n-1,
            ' so stored 2 shows as 1 and stored 1 as 7. The route name is quoted with its single
            ' quotes doubled. The SQL branch returns times as stored, while the other formats them
            ' to HH:mm.
            If MySql = "SQL" Then
                strsql = "SELECT  (CASE  WHEN ForTypeNum =1 THEN 7  when ForTypeNum>1 then ForTypeNum-1 END) [" & rm.getstring("str23") & "] , ([Stime]) as [" & rm.getstring("str24") & "], ([etime]) as [" & rm.getstring("str25") & "],pmaninfo.cardname as [" & rm.getstring("str26") & "], (CASE  WHEN nextday=1 THEN '" & rm.getstring("str27") & "'   END)  " & rm.getstring("str27") & "   ,'" & Replace(strplanname, "'", "''") & "'as [" & rm.getstring("str28") & "],[plan].id from  [" & Planfor & "] INNER JOIN [pmaninfo] on [" & Planfor & "].PmanID=[pmaninfo].CardId  where [RouteId]= " & mastId & "   order by [id]"
            Else
                strsql = "SELECT  iif(ForTypeNum =1,7  ,iif(ForTypeNum>1,ForTypeNum-1 ))  as [" & rm.getstring("str23") & "] ,format([Stime],'HH:mm') as [" & rm.getstring("str24") & "],  format([etime] ,'HH:mm') as [" & rm.getstring("str25") & "],pmaninfo.cardname as [" & rm.getstring("str26") & "], iif(nextday=1,'" & rm.getstring("str27") & "')as [" & rm.getstring("str27") & "] , '" & Replace(strplanname, "'", "''") & "'as " & rm.getstring("str28") & ",plan.id from  [" & Planfor & "] INNER JOIN [pmaninfo] on [" & Planfor & "].PmanID=[pmaninfo].CardId  where [RouteId]= " & mastId & "   order by [id]"
            End If
        Else
            If MySql = "SQL" Then
                strsql = "SELECT  (CASE  WHEN ForTypeNum =1 THEN 7  when ForTypeNum>1 then ForTypeNum-1 END) [" & rm.getstring("str23") & "] , ([Stime]) as [" & rm.getstring("str24") & "], ([etime]) as [" & rm.getstring("str25") & "],pmaninfo.cardname as [" & rm.getstring("str26") & "], (CASE  WHEN nextday=1 THEN '" & rm.getstring("str27") & "'   END)  " & rm.getstring("str27") & "   ,'" & Replace(strplanname, "'", "''") & "'as [" & rm.getstring("str28") & "],[plan].id from  [" & Planfor & "] INNER JOIN [pmaninfo] on [" & Planfor & "].PmanID=[pmaninfo].CardId  where [RouteId]= " & mastId & " and ForTypeNum=" & Week & " order by [id]"
            Else
                strsql = "SELECT  iif(ForTypeNum =1,7  ,iif(ForTypeNum>1,ForTypeNum-1 ))  as [" & rm.getstring("str23") & "] ,format([Stime],'HH:mm') as [" & rm.getstring("str24") & "],  format([etime] ,'HH:mm') as [" & rm.getstring("str25") & "],pmaninfo.cardname as [" & rm.getstring("str26") & "], iif(nextday=1,'" & rm.getstring("str27") & "')as [" & rm.getstring("str27") & "] , '" & Replace(strplanname, "'", "''") & "'as " & rm.getstring("str28") & ",plan.id from  [" & Planfor & "] INNER JOIN [pmaninfo] on [" & Planfor & "].PmanID=[pmaninfo].CardId  where [RouteId]= " & mastId & " and ForTypeNum=" & Week & " order by [id]"
            End If
        End If
        command.CommandText = strsql
        command.Connection = conn
        ' Clearing the columns drops the ones added in FrmPlan_Load, so the grid regenerates them
        ' from the DataTable. The widths and flags below then address them by position 0 to 6 in
        ' query order.
        DataGridView2.Columns.Clear()
        dataAdapter = New System.Data.OleDb.OleDbDataAdapter(command)
        dataTable = New DataTable()
        dataAdapter.Fill(dataTable)
        DataGridView2.DataSource = dataTable
        DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns(0).Width = 40
        DataGridView2.Columns(1).Width = 80
        DataGridView2.Columns(2).Width = 80
        DataGridView2.Columns(3).Width = 80
        DataGridView2.Columns(4).Width = 40
        DataGridView2.Columns(5).Width = 100
        ' Column 6 is plan.id, hidden but read by the edit, delete and person-pick handlers.
        DataGridView2.Columns(6).Visible = False

        ' Only the two time columns stay editable; the person in column 3 is changed through the
        ' context menu instead.
        DataGridView2.Columns(6).ReadOnly = True
        DataGridView2.Columns(4).ReadOnly = True
        DataGridView2.Columns(5).ReadOnly = True
        DataGridView2.Columns(0).ReadOnly = True
        DataGridView2.Columns(3).ReadOnly = True

        conn.Close()
    End Sub

    Private Sub btnweek2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnweek2.Click
        Call loadPlanWeek("3")
    End Sub

    Private Sub btnweek3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnweek3.Click
        Call loadPlanWeek("4")
    End Sub

    Private Sub btnweek4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnweek4.Click
        Call loadPlanWeek("5")
    End Sub

    Private Sub btnweek5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnweek5.Click
        Call loadPlanWeek("6")
    End Sub

    Private Sub btnweek6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnweek6.Click
        Call loadPlanWeek("7")
    End Sub

    Private Sub btnweek7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnweek7.Click
        Call loadPlanWeek("1")
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Switching tabs reloads the chosen view for the selected route: the daily grid, or the
        ' weekly grid starting at weekday value 2.
        Select Case TabControl1.SelectedIndex

            Case 0 '日运行
                Call loadPlan_D()

            Case 1 '周运行
                Call loadPlanWeek("2")

        End Select

    End Sub


    Private Sub TreeViewRoute_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeViewRoute.Leave
        ' Keeps the selected route painted when focus moves away from the tree, for example into a
        ' grid.
        If TreeViewRoute.Nodes.Count > 0 Then
            TreeViewRoute.SelectedNode.BackColor = System.Drawing.Color.CadetBlue
            TreeViewRoute.SelectedNode.ForeColor = System.Drawing.Color.White
        End If
    End Sub

    Private Sub DataGridView2_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        Dim ids As String
        Dim fieldname As String
        Dim rs As New ADODB.Recordset
        Dim id As Int64
        Dim sql As String
        Dim shiyanxi As String
        ' Edits made under the "C" login level are left on screen but never written to the
        ' database.
        If LoginJiBie = "C" Then Exit Sub
        ' The row comes from mySelRow, stored by SelectionChanged, not from e. A row whose end
        ' time in column 2 is empty, or whose start time is null, is not saved.
        ids = DataGridView2.Rows(mySelRow).Cells(2).Value
        If ids = "" Then Exit Sub
        If IsDBNull(DataGridView2.Rows(mySelRow).Cells(1).Value) Then Exit Sub '只能内容为修改
        id = DataGridView2.Rows(mySelRow).Cells(6).Value '主键
        If mySelCol = 4 Then
            If IsDBNull(DataGridView2.Rows(mySelRow).Cells(mySelCol).Value) Then Exit Sub
        End If

        ' Only the start time (column 1) and end time (column 2) are written, and only when the
        ' text is exactly five characters, such as 08:30. A value like 8:30 is rejected with a
        ' message, and the database keeps its old value while the grid shows the new one.
        shiyanxi = DataGridView2.Rows(mySelRow).Cells(mySelCol).Value
        Select Case mySelCol
            Case 1 '开始时间
                If Len(shiyanxi) <> 5 Then
                    MessageBox.Show(rm.getstring("str30"), rm.getstring("str21"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                fieldname = "Stime" '开始时间
                ' The value is stored by plan id with its single quotes doubled; the weekly grid
                ' always writes to the plan table.
                sql = "update [plan] set " & fieldname & "='" & Replace(shiyanxi, "'", "''") & "' where id=" & id
                conn.Execute(sql)
            Case 2 '结束时间
                If Len(shiyanxi) <> 5 Then
                    MessageBox.Show(rm.getstring("str30"), rm.getstring("str21"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                fieldname = "Etime" '结束时间
                sql = "update [plan] set " & fieldname & "='" & Replace(shiyanxi, "'", "''") & "' where id=" & id
                conn.Execute(sql)
            Case 3 '负责人

            Case 4 '内容

        End Select

    End Sub
    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        On Error GoTo lineA
        ' CurrentCell is Nothing when the grid has no current cell, which raises an error and
        ' sends the indices back to 0.
        mySelRow = DataGridView2.CurrentCell.RowIndex
        mySelCol = DataGridView2.CurrentCell.ColumnIndex
        If myPlanDelorAdd = False Then
            mySelRow0 = 0
            mySelCol0 = 0
        End If
        Exit Sub
lineA:
        mySelCol = 0
        mySelRow = 0
    End Sub
    Private Sub ctmsPman_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctmsPman.ItemClicked
        Dim id As String
        Dim L0 As String
        Dim planid As String
        ' The picked item's Text replaces the name in column 3, and its Tag, the cardid, is
        ' written to pmanid of the row's record. Nothing happens unless the active tab's grid has
        ' its current cell in column 3.
        Select Case TabControl1.SelectedIndex
            Case 0
                If DataGridView1.CurrentCell.ColumnIndex = 3 Then
                    DataGridView1.Rows(mySelRow0).Cells(3).Value = (e.ClickedItem.Text)
                    id = DataGridView1.Rows(mySelRow0).Cells(6).Value
                    L0 = e.ClickedItem.Tag
                    ' The daily tab updates the table Planfor names, the same one loadPlan_D read
                    ' from.
                    planid = "update [" & Planfor & "] set  [" & Planfor & "].pmanid= " + L0 + "  where   [" & Planfor & "].id=" & CStr(id) + ""
                    conn.Execute(planid)
                End If
            Case 1
                If DataGridView2.CurrentCell.ColumnIndex = 3 Then
                    DataGridView2.Rows(mySelRow).Cells(3).Value = (e.ClickedItem.Text)
                    id = DataGridView2.Rows(mySelRow).Cells(6).Value
                    L0 = e.ClickedItem.Tag
                    planid = "update [plan] set  [plan].pmanid= " + L0 + "  where   [plan].id=" & CStr(id) + ""
                    conn.Execute(planid)
                End If
        End Select
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Shows the str30 text, the same string the weekly grid uses for its time-format error.
        MessageBox.Show(rm.getstring("str30"), rm.getstring("str21"), MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' After confirmation, deletes the selected row's record by its id and removes the row from
        ' the grid. A selected row index of 0 counts as no selection, so the first row is never
        ' deleted here.
        If MessageBox.Show(rm.getstring("str31"), rm.getstring("str21"), MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If
        Dim i As String
        Select Case TabControl1.SelectedIndex
            Case 0
                If mySelRow0 = 0 Then Exit Sub
                i = " delete  from [" & Planfor & "] where id=" & DataGridView1.Rows(mySelRow0).Cells(6).Value
                conn.Execute(i)
                DataGridView1.Rows.RemoveAt(mySelRow0)
            Case 1
                If mySelRow = 0 Then Exit Sub
                i = " delete  from [plan] where id=" & DataGridView2.Rows(mySelRow).Cells(6).Value
                conn.Execute(i)
                ' The weekly grid is data-bound, so the row is removed by deleting its DataRowView
                ' from the bound table rather than through Rows.RemoveAt.
                CType(DataGridView2.Rows(mySelRow).DataBoundItem, DataRowView).Delete()
        End Select

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' After confirmation, deletes every row shown in the active tab, both from the database
        ' and from the grid.
        If MessageBox.Show(rm.getstring("str31"), rm.getstring("str21"), MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If
        Dim i As Integer
        Dim j As String
        Select Case TabControl1.SelectedIndex
            Case 0
                If DataGridView1.Rows.Count = 0 Then Exit Sub
                ' Walking from the last index down keeps the indices still to visit valid while
                ' rows are removed.
                For i = DataGridView1.Rows.Count - 1 To 0 Step -1
                    j = " delete  from [" & Planfor & "] where id=" & DataGridView1.Rows(i).Cells(6).Value
                    conn.Execute(j)
                    DataGridView1.Rows.RemoveAt(i)
                Next i
            Case 1
                If DataGridView2.Rows.Count = 0 Then Exit Sub
                For i = DataGridView2.Rows.Count - 1 To 0 Step -1
                    j = " delete  from [plan] where id=" & DataGridView2.Rows(i).Cells(6).Value
                    conn.Execute(j)
                    CType(DataGridView2.Rows(i).DataBoundItem, DataRowView).Delete()
                Next i
        End Select

    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim ids As String
        Dim fieldname As String
        Dim rs As New ADODB.Recordset
        Dim id As Int64
        Dim sql As String
        Dim shiyanxi As String
        ' Same rules as DataGridView2_CellEndEdit, but the row and column come from mySelRow0 and
        ' mySelCol0, and the update targets the table named by Planfor, so sequence-mode edits go
        ' to sequencePlan.
        If LoginJiBie = "C" Then Exit Sub
        ids = DataGridView1.Rows(mySelRow0).Cells(2).Value
        If ids = "" Then Exit Sub
        If IsDBNull(DataGridView1.Rows(mySelRow0).Cells(1).Value) Then Exit Sub '只能内容为修改

        id = DataGridView1.Rows(mySelRow0).Cells(6).Value '主键

        If mySelCol = 4 Then
            If IsDBNull(DataGridView1.Rows(mySelRow0).Cells(mySelCol0).Value) Then Exit Sub
        End If

        shiyanxi = DataGridView1.Rows(mySelRow0).Cells(mySelCol0).Value

        Select Case mySelCol0
            Case 1 '开始时间
                ' A time must be exactly five characters, for example 12:05, or str29 is shown and
                ' nothing is written.
                If Len(shiyanxi) <> 5 Then
                    MessageBox.Show(rm.getstring("str29"), rm.getstring("str21"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                fieldname = "Stime" '开始时间
                sql = "update [" & Planfor & "] set " & fieldname & "='" & Replace(shiyanxi, "'", "''") & "' where id=" & id
                conn.Execute(sql)
            Case 2 '结束时间
                If Len(shiyanxi) <> 5 Then
                    MessageBox.Show(rm.getstring("str29"), rm.getstring("str21"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                fieldname = "Etime" '结束时间
                sql = "update [" & Planfor & "] set " & fieldname & "='" & Replace(shiyanxi, "'", "''") & "' where id=" & id
                conn.Execute(sql)
            Case 3 '负责人

            Case 4 '内容

        End Select

    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        On Error GoTo lineA
        ' Records DataGridView1's current cell. When myPlanDelorAdd is False both indices are
        ' forced to 0, which the delete button treats as no selection.
        mySelRow0 = DataGridView1.CurrentCell.RowIndex
        mySelCol0 = DataGridView1.CurrentCell.ColumnIndex
        If myPlanDelorAdd = False Then
            mySelRow0 = 0
            mySelCol0 = 0
        End If
        Exit Sub
lineA:
        mySelCol0 = 0
        mySelRow0 = 0
    End Sub


    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        ' Selects the existing text so typing replaces it, and sends the box's key presses through
        ' Cells_KeyPress.
        EditCell = e.Control
        EditCell.SelectAll()
        AddHandler EditCell.KeyPress, AddressOf Cells_KeyPress
    End Sub
    Private Sub Cells_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Accepts only digits, the colon, backspace (Chr(8)) and Enter (Chr(13)). Any other key
        ' beeps and is swallowed by setting KeyChar to Nothing, so 08:30 can be typed but letters
        ' cannot.
        If e.KeyChar <> ":" And e.KeyChar <> Chr(8) And e.KeyChar <> Chr(13) And (e.KeyChar < "0" Or e.KeyChar > "9") Then
            Beep()
            Beep()
            e.KeyChar = Nothing
        End If
    End Sub

    Private Sub DataGridView2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        EditCell = e.Control
        EditCell.SelectAll()
        AddHandler EditCell.KeyPress, AddressOf Cells_KeyPress
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Builds the report form for this form, then refreshes and exports it without showing it.
        Dim rptfrm As New FrmReport_PlanD(Me)

        rptfrm.RefreshReport()
        rptfrm.exlExport()
    End Sub

    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Call loadPlanWeek("All")
    End Sub

    Private Sub tbtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnPrint.Click
        ' Shows the same report form modally.
        Dim rptfrm As New FrmReport_PlanD(Me)
        rptfrm.ShowDialog()
    End Sub
End Class
