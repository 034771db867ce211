' Queries patrol records for one route over whole days, optionally narrowed by patrol person,
' reader and a checked subset of the route's cards, and lists them in DataGridView2 with a running
' number in the first column. Load sets the UI culture, fills the route, card-tree and person
' lists, and adds six placeholder columns. OldRecordCX_Cardinfo builds the SELECT from the control
' values, keeps the text in myReportStr1, and binds a newly filled DataTable in place of the
' placeholders. SelectionChanged keeps the current row in mySelRow0. The delete handler uses that
' row to remove the matching PatrolTime record and then the bound row.
Imports ADODB

Public Class FrmRecordList
    ''' <summary>
    ''' Row and column of the grid's current cell, written by DataGridView2_SelectionChanged and
    ''' reset to 0 there when myPlanDelorAdd is False or there is no current cell; mySelRow0 picks
    ''' the row that DeleteRecordToolStripMenuItem_Click removes.
    ''' </summary>
    Dim mySelRow0 As Integer
    Dim mySelCol0 As Integer
    ''' <summary>
    ''' GetString looks strings up under the thread's CurrentUICulture at call time, so creating the
    ''' manager here works with the culture that Load sets later from myconfig.xml.
    ''' </summary>
    Dim rm = New Resources.ResourceManager("quadano.FrmRecordList", System.Reflection.Assembly.GetExecutingAssembly)
    ''' <summary>
    ''' The first toolbar button runs the record query with the current filter settings.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        OldRecordCX_Cardinfo()
    End Sub
    ''' <summary>
    ''' Errors in the ADODB lookups, the SQL text or the OleDb fill jump to L0 and are shown in a
    ''' message box. The grid is only rebuilt after the ADODB test run of the final query succeeds.
    ''' </summary>
    Public Sub OldRecordCX_Cardinfo()

        On Error GoTo L0

        Dim sql As String
        Dim rst As New ADODB.Recordset
        Dim stime As Date, etime As Date
        Dim SqlStr As String
        Dim MachineNum As Integer
        Dim strFilter As String
        Dim OrderStr As String
        Dim orderBySQL As String
        Dim table1 As DataTable
        Dim datAdap As OleDb.OleDbDataAdapter
        Dim sqlcom As OleDb.OleDbCommand
        Dim Myconn As OleDb.OleDbConnection
        Dim dset As DataSet
        Dim i As Integer

        ' Both ends are widened to whole days: a start of 2014-03-20 15:21 becomes 2014-03-20
        ' 00:00:00, and the end date becomes 23:59:59 of its day, so BETWEEN covers every picked
        ' day.
        stime = Format(DTPStime.Value, "yyyy-MM-dd 00:00:00")    '将时间设置为当天的00点
        etime = Format(DTPEtime.Value, "yyyy-MM-dd 23:59:59")

        strFilter = ""
        ' Single quotes in user text are doubled, here and in every filter below, so each value
        ' stays one SQL string literal.
        sql = "select RouteId from route where RouteName='" & Replace(CmbRoute.Text, "'", "''") & "'"
        rst.Open(sql, conn, 1, 1)
        If rst.RecordCount > 0 Then
            MachineNum = rst("RouteID").Value
        End If
        rst.Close()
        ' The card filter is applied only when CheckBox5 is ticked and the checkpoint box shows
        ' "(Custom...)". GetAddCardNums returns an empty string when all or none of the cards are
        ' checked, so then no card restriction is added.
        If CheckBox5.Checked And comboxCheckpoint.Text = "(Custom...)" Then
            strFilter = GetAddCardNums()

        End If

        Dim mystrE As String = ""
        ' The person filter compares against the name text stored in PatrolTime.PmanName, not an
        ' id, so it matches only when ComboPman.Text equals that name exactly.
        If chkPerson.Checked And ComboPman.Text <> "" Then
            mystrE = " and PatrolTime.PmanName= '" & Replace(ComboPman.Text, "'", "''") & "'"
        End If

        Dim nMachineNumber As Object = ""
        Dim strMachineNum As String
        ' The chosen reader name is turned into its MachineNumber. For example, a reader with
        ' MachineNumber 3 gives " and PatrolTime.MachineNumber=3". If no MachineInfo row matches,
        ' reading the field raises an error that L0 reports.
        If chkReaderNum.Checked And comboxReaderNum.Text <> "" Then
            strMachineNum = "select * from MachineInfo where  " _
                                & "MachineName='" & Replace(comboxReaderNum.Text, "'", "''") & "'"
            rst.Open(strMachineNum, conn, 1, 1)
            nMachineNumber = rst("MachineNumber").Value
            rst.Close()
            nMachineNumber = " and PatrolTime.MachineNumber=" & nMachineNumber & ""
        End If

        ' nMachineNumber starts as an empty Object, so with neither filter set strWhere is empty.
        ' With both set, the person clause comes before the reader clause.
        Dim strWhere As String = mystrE & nMachineNumber


        OrderStr = ""
        ' The sort direction is held only in Button1's caption. Button1_Click toggles the caption
        ' between str12 and str13, and str12 means ascending.
        Select Case Button1.Text
            Case rm.GetString("str12")
                OrderStr = "Asc"
            Case Else
                OrderStr = "Desc"
        End Select


        orderBySQL = ""
        ' The cases match the four captions that LoadLanguage puts into cmbOrderBy. An empty box
        ' and the time caption both sort on the time formatted as yyyy-MM-dd HH:mm:ss, which
        ' orders as text the same way as in time. Text matching no caption leaves orderBySQL
        ' empty.
        Select Case cmbOrderBy.Text
            Case ""
                orderBySQL = "order by format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss') "
            Case rm.GetString("str14")
                orderBySQL = "order by format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss') "
            Case rm.GetString("str15")
                orderBySQL = "order by cardinfo.cardname  "
            Case rm.GetString("str16")
                orderBySQL = "order by machineinfo.machinename  "
            Case rm.GetString("str17")
                orderBySQL = "order by patroltime.PmanName  "
        End Select

        ' MySql = "SQL" selects SQL Server syntax: Convert style 120 and quoted date literals. Any
        ' other value selects Access syntax, with Format() and #...# literals. Both branches
        ' format the bounds with the invariant culture so the digits do not depend on the UI
        ' language. Both return six columns in the order the grid setup below assumes: blank
        ' number, card name, time text, reader name, a constant status string from str22, and
        ' person name.
        If MySql = "SQL" Then

            SqlStr = "SELECT distinct '' as [No.],  cardinfo.cardname ,  Convert(varchar,patroltime.patroltime, 120) as patroltime ,machineinfo.machinename as machinenumber,'" & rm.GetString("str22") & "',patroltime.pmanname AS PmanCardName" & _
             " From cardinfo,pmaninfo, patroltime, Route,status ,machineinfo " & _
             " where  route.routename='" & Replace(CmbRoute.Text, "'", "''") & "' and status.id=patroltime.statusnameid and cardinfo.grid=route.routeid " & _
             " and  patroltime.addcardnum=cardinfo.cardnum  " & _
             " and patroltime.patroltime  BETWEEN   '" & stime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'   AND   '" & etime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' " & _
            " and patroltime.machinenumber= machineinfo.machinenumber" & strWhere & "    " & strFilter & "  order by Convert(varchar,patroltime.patroltime, 120)"
        Else


            SqlStr = "SELECT distinct '' as [No],  cardinfo.cardname as cardname ,  format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss'),machineinfo.machinename as machinenumber,'" & rm.GetString("str22") & "',patroltime.PmanName as pmancardname " & _
            " From cardinfo,pmaninfo, patroltime, Route,status,machineinfo " & _
             " where  route.routename='" & Replace(CmbRoute.Text, "'", "''") & "' and status.id=patroltime.statusnameid and cardinfo.grid=route.routeid " & _
            " and  patroltime.addcardnum=cardinfo.cardnum " & _
             " and    patroltime.patroltime  BETWEEN   #" & stime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#   AND   #" & etime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "# " & _
             " and patroltime.machinenumber= machineinfo.machinenumber" & strWhere & "    " & strFilter & "    " & orderBySQL & " " & OrderStr

            If chkReaderNum.Checked = True Then


            End If


        End If

        ' The query text is kept in myReportStr1 and run once through the ADODB connection before
        ' the grid is touched. A failing query therefore leaves the previous grid contents in
        ' place.
        myReportStr1 = SqlStr
        rst.Open(myReportStr1, conn, 1, 1)
        If rst.RecordCount = 0 Then

        End If

        rst.Close()
        ' Clearing the six placeholder columns added in Load lets the bound DataTable columns take
        ' their place. Mono drops a row of the new binding while the current cell sits on the new
        ' row, so the current cell is cleared first.
        DataGridView2.CurrentCell = Nothing
        DataGridView2.Columns.Clear()

        ' The fill uses its own OleDb connection built from constr rather than the ADODB conn used
        ' for the lookups.
        sqlcom = New OleDb.OleDbCommand
        datAdap = New OleDb.OleDbDataAdapter
        dset = New DataSet
        Myconn = New OleDb.OleDbConnection(constr)


        Myconn.Open()
        sqlcom.CommandText = myReportStr1
        sqlcom.Connection = Myconn
        ' The old binding is dropped before the new DataTable is assigned, so the grid regenerates
        ' its columns from the new table.
        DataGridView2.DataSource = Nothing
        datAdap = New OleDb.OleDbDataAdapter(sqlcom)
        table1 = New DataTable
        datAdap.Fill(table1)
        DataGridView2.DataSource = table1


        ' The bound columns carry the query's column names, so widths, read-only flags and the
        ' localized headers from Load are applied again by position, in the same order as the
        ' SELECT.
        DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.RowHeadersWidth = 20
        DataGridView2.Columns(0).Width = 40
        DataGridView2.Columns(1).Width = 150
        DataGridView2.Columns(2).Width = 150
        DataGridView2.Columns(3).Width = 120
        DataGridView2.Columns(4).Width = 100
        DataGridView2.Columns(5).Width = 100
        DataGridView2.Columns(3).ReadOnly = True
        DataGridView2.Columns(2).ReadOnly = True
        DataGridView2.Columns(0).ReadOnly = True

        DataGridView2.Columns(0).HeaderText = rm.GetString("str19")
        DataGridView2.Columns(1).HeaderText = rm.GetString("str15")
        DataGridView2.Columns(2).HeaderText = rm.GetString("str14")
        DataGridView2.Columns(3).HeaderText = rm.GetString("str16")
        DataGridView2.Columns(4).HeaderText = rm.GetString("str20")
        DataGridView2.Columns(5).HeaderText = rm.GetString("str17")
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Myconn.Close()

        ' Numbering skips the last grid row, which is the empty new-row entry when the grid allows
        ' adding rows. For example, 3 records give Rows.Count 4, so i runs from 0 to 2 and writes
        ' 1, 2 and 3.
        For i = 0 To DataGridView2.Rows.Count - 2
            DataGridView2.Rows(i).Cells(0).Value = i + 1
        Next
        Exit Sub

L0:
        MsgBox(Err.Description)
    End Sub


    ''' <summary>
    ''' Each route becomes a ConnDB.item holding its id and name, and the first route is shown as
    ''' the selection. With no routes the loop leaves i at 0, and the early exit keeps Items(0) from
    ''' being read. With 3 routes the loop ends with i = 3.
    ''' </summary>
    Sub LoadRoutename()
        '加载路线名称
        Dim Rst As New ADODB.Recordset
        Dim sql As String
        Dim i As Integer

        On Error GoTo l0
        sql = "select * from route"
        Rst.Open(sql, conn, 1, 1)
        If Rst.RecordCount > 0 Then
            For i = 0 To Rst.RecordCount - 1
                CmbRoute.Items.Add(New ConnDB.item(Rst("RouteId").Value, Rst("routename").Value))
                Rst.MoveNext()
            Next
        End If
        If i = 0 Then
            Exit Sub
        End If


        Dim item0 = TryCast(CmbRoute.Items(0), ConnDB.item)
        If item0 IsNot Nothing Then
            CmbRoute.Text = item0.text
        End If

        Rst.Close()
        Exit Sub

l0:
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Rebuilds the checkpoint tree for the shown route. The root node is the route name with
    ''' RouteId in ToolTipText. Under it, one child per card in [order] sequence holds cardid in
    ''' ToolTipText and cardnum in Tag, which GetAddCardNums reads back. Every child starts checked.
    ''' An empty route name leaves the existing tree untouched.
    ''' </summary>
    Sub LoadRouteAddName()
        '加载路线添加卡名称
        Dim Rst As New ADODB.Recordset
        Dim Pst As New ADODB.Recordset
        Dim sql As String
        Dim MyNode As TreeNode
        Dim i As Integer
        If CmbRoute.Text = "" Then
            Exit Sub
        End If
        TreeViewRoute.Nodes.Clear()
        sql = "select * from  route  where routename='" & Replace(CmbRoute.Text, "'", "''") & "'"

        Rst.Open(sql, conn, 1, 1)
        If Rst.RecordCount > 0 Then
            TreeViewRoute.Nodes.Add(Rst.Fields("routename").Value)
            TreeViewRoute.Nodes(0).ToolTipText = Rst.Fields("RouteId").Value
            sql = "select * from cardinfo where Grid=" & Rst.Fields("RouteId").Value & " order by [order]"
            Pst.Open(sql, conn, 1, 1)
            If Pst.RecordCount > 0 Then
                For i = 1 To Pst.RecordCount
                    MyNode = New TreeNode
                    MyNode.Text = Pst.Fields("cardname").Value
                    MyNode.ToolTipText = Pst.Fields("cardid").Value
                    MyNode.Tag = Pst.Fields("cardnum").Value
                    MyNode.ImageIndex = 2
                    MyNode.SelectedImageIndex = 2

                    TreeViewRoute.Nodes(0).Nodes.Add(MyNode)
                    ' The tree was cleared above and has one root, so child index i - 1 is the
                    ' node just added.
                    TreeViewRoute.Nodes(0).Nodes(i - 1).Checked = True
                    Pst.MoveNext()
                    MyNode = Nothing
                Next
            End If
            Pst.Close()
            Rst.MoveNext()
        End If
        Rst.Close()
        Rst = Nothing
        Pst = Nothing
        TreeViewRoute.SelectedNode = TreeViewRoute.Nodes(0)
        TreeViewRoute.ExpandAll()

    End Sub

    ''' <summary>
    ''' The entry whose card number is 'Admin' is left out, and the rest are ordered by cardid.
    ''' </summary>
    Sub LoadPman()
        '加载保安员信息
        Dim Rst As New ADODB.Recordset
        Dim sql As String
        Dim i As Integer

        ComboPman.Items.Clear()
        sql = "select * from pmaninfo where cardnum<>'Admin' order by cardid"
        Rst.Open(sql, conn, 1, 1)
        If Rst.RecordCount > 0 Then
            For i = 1 To Rst.RecordCount
                ComboPman.Items.Add(New ConnDB.item(Rst("cardid").Value, Rst("CardName").Value))
                Rst.MoveNext()
            Next
        End If
        Rst.Close()
        Rst = Nothing
    End Sub

    ''' <summary>
    ''' The list is cleared first because this runs each time chkReaderNum is ticked, which would
    ''' otherwise add duplicates.
    ''' </summary>
    Sub LoadReaderNum()
        '加载阅读器信息
        Dim Rst As New ADODB.Recordset
        Dim sql As String
        Dim i As Integer

        comboxReaderNum.Items.Clear()
        sql = "select * from MachineInfo order by id"
        Rst.Open(sql, conn, 1, 1)
        If Rst.RecordCount > 0 Then
            For i = 1 To Rst.RecordCount
                comboxReaderNum.Items.Add(New ConnDB.item(Rst("id").Value, Rst("MachineName").Value))
                Rst.MoveNext()
            Next
        End If
        Rst.Close()
        Rst = Nothing
    End Sub
    ''' <summary>
    ''' Builds an IN clause from the Tag (card number) of each checked child of the route node. For
    ''' example, with 4 cards where those tagged 1001 and 1003 are checked, it gives " and
    ''' AddcardNum in ('1001' , '1003')". All checked or none checked both return an empty string,
    ''' leaving only the route restriction in the query. Tag &amp; "" turns a missing tag into an
    ''' empty string.
    ''' </summary>
    Function GetAddCardNums() As String
        '目的：获取选定的巡更卡，并对巡更卡按顺序排列

        Dim i As Integer, j As Integer
        Dim str1 As String, str2 As String
        j = 0
        str1 = ""
        str2 = ""
        GetAddCardNums = ""
        If TreeViewRoute.Nodes(0).Nodes.Count = 0 Then
            GetAddCardNums = ""
            Exit Function
        End If
        For i = 0 To TreeViewRoute.Nodes(0).Nodes.Count - 1
            If TreeViewRoute.Nodes(0).Nodes(i).Checked Then
                j = j + 1
                If j = 1 Then
                    str1 = "where Cardid=" & TreeViewRoute.Nodes(0).Nodes(i).ToolTipText
                    str2 = " and AddcardNum in ('" & Replace(TreeViewRoute.Nodes(0).Nodes(i).Tag & "", "'", "''") & "'"
                Else
                    str1 = str1 & " or Cardid=" & TreeViewRoute.Nodes(0).Nodes(i).ToolTipText
                    str2 = str2 & " , '" & Replace(TreeViewRoute.Nodes(0).Nodes(i).Tag & "", "'", "''") & "'"
                End If
            End If
        Next
        str2 = str2 & ")"

        GetAddCardNums = str2
        If j = TreeViewRoute.Nodes(0).Nodes.Count Then
            str2 = ""
            GetAddCardNums = ""
        End If
        If j = 0 Then
            str2 = ""
            GetAddCardNums = ""
        End If

    End Function

    ''' <summary>
    ''' The form is centred on the screen. The UI culture is read from myconfig.xml before any
    ''' resource string is fetched, so every caption below comes out in the configured language.
    ''' </summary>
    Private Sub FrmRecordList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        Dim ss As String
        Dim keyValue As String

        keyValue = ""
        ss = ConnDB.GetConfigInfo("system", "Language", keyValue, "myconfig.xml")
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(ss)
        Button1.Text = rm.GetString("str12")
        '二维表格的设置
        LoadRoutename()
        LoadRouteAddName()
        LoadPman()
        LoadLanguage()
        DTPEtime.Value = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        ' The default range runs from the first day of the current month to now. The query widens
        ' both ends to whole days.
        DTPStime.Value = DateSerial(Year(Now), Month(Now), 1)
        '设置信息显示的标题
        DataGridView2.RowHeadersWidth = 20
        ' These placeholder columns only show headers until the first query, which clears them and
        ' binds the DataTable.
        DataGridView2.Columns.Add("1", rm.GetString("str19")) '序号
        DataGridView2.Columns.Add("2", rm.GetString("str15")) '卡名称
        DataGridView2.Columns.Add("3", rm.GetString("str14")) '时间
        DataGridView2.Columns.Add("4", rm.GetString("str16")) ' 阅读器id
        DataGridView2.Columns.Add("5", rm.GetString("str20")) '状态
        DataGridView2.Columns.Add("6", rm.GetString("str17")) '保安员

        DataGridView2.Columns(0).Width = 40
        DataGridView2.Columns(1).Width = 150
        DataGridView2.Columns(2).Width = 150
        DataGridView2.Columns(3).Width = 120
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DataGridView2.Columns(4).Width = 100
        DataGridView2.Columns(5).Width = 100


    End Sub
    ''' <summary>
    ''' The four cmbOrderBy captions are the same resource strings that OldRecordCX_Cardinfo
    ''' compares in its ORDER BY selection, so both places must use the same keys.
    ''' </summary>
    Sub LoadLanguage()
        Me.Text = rm.GetString("str1")
        ToolStripButton1.Text = rm.GetString("str2")
        ToolStripButton3.Text = rm.GetString("str3")
        ToolStripButton4.Text = rm.GetString("str4")
        GroupBox1.Text = rm.GetString("str5")
        Label2.Text = rm.GetString("str6")
        chkReaderNum.Text = rm.GetString("str7")
        Label1.Text = rm.GetString("str8")
        CheckBox5.Text = rm.GetString("str9")
        chkPerson.Text = rm.GetString("str10")
        GroupBox2.Text = rm.GetString("str11")
        cmbOrderBy.Items.Clear()
        cmbOrderBy.Items.Add(New ConnDB.item(1, rm.GetString("str14")))
        cmbOrderBy.Items.Add(New ConnDB.item(2, rm.GetString("str15")))
        cmbOrderBy.Items.Add(New ConnDB.item(3, rm.GetString("str16")))
        cmbOrderBy.Items.Add(New ConnDB.item(4, rm.GetString("str17")))
        DeleteRecordToolStripMenuItem.Text = rm.GetString("str18")
    End Sub

    ''' <summary>
    ''' Choosing the second entry shows the tree and reloads it, which checks every card again.
    ''' Other entries change nothing here. The tree hides itself when the mouse leaves it.
    ''' </summary>
    Private Sub comboxCheckpoint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxCheckpoint.SelectedIndexChanged
        Select Case comboxCheckpoint.SelectedIndex
            Case 0
            Case 1
                TreeViewRoute.Visible = True
                LoadRouteAddName()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Checking or unchecking a node applies the same state to its children. Each child change
    ''' raises AfterCheck again, but cards have no children of their own, so the propagation stops
    ''' there.
    ''' </summary>
    Private Sub TreeViewRoute_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterCheck

        If e.Node.Checked = True Then
            For Each N As TreeNode In e.Node.Nodes
                N.Checked = True
            Next
            e.Node.Expand()
        Else
            For Each N As TreeNode In e.Node.Nodes
                N.Checked = False
            Next
            e.Node.Collapse()
        End If
        TreeViewRoute.ExpandAll()
    End Sub

    Private Sub TreeViewRoute_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewRoute.MouseLeave
        TreeViewRoute.Visible = False
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            comboxCheckpoint.Enabled = True
        Else
            comboxCheckpoint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ticking the reader filter reloads the reader list and clears chkRoute. Unticking it sets
    ''' chkRoute again, so the two boxes always hold opposite states.
    ''' </summary>
    Private Sub chkReaderNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReaderNum.CheckedChanged
        If chkReaderNum.Checked = True Then
            LoadReaderNum()
            comboxReaderNum.Enabled = True
            chkRoute.Checked = False
        Else
            comboxReaderNum.Enabled = False
            chkRoute.Checked = True
        End If
    End Sub

    Private Sub chkPerson_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPerson.CheckedChanged
        If chkPerson.Checked = True Then
            ComboPman.Enabled = True
        Else
            ComboPman.Enabled = False
        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Select Case Button1.Text
            Case rm.GetString("str12")
                Button1.Text = rm.GetString("str13")
            Case Else
                Button1.Text = rm.GetString("str12")
        End Select
    End Sub

    ''' <summary>
    ''' Export is skipped when the first row has no card name. Otherwise a report form is built over
    ''' this form, refreshed and saved as PDF without being shown.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If DataGridView2.Rows(0).Cells(1).Value = "" Then
            Exit Sub
        Else
            Dim myreportfrom As New FrmRecordlist_report(Me)
            myreportfrom.RefreshReport()
            myreportfrom.pdfExport()
        End If
    End Sub
    Sub inporttoexecl()
    End Sub
    ''' <summary>
    ''' Opens the report form modally over this form.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim myreportfrom As New FrmRecordlist_report(Me)
        myreportfrom.ShowDialog()
    End Sub

    ''' <summary>
    ''' This follows the same check as the PDF export, but saves to a spreadsheet instead.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If DataGridView2.Rows(0).Cells(1).Value = "" Then
            Exit Sub
        Else
            Dim myreportfrom As New FrmRecordlist_report(Me)
            myreportfrom.RefreshReport()
            myreportfrom.exlExport()
        End If
    End Sub


    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Dispose(True)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the database record for the selected row after confirmation. Any exception is shown
    ''' as a message, and the grid is then left unchanged.
    ''' </summary>
    Private Sub DeleteRecordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRecordToolStripMenuItem.Click
        Dim MyDataGridView As DataGridView = DataGridView2
        Dim Mystr As String
        Dim af As Integer

        Try
            ' A grid with a single row holds only the new-row entry, so there is nothing to
            ' delete.
            If MyDataGridView.Rows.Count = 1 Then Exit Sub
            If IsDBNull(MyDataGridView.Rows(mySelRow0).Cells(3).Value) Then Exit Sub
            af = MessageBox.Show(rm.GetString("str21"), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            If af = DialogResult.Cancel Then
                Exit Sub
            End If
            '选择删除的数据库命令
            Dim RS As Recordset
            Dim CardNum, sql As String
            CardNum = ""

            RS = New ADODB.Recordset
            ' The grid holds card names only, so the card number is looked up by name within the
            ' selected route.
            sql = "select * from CardInfo where CardName='" & Replace(MyDataGridView.Rows(mySelRow0).Cells(1).Value & "", "'", "''") & "'" & _
                " and Grid in (select RouteId from route where RouteName='" & Replace(CmbRoute.Text, "'", "''") & "')"
            RS.Open(sql, conn, 1, 1)
            CardNum = RS.Fields("CardNum").Value.ToString
            RS.Close()
            RS = Nothing
            If MySql = "SQL" Then
                ' The time cell holds the text produced by the query in yyyy-MM-dd HH:mm:ss form,
                ' so it can be used directly as the date literal of the matching dialect.
                Mystr = "delete from PatrolTime where AddCardNum='" & Replace(CardNum, "'", "''") & "' and PatrolTime= '" & Replace(MyDataGridView.Rows(mySelRow0).Cells(2).Value & "", "'", "''") & "'"
            Else
                Mystr = "delete from PatrolTime where AddCardNum='" & Replace(CardNum, "'", "''") & "' and PatrolTime= #" & Replace(MyDataGridView.Rows(mySelRow0).Cells(2).Value & "", "'", "''") & "#"
            End If

            conn.Execute(Mystr)
            ' The remaining rows keep their old numbers in column 0. Mono's RemoveAt leaves a bound
            ' row's data in the table, so the bound row itself is deleted, with no current cell
            ' for Mono to move onto the new row.
            Dim delRow As Object = MyDataGridView.Rows(mySelRow0).DataBoundItem
            MyDataGridView.CurrentCell = Nothing
            delRow.Delete()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
        MyDataGridView = Nothing
    End Sub

    ''' <summary>
    ''' A missing current cell, for example after columns are cleared or CurrentCell is set to
    ''' Nothing, raises an error on the first line, and the handler resets both indexes to 0.
    ''' </summary>
    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        On Error GoTo er
        mySelRow0 = DataGridView2.CurrentCell.RowIndex
        mySelCol0 = DataGridView2.CurrentCell.ColumnIndex
        If myPlanDelorAdd = False Then
            mySelRow0 = 0
            mySelCol0 = 0
        End If
        Exit Sub
er:
        mySelCol0 = 0
        mySelRow0 = 0
    End Sub

    ''' <summary>
    ''' Keeps the grid 10 pixels from the left edge and 35 pixels narrower and 170 pixels shorter
    ''' than the form, leaving room for the filter controls above it.
    ''' </summary>
    Private Sub FrmRecordList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        DataGridView2.Width = Me.Width - 35
        DataGridView2.Height = Me.Height - 170
        DataGridView2.Left = 10
    End Sub

    Private Sub TreeViewRoute_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterSelect

    End Sub
End Class
