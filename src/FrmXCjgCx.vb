' Runs the patrol-result query window: on load it sets the UI culture from the configured
' language, fills captions, loads routes and patrol staff into drop-downs, and sets a default
' seven-day date range. LoadRouteAddName builds a tree whose root is the chosen route and whose
' children are that route's checkpoints, and the root's ToolTipText carries the RouteId.
' Button5_Click reads that RouteId and, depending on the selected tab and the route's plan type,
' runs the matching query and summary routines. Resize stacks and stretches the grids and print
' buttons to fill the window. Edit, export and report controls are enabled from permission flags
' held in ConnDB.
Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DTPEtime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPStime As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeViewRoute As System.Windows.Forms.TreeView
    Friend WithEvents CmbRoute As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboPman As System.Windows.Forms.ComboBox
    Friend WithEvents ChkPmanSj As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPman As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAddress As System.Windows.Forms.CheckBox
    Friend WithEvents Chkhege As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnExportExcel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents 删除记录ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridView7 As System.Windows.Forms.DataGridView
    Friend WithEvents btnPrint3 As System.Windows.Forms.Button
    Friend WithEvents btnPrint2 As System.Windows.Forms.Button
    Friend WithEvents btnPrint1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label

    Private Sub FrmXCjgCx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As String = ""
        Dim lngStr As String = ConnDB.GetConfigInfo("system", "Language", s, "myconfig.xml")
        ' The UI culture is set before any caption is assigned, so every string lookup below runs
        ' under the configured language.
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lngStr)
        Me.Icon = FrmMain.Icon
        Me.Text = rm.getstring("str0")
        Me.GroupBox1.Text = rm.getstring("str1")
        Me.Label1.Text = rm.getstring("str2")
        Me.Label2.Text = rm.getstring("str3")
        Me.GroupBox2.Text = rm.getstring("str4")
        Me.GroupBox3.Text = rm.getstring("str5")
        Me.Chkhege.Text = rm.getstring("str6")
        Me.ChkAddress.Text = rm.getstring("str7")
        Me.ChkPman.Text = rm.getstring("str8")
        Me.ChkPmanSj.Text = rm.getstring("str9")
        Me.Button5.Text = rm.getstring("str10")
        Me.btnExportExcel.Text = rm.getstring("str11")
        Me.Label3.Text = rm.getstring("str12")
        Me.Label4.Text = rm.getstring("str13")
        Me.删除记录ToolStripMenuItem.Text = rm.getstring("str63")
        Dim print As String
        ' Only Button1 is hidden when this setting is "0"; btnPrint1 to btnPrint3 stay visible
        ' whatever the value.
        print = ConnDB.GetConfigInfo("system", "Print", s, "myconfig.xml")
        Me.Button1.Text = rm.getstring("str77")
        Me.btnPrint1.Text = rm.getstring("str77")
        Me.btnPrint2.Text = rm.getstring("str77")
        Me.btnPrint3.Text = rm.getstring("str77")
        Me.Label8.Text = rm.getstring("str78")

        If print = "0" Then
            Me.Button1.Visible = False
        End If
        LoadDataGridView_Columns_HeaderText()
        Me.TabControl1.TabPages(0).Text = rm.getstring("str14")
        Me.TabControl1.TabPages(1).Text = rm.getstring("str15")
        Me.TabControl1.TabPages(2).Text = rm.getstring("str16")
        Me.TabControl1.TabPages(3).Text = rm.getstring("str17")
        Me.Label5.Text = rm.getstring("str64")
        Me.Label6.Text = rm.getstring("str65")
        Me.Label7.Text = rm.getstring("str66")
        LoadRoutename()
        LoadPman()
        ' The end time is now and the start time is seven days earlier, so the default window
        ' covers one week; both are formatted to text and converted back to dates on assignment.
        Me.DTPEtime.Value = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        Me.DTPStime.Value = Format(DateAdd("d", -7, Now), "yyyy-MM-dd HH:mm:ss")
        ' Deleting, exporting and the report-option group are each enabled only when the matching
        ' ConnDB flag is True.
        Me.删除记录ToolStripMenuItem.Enabled = ConnDB.myDelRecprd
        Me.btnExportExcel.Enabled = ConnDB.myExportData
        Me.GroupBox3.Enabled = ConnDB.myReportLook
    End Sub
    ''' <summary>
    ''' Fills ComboPman with one item per pmaninfo row in cardid order, each built from that row's
    ''' cardid and CardName; an empty table leaves the list empty.
    ''' </summary>
    Sub LoadPman()    '装载巡查员信息-将巡查员信息装载到下拉列表框中
        Dim rec As New ADODB.RecordsetClass
        Dim sql As String
        sql = "select * from pmaninfo order by cardid"
        ' Cursor type 1 is a keyset cursor and lock type 1 is read-only, which gives a usable
        ' RecordCount for the counted loop below.
        rec.Open(sql, ConnDB.conn, 1, 1)
        If rec.RecordCount > 0 Then
            For i = 1 To rec.RecordCount
                Me.ComboPman.Items.Add(New ConnDB.item(rec.Fields("cardid").Value, rec.Fields("CardName").Value))
                rec.MoveNext()
            Next
        End If
        rec.Close()
        rec = Nothing
    End Sub
    ''' <summary>
    ''' Fills CmbRoute from the route table and shows the first route's name; any error is shown in
    ''' a message box.
    ''' </summary>
    Sub LoadRoutename()
        On Error GoTo err_
        Dim rec As New ADODB.RecordsetClass
        Dim sql As String
        Dim i As Integer
        Dim itm As ConnDB.item
        sql = "select * from route"
        rec.Open(sql, ConnDB.conn, 1, 1)
        If rec.RecordCount > 0 Then
            ' When rows exist, the loop leaves i one past its last value, e.g. three routes leave
            ' i = 3; with no rows i stays 0.
            For i = 0 To rec.RecordCount - 1
                Me.CmbRoute.Items.Add(New ConnDB.item(rec.Fields("RouteId").Value, rec.Fields("routename").Value))

                rec.MoveNext()
            Next
        End If
        ' A zero i means no route was added, so the recordset is closed and item 0, which would
        ' not exist, is never read.
        If (i = 0) Then rec.Close() : Exit Sub
        itm = Me.CmbRoute.Items(0)
        If Not itm Is Nothing Then
            Me.CmbRoute.Text = itm.text
        End If

        rec.Close()
        Exit Sub
err_:
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Rebuilds TreeViewRoute for the route named in CmbRoute: one root node for the route and one
    ''' checked child per checkpoint.
    ''' </summary>
    Sub LoadRouteAddName()
        Dim rec As New ADODB.RecordsetClass
        Dim recCard As New ADODB.RecordsetClass
        Dim sql As String
        Dim i As Integer
        Dim node As TreeNode

        ' An empty route name leaves the current tree untouched.
        If Me.CmbRoute.Text = "" Then Exit Sub
        Me.TreeViewRoute.Nodes.Clear()
        ' Single quotes in the name are doubled so the SQL literal stays closed, e.g. O'Neil
        ' becomes O''Neil.
        sql = "select * from  route  where routename='" & Replace(Me.CmbRoute.Text, "'", "''") & "'"
        rec.Open(sql, ConnDB.conn, 1, 1)
        If rec.RecordCount > 0 Then
            Me.TreeViewRoute.Nodes.Add(rec.Fields("routename").Value)
            ' Button5_Click later reads the RouteId from this tooltip to find the route's plan, so
            ' this tree must be loaded before any query runs.
            Me.TreeViewRoute.Nodes(0).ToolTipText = rec.Fields("RouteId").Value
            '根据路线编号查询该路线下的所有巡查点信息，并加入到TreeViewRoute中
            sql = "select * from cardinfo where Grid=" & rec.Fields("RouteId").Value & " order by [order]"
            recCard.Open(sql, ConnDB.conn, 1, 1)
            If recCard.RecordCount > 0 Then
                For i = 1 To recCard.RecordCount
                    node = New TreeNode
                    node.Text = recCard.Fields("cardname").Value
                    node.ToolTipText = recCard.Fields("cardid").Value
                    ' Each child keeps cardname as text, cardid as tooltip and cardnum as tag, so
                    ' later code can read all three from the node.
                    node.Tag = recCard.Fields("cardnum").Value
                    node.ImageIndex = 2
                    node.SelectedImageIndex = 2
                    Me.TreeViewRoute.Nodes(0).Nodes.Add(node)
                    ' The loop counts from 1 while child indexes start at 0, so i - 1 is the node
                    ' just appended.
                    Me.TreeViewRoute.Nodes(0).Nodes(i - 1).Checked = True
                    recCard.MoveNext()
                    node = Nothing
                Next
            End If
            recCard.Close()
            rec.MoveNext()
        End If
        rec.Close()
        rec = Nothing
        recCard = Nothing

        ' If no route matched the name, the tree stays empty and nothing is selected or expanded.
        If Me.TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        Me.TreeViewRoute.SelectedNode = Me.TreeViewRoute.Nodes(0)
        Me.TreeViewRoute.ExpandAll()
    End Sub

    Private Sub FrmXCjgCx_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The tab control fills the space right of and below its own position, keeping a 16-pixel
        ' right margin and a 40-pixel bottom margin.
        Me.TabControl1.Width = Me.Width - Me.TabControl1.Left - 16
        Me.TabControl1.Height = Me.Height - Me.TabControl1.Top - 40

        Me.DataGridView1.Width = Me.TabControl1.Width
        Me.DataGridView1.Height = Me.TabControl1.Height
        Me.DataGridView1.Left = 0

        Me.DataGridView2.Width = Me.TabControl1.Width
        Me.DataGridView2.Height = Me.TabControl1.Height
        Me.DataGridView2.Left = 0

        Me.DataGridView3.Width = Me.TabControl1.Width
        Me.DataGridView3.Height = Me.TabControl1.Height
        Me.DataGridView3.Left = 0

        ' On this tab three grids are stacked: DataGridView5 and DataGridView6 keep their own
        ' heights, each label sits 10 pixels below the grid above it, and each grid starts 5
        ' pixels below its label.
        Me.DataGridView5.Width = Me.DataGridView3.Width - 5
        Me.DataGridView5.Left = 0
        Me.DataGridView5.Top = Me.Label5.Top + Me.Label5.Height + 5

        Me.Label6.Top = Me.DataGridView5.Top + Me.DataGridView5.Height + 10
        Me.DataGridView6.Width = Me.DataGridView3.Width - 5
        Me.DataGridView6.Left = 0
        Me.DataGridView6.Top = Me.Label6.Top + Me.Label6.Height + 5

        Me.Label7.Left = Me.Label6.Left
        Me.Label7.Top = Me.DataGridView6.Top + Me.DataGridView6.Height + 10
        Me.DataGridView7.Width = Me.DataGridView3.Width - 5
        Me.DataGridView7.Left = 0
        Me.DataGridView7.Top = Me.Label7.Top + Me.Label7.Height + 5
        ' The last grid takes the remaining tab height, less 30 pixels.
        Me.DataGridView7.Height = Me.TabControl1.Height - Me.DataGridView7.Top - 30
        ' Each print button sits 5 pixels above the label of its grid, all at x = 100.
        Me.btnPrint1.Top = Me.Label5.Top - 5
        Me.btnPrint2.Top = Me.Label6.Top - 5
        Me.btnPrint3.Top = Me.Label7.Top - 5
        Me.btnPrint1.Left = 100
        Me.btnPrint2.Left = Me.btnPrint1.Left
        Me.btnPrint3.Left = Me.btnPrint1.Left
        Me.DataGridView4.Width = Me.TabControl1.Width
        Me.DataGridView4.Height = Me.TabControl1.Height
        Me.DataGridView4.Left = 0

        Me.GroupBox2.Height = Me.Height - Me.GroupBox2.Top - 40

        Me.TreeViewRoute.Height = Me.GroupBox2.Height - Me.TreeViewRoute.Top - 5
        Me.TreeViewRoute.Left = 2
        Me.TreeViewRoute.Width = Me.GroupBox2.Width - 5

        Me.ProgressBar1.Width = Me.Width - Me.ProgressBar1.Left - 20

    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error GoTo ErrHandle
        ' Every query needs the RouteId held by the tree root, so nothing runs until a route has
        ' been loaded.
        If Me.TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        ' The query run depends on which result tab is selected.
        Select Case Me.TabControl1.SelectedIndex
            Case 0
                OldRecordCX_Cardinfo()
            Case 1
                ''按人已巡部份

                Dim rec As New ADODB.RecordsetClass
                Dim sql As String
                Dim fortype As String
                fortype = ""
                If Me.TreeViewRoute.Nodes.Count = 0 Then
                    Exit Sub
                End If
                ' The route's plan type decides the query routines; if several plan rows match,
                ' only the first is used.
                sql = "select ForType from [plan]  where RouteId=" & Me.TreeViewRoute.Nodes(0).ToolTipText
                rec.Open(sql, ConnDB.conn, 1, 1)
                ' A route with no plan row shows an error and stops before any query runs.
                If rec.RecordCount > 0 Then
                    fortype = rec.Fields("fortype").Value
                Else
                    System.Windows.Forms.MessageBox.Show(rm.getstring("str61"), rm.getstring("str30"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    rec.Close()
                    rec = Nothing
                    Exit Sub
                End If
                rec.Close()
                rec = Nothing
                ' Plan type "D" and plan type "W" each run their own query step and then the same
                ' TjCxOk_W and Hbcel_W steps; any other value runs none of them.
                If fortype = "D" Then
                    cXjsAccessYh_D()
                    TjCxOk_W()
                    Hbcel_W()
                ElseIf fortype = "W" Then
                    ' For plan type "W" the query routine is chosen by ConnDB.MySql, with a
                    ' separate routine for "SQL".
                    If (ConnDB.MySql = "SQL") Then
                        cXjsAccessYh_W_SQL()
                    Else
                        cXjsAccessYh_W()
                    End If

                    TjCxOk_W()
                    Hbcel_W()
                End If
            ' Runs the same plan-type steps as tab 1, then adds Tjhz_3; Tjhz_3 runs even when the
            ' plan type is neither "D" nor "W".
            Case 2
                Dim rec As New ADODB.RecordsetClass
                Dim sql As String
                Dim fortype As String
                fortype = ""
                If Me.TreeViewRoute.Nodes.Count = 0 Then
                    Exit Sub
                End If
                sql = "select ForType from [plan]  where RouteId=" & Me.TreeViewRoute.Nodes(0).ToolTipText
                rec.Open(sql, ConnDB.conn, 1, 1)
                If rec.RecordCount > 0 Then
                    fortype = rec.Fields("fortype").Value
                Else
                    System.Windows.Forms.MessageBox.Show(rm.getstring("str61"), rm.getstring("str30"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    rec.Close()
                    rec = Nothing
                    Exit Sub
                End If
                rec.Close()
                rec = Nothing
                If fortype = "D" Then
                    cXjsAccessYh_D()
                    TjCxOk_W()
                    Hbcel_W()
                ElseIf fortype = "W" Then
                    If (ConnDB.MySql = "SQL") Then
                        cXjsAccessYh_W_SQL()
                    Else
                        cXjsAccessYh_W()
                    End If
                    TjCxOk_W()
                    Hbcel_W()
                End If
                Tjhz_3()
            Case 3
                '超时统计
                TjCS()
        End Select
        Exit Sub
' Any runtime error in the queries ends the click and shows only its description.
ErrHandle:
        MsgBox(Err.Description)
    End Sub
End Class
