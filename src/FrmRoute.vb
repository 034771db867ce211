' Manages patrol routes and the cards assigned to them, reading and writing through the shared
' ADODB connection conn. Three trees work together: TreeViewRoute lists route rows with their
' MachineInfo names as children, TreeViewKXcard lists CardType 1 cards whose GRId is 0 under one
' root, and TreeViewAddr lists the cards of the selected route in [Order] order under a root named
' after the route. Each route or card node carries its database id in ToolTipText, and the
' handlers read it back from there to build SQL. Moving cards between the two card trees rewrites
' cardinfo grid and [order], and the up and down buttons swap the stored order of neighbouring
' cards. Load fills all three trees before any button is used, and myRouteSet enables or disables
' all seven editing buttons.
Imports System.Globalization
Public Class FrmRoute
    ''' <summary>
    ''' Looks up localized strings by keys str0 to str11; the lookups follow the thread's
    ''' CurrentUICulture, which Load sets first.
    ''' </summary>
    Dim rm = New System.Resources.ResourceManager("quadano.FrmRoute", System.Reflection.Assembly.GetExecutingAssembly())
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Public Sub InitForm()
        InitializeComponent()
    End Sub

    Private Sub FrmRoute_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the screen; for example, a 1080-pixel-high screen and a
        ' 400-pixel-high form give Top = 340.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        '定义语言
        Dim strLanguage As String = ""
        Me.Icon = FrmMain.Icon
        strLanguage = ConnDB.GetConfigInfo("system", "Language", strLanguage, "myconfig.xml")
        ' Must come before the rm.getstring calls below, because GetString without a culture
        ' argument resolves against CurrentUICulture.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
        Me.Text = rm.getstring("str0")
        Label1.Text = rm.getstring("str1")
        Label2.Text = rm.getstring("str2")
        Label3.Text = rm.getstring("str3")
        btnAddRoute.Text = rm.getstring("str4")
        btnRouteNameGM.Text = rm.getstring("str5")
        btnDellroute.Text = rm.getstring("str6")
        'get the kxcard info
        loadTreeViewRoute()
        loadTreeViewKxCard()
        loadRouteAdd()
        btnAddRoute.Enabled = myRouteSet
        btnRouteNameGM.Enabled = myRouteSet
        btnDellroute.Enabled = myRouteSet
        btnLeft.Enabled = myRouteSet
        btnRight.Enabled = myRouteSet
        btnUp.Enabled = myRouteSet
        btnDown.Enabled = myRouteSet
    End Sub
    ''' <summary>
    ''' Rebuilds the list of cards not assigned to any route (GRId 0) under a single root node,
    ''' storing each card id in ToolTipText with image 3; btnLeft calls it again so that cards it
    ''' has just assigned drop out of the list.
    ''' </summary>
    Sub loadTreeViewKxCard()
        Dim i As Integer
        Dim myrs As New ADODB.Recordset
        Dim sql As String

        On Error GoTo err1
        TreeViewKXcard.Nodes.Clear()
        TreeViewKXcard.Nodes.Add(rm.getstring("str7"))
        sql = " select *  from CardInfo where CardType=1 and [GRId]=" & 0 & " order by [cardid]"
        ' Cursor type 1 (keyset) with read-only lock 1 is used so RecordCount returns the real row
        ' count that drives the For loop.
        myrs.Open(sql, conn, 1, 1)
        If myrs.RecordCount > 0 Then
            For i = 1 To myrs.RecordCount
                Dim myTNode1 As New TreeNode
                myTNode1.Text = myrs.Fields("Cardname").Value
                myTNode1.ImageIndex = 3
                myTNode1.SelectedImageIndex = 3
                myTNode1.ToolTipText = myrs.Fields("cardid").Value
                TreeViewKXcard.Nodes(0).Nodes.Add(myTNode1)
                myrs.MoveNext()
                '释放
                myTNode1 = Nothing
            Next
        End If
        myrs.Close()
        myrs = Nothing
        '展开节点
        TreeViewKXcard.ExpandAll()

        Exit Sub
err1:
        ' Any error in loading ends here with an exclamation-icon message box (style 48) titled
        ' with str8.
        MsgBox(Err.Description, 48, rm.getstring("str8"))

    End Sub
    ''' <summary>
    ''' Adds one top-level node per route in routeid order and, under each, one node per MachineInfo
    ''' row whose Grid equals that route id.
    ''' </summary>
    Sub loadTreeViewRoute()
        Dim i As Integer
        Dim j As Integer
        Dim myrs As New ADODB.Recordset
        Dim myrs2 As New ADODB.Recordset
        Dim myTNode1 As TreeNode
        Dim strsql As String
        On Error GoTo err1
        strsql = "select * from  route order by routeid"
        myrs.Open(strsql, conn, 1, 1)
        If myrs.RecordCount > 0 Then
            For i = 1 To myrs.RecordCount
                TreeViewRoute.Nodes.Add(myrs.Fields("routename").Value)
                ' Nodes(i - 1) addresses the route just added, which holds only while the tree
                ' starts empty so the i-th route lands at index i - 1.
                TreeViewRoute.Nodes(i - 1).ToolTipText = myrs.Fields("RouteId").Value
                strsql = "select * from MachineInfo where Grid=" & myrs.Fields("RouteId").Value
                ' myrs2 is reused for every route, so it is closed before the next route opens it
                ' again.
                myrs2.Open(strsql, conn, 1, 1)
                If myrs2.RecordCount > 0 Then
                    For j = 1 To myrs2.RecordCount
                        myTNode1 = New TreeNode
                        myTNode1.Text = myrs2.Fields("MachineName").Value
                        myTNode1.ImageIndex = 1
                        myTNode1.SelectedImageIndex = 1
                        TreeViewRoute.Nodes(i - 1).Nodes.Add(myTNode1)
                        myrs2.MoveNext()
                        '释放
                        myTNode1 = Nothing
                    Next
                End If
                myrs2.Close()
                myrs.MoveNext()
            Next
        End If
        myrs.Close()
        myrs = Nothing
        myrs2 = Nothing
        If TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        ' Selecting the first route raises AfterSelect, which loads that route's cards into
        ' TreeViewAddr.
        TreeViewRoute.SelectedNode = TreeViewRoute.Nodes(0)
        Exit Sub
err1:
        MsgBox(Err.Description, 48, rm.getstring("str8"))
    End Sub

    Private Sub TreeViewRoute_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoute.AfterSelect
        loadRouteAdd()
    End Sub
    ''' <summary>
    ''' Clears TreeViewAddr and rebuilds it for the selected route: one root labelled with the route
    ''' name and one child per card whose grid matches, in [Order] order, so while stored orders run
    ''' 1..n a child's Index equals its [order] minus 1, which btnUp and btnDown rely on.
    ''' </summary>
    Sub loadRouteAdd()
        On Error GoTo err1
        Dim myrs As New ADODB.Recordset
        Dim strsql As String
        Dim routeid As String
        Dim i As Integer
        Dim myTNode1 As TreeNode
        Dim textname As String

        On Error GoTo err1
        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        routeid = TreeViewRoute.SelectedNode.ToolTipText
        textname = TreeViewRoute.SelectedNode.Text
        TreeViewAddr.Nodes.Clear()
        ' A selected node with no id in ToolTipText (such as a machine child) leaves TreeViewAddr
        ' empty.
        If routeid <> "" Then
            TreeViewAddr.Nodes.Add(textname)
            ' These set the tree-wide default image; the card children override it with image 2.
            TreeViewAddr.ImageIndex = 0
            TreeViewAddr.SelectedImageIndex = 0

            strsql = "select * from cardinfo where grid=" & routeid & " order by [Order]"
            myrs.Open(strsql, conn, 1, 1)
            If myrs.RecordCount > 0 Then
                For i = 1 To myrs.RecordCount
                    myTNode1 = New TreeNode
                    myTNode1.Text = myrs.Fields("CardName").Value
                    myTNode1.ImageIndex = 2
                    myTNode1.SelectedImageIndex = 2
                    myTNode1.ToolTipText = myrs.Fields("cardid").Value
                    TreeViewAddr.Nodes(0).Nodes.Add(myTNode1)
                    myTNode1 = Nothing
                    myrs.MoveNext()
                Next
            End If
            myrs.Close()
            myrs = Nothing
        End If
        TreeViewAddr.ExpandAll()
        Exit Sub
err1:
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Checking or unchecking a node applies the same state to all its children, so checking the
    ''' root selects every card of the route; each child's change raises this handler again for that
    ''' child.
    ''' </summary>
    Private Sub TreeViewAddr_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewAddr.AfterCheck
        Dim myTreeNode1 As TreeNode
        Dim myTreeNode2 As TreeNode
        If (e.Node.Checked = True) Then
            For Each myTreeNode1 In e.Node.Nodes
                myTreeNode1.Checked = True
            Next
            e.Node.Expand()
        Else
            For Each myTreeNode2 In e.Node.Nodes
                myTreeNode2.Checked = False
            Next
            e.Node.Collapse(False)
        End If
        ' ExpandAll at the end keeps the whole tree expanded whatever the branch above did.
        TreeViewAddr.ExpandAll()
    End Sub

    ''' <summary>
    ''' Asks for a route name, inserts it with rid 0, and reads the new routeid back by name; a
    ''' blank answer or a cancelled InputBox (which returns an empty string) does nothing.
    ''' </summary>
    Private Sub btnAddRoute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRoute.Click
        On Error GoTo err1
        Dim tempsql, input1 As String
        Dim myrs As New ADODB.Recordset
        input1 = InputBox(rm.getstring("str9"), rm.getstring("str8"))
        If Trim(input1) = "" Then Exit Sub
        ' Single quotes in the name are doubled so the name stays one SQL string literal.
        tempsql = "insert into route (routename,rid) values ('" & Replace(input1, "'", "''") & "',0) "
        conn.Execute(tempsql)
        ' Sorting by routeid descending makes the first row the newest route with that name; with
        ' existing ids 3 and 7 both named A, id 7 is taken.
        tempsql = "select * from route where routename='" & Replace(input1, "'", "''") & "' order by routeid desc"
        myrs.Open(tempsql, conn, 1, 1)
        TreeViewRoute.Nodes.Add(input1)
        TreeViewRoute.Nodes(TreeViewRoute.Nodes.Count - 1).ToolTipText = myrs.Fields("RouteId").Value
        TreeViewRoute.ImageIndex = 0
        TreeViewRoute.SelectedImageIndex = 0
        myrs.Close()
        myrs = Nothing
        Exit Sub
err1:
        MessageBox.Show(Err.Description, rm.getstring("str8"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Renames the selected route in the database and then in the tree; nodes without a route id in
    ''' ToolTipText, such as machine children, are ignored.
    ''' </summary>
    Private Sub btnRouteNameGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRouteNameGM.Click
        Dim input1 As String
        Dim tempsql As String
        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        If TreeViewRoute.SelectedNode.ToolTipText = "" Then Exit Sub
        input1 = InputBox(rm.getstring("str10"), rm.getstring("str8"), TreeViewRoute.SelectedNode.Text)
        If Trim(input1) = "" Then Exit Sub
        tempsql = "update route set routename='" & Replace(input1, "'", "''") & "' where routeid=" & TreeViewRoute.SelectedNode.ToolTipText
        conn.Execute(tempsql)
        TreeViewRoute.SelectedNode.Text = input1
    End Sub

    ''' <summary>
    ''' Deletes the selected route only when no cardinfo row still has it as grid; otherwise shows
    ''' the route name followed by str11 and changes nothing.
    ''' </summary>
    Private Sub btnDellroute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDellroute.Click
        Dim myrs As New ADODB.Recordset
        Dim tempsql As String
        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        If TreeViewRoute.SelectedNode.ToolTipText = "" Then Exit Sub
        tempsql = "select * from cardinfo where grid=" & TreeViewRoute.SelectedNode.ToolTipText
        myrs.Open(tempsql, conn, 1, 1)
        If myrs.RecordCount > 0 Then
            MsgBox("[ " & TreeViewRoute.SelectedNode.Text & rm.getstring("str11"), 48, rm.getstring("str8"))
            myrs.Close()
            myrs = Nothing
        Else
            myrs.Close()
            myrs = Nothing
            ' Removes the route row, then its MachineInfo rows and PatrolTime rows, before
            ' removing the node from the tree.
            tempsql = "delete from route where routeid=" & TreeViewRoute.SelectedNode.ToolTipText
            conn.Execute(tempsql)
            tempsql = "delete from MachineInfo where grid= " & TreeViewRoute.SelectedNode.ToolTipText
            conn.Execute(tempsql)
            tempsql = "delete from PatrolTime where Routeid= " & TreeViewRoute.SelectedNode.ToolTipText
            conn.Execute(tempsql)
            TreeViewRoute.SelectedNode.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Assigns every checked unassigned card to the selected route, appending it at the end of the
    ''' route's order.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Dim k As Integer
        Dim kxcardid As String
        Dim tempsql As String
        Dim routeid As String
        Dim neworder As Integer
        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        If IsNothing(TreeViewRoute.SelectedNode) Then Exit Sub
        routeid = TreeViewRoute.SelectedNode.ToolTipText
        If routeid = "" Then Exit Sub
        For i As Integer = 0 To TreeViewKXcard.Nodes(0).Nodes.Count - 1
            If TreeViewKXcard.Nodes(0).Nodes(i).Checked = True Then
                kxcardid = TreeViewKXcard.Nodes(0).Nodes(i).ToolTipText
                ' The current child count gives both the new node's index and, plus one, its
                ' stored order; if the route has 3 cards, the first checked card gets [order] 4 at
                ' index 3 and the next gets 5 at index 4, since the count grows after each Add.
                neworder = TreeViewAddr.Nodes(0).Nodes.Count
                tempsql = "update cardinfo set [grid]= " & routeid & ",[order]=" & neworder + 1 & " where [cardid]=" & kxcardid & " "
                conn.Execute(tempsql)
                ' TreeViewAddr.Nodes(0) is the route root that loadRouteAdd creates when the
                ' selected route has an id.
                TreeViewAddr.Nodes(0).Nodes.Add(TreeViewKXcard.Nodes(0).Nodes(i).Text)
                TreeViewAddr.Nodes(0).Nodes(neworder).ToolTipText = TreeViewKXcard.Nodes(0).Nodes(i).ToolTipText
                TreeViewAddr.Nodes(0).Nodes(neworder).ImageIndex = 2
                TreeViewAddr.Nodes(0).Nodes(neworder).SelectedImageIndex = 2
                k = k + 1
            End If
        Next
        ' k counts the moved cards; reloading only when it is positive removes them from the
        ' unassigned list, whose grid is no longer 0.
        If k > 0 Then Call loadTreeViewKxCard()
        TreeViewAddr.ExpandAll()
    End Sub

    ''' <summary>
    ''' Returns every checked card of the selected route to the unassigned list (grid from
    ''' oldrouteid, [order] 0) and then closes the gap in the route's remaining order numbers.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        On Error GoTo err1
        Dim newkxcardid As String
        Dim oldrouteid As String = 0
        Dim tempsql As String
        Dim addrkxcardid As String
        Dim j As Integer
        Dim k As Integer
        Dim order As Integer
        Dim myrs As New ADODB.Recordset

        If TreeViewRoute.Nodes.Count = 0 Then Exit Sub
        If TreeViewAddr.Nodes.Count = 0 Then Exit Sub
        If IsNothing(TreeViewRoute.SelectedNode) Then Exit Sub
        ' newkxcardid holds the selected route's id here, not a card id.
        newkxcardid = TreeViewRoute.SelectedNode.ToolTipText
        If oldrouteid = "" Then Exit Sub
        For i As Integer = 0 To TreeViewAddr.Nodes(0).Nodes.Count - 1
            If TreeViewAddr.Nodes(0).Nodes(i).Checked = True Then
                addrkxcardid = TreeViewAddr.Nodes(0).Nodes(i).ToolTipText
                ' Count of unassigned cards before the Add, which is the index the appended node
                ' will take.
                order = TreeViewKXcard.Nodes(0).Nodes.Count
                j = j + 1
                If j = 1 Then
                    ' Only the first checked card's stored order is read; k is where renumbering
                    ' starts.
                    tempsql = "select [order] from cardinfo where [cardid]=" & addrkxcardid & " "
                    myrs.Open(tempsql, conn, 1, 1)
                    k = myrs.Fields("order").Value
                    myrs.Close()
                End If

                tempsql = "update cardinfo set [grid]= " & oldrouteid & ",[order]=" & 0 & " where [cardid]=" & addrkxcardid & " "
                conn.Execute(tempsql)
                TreeViewKXcard.Nodes(0).Nodes.Add(TreeViewAddr.Nodes(0).Nodes(i).Text)
                TreeViewKXcard.Nodes(0).Nodes(order).ToolTipText = TreeViewAddr.Nodes(0).Nodes(i).ToolTipText
                TreeViewKXcard.Nodes(0).Nodes(order).ImageIndex = 3
                TreeViewKXcard.Nodes(0).Nodes(order).SelectedImageIndex = 3
            End If
        Next
        If j > 0 Then
            ' Lock type 3 (optimistic) allows the field writes and Update below; remaining cards
            ' with [order] above k are renumbered k, k+1 and so on, so with orders 1 to 5 and
            ' cards 2 and 4 removed, k = 2 and cards 3 and 5 become 2 and 3.
            tempsql = "select * from cardinfo where [order]>" & k & " and grid=" & newkxcardid & " order by [order]"
            myrs.Open(tempsql, conn, 1, 3)
            For i As Integer = 0 To myrs.RecordCount - 1
                myrs.Fields("order").Value = k + i
                myrs.Update()
                myrs.MoveNext()
            Next
            myrs.Close()
            ' The route's card tree is rebuilt from the database so node indexes again match the
            ' renumbered orders.
            loadRouteAdd()
        End If
        TreeViewKXcard.ExpandAll()
        Exit Sub
err1:
        MsgBox(Err.Description, 48, rm.getstring("str8"))
    End Sub

    Private Sub TreeViewRoute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewRoute.Click

    End Sub

    ''' <summary>
    ''' Both card trees follow the form height, leaving 80 pixels.
    ''' </summary>
    Private Sub FrmRoute_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        TreeViewAddr.Height = Me.Height - 80
        TreeViewKXcard.Height = Me.Height - 80
    End Sub

    ''' <summary>
    ''' Moves the selected card one place up by swapping its stored order with the previous card,
    ''' then swapping the two nodes' text and ids rather than moving the nodes.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim newkxcardid As String
        Dim newthisid As String

        Dim currentavixid As String
        Dim currentthisid As String
        Dim tempsql As String
        Dim Order As Integer
        Dim prevOrder As Integer
        If TreeViewAddr.SelectedNode Is Nothing Then Exit Sub
        '取出前一个的内容
        currentavixid = TreeViewAddr.SelectedNode.ToolTipText
        currentthisid = TreeViewAddr.SelectedNode.Text
        Order = TreeViewAddr.SelectedNode.Index
        ' Index 0 means the first card or the root node, neither of which can move up.
        If Order = 0 Then Exit Sub
        newkxcardid = TreeViewAddr.Nodes(0).Nodes(Order - 1).ToolTipText
        newthisid = TreeViewAddr.Nodes(0).Nodes(Order - 1).Text
        prevOrder = TreeViewAddr.Nodes(0).Nodes(Order - 1).Index
        ' Orders are written as index + 1; with the selected card at index 2, the previous card
        ' gets [order] 3 and the selected card gets [order] 2.
        tempsql = "update cardinfo set [order] = " & Order + 1 & " where cardid=" & newkxcardid
        conn.Execute(tempsql)
        tempsql = "update cardinfo set [order] = " & prevOrder + 1 & " where cardid=" & currentavixid
        conn.Execute(tempsql)
        TreeViewAddr.SelectedNode.ToolTipText = newkxcardid
        TreeViewAddr.SelectedNode.Text = newthisid
        TreeViewAddr.Nodes(0).Nodes(Order - 1).ToolTipText = currentavixid
        TreeViewAddr.Nodes(0).Nodes(Order - 1).Text = currentthisid
        ' Changing SelectedNode raises BeforeSelect, which clears the old highlight before the new
        ' position is painted.
        TreeViewAddr.SelectedNode = TreeViewAddr.Nodes(0).Nodes(Order - 1)
        TreeViewAddr.Nodes(0).Nodes(Order - 1).BackColor = Color.CadetBlue
        TreeViewAddr.Nodes(0).Nodes(Order - 1).ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Moves the selected card one place down by the same swap as btnUp, against the following
    ''' card.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim newkxcardid As String
        Dim newthisid As String

        Dim currentavixid As String
        Dim currentthisid As String
        Dim tempsql As String
        Dim nodeid As Integer
        Dim nextid As Integer
        If TreeViewAddr.SelectedNode Is Nothing Then Exit Sub
        '取出后一个的内容
        currentavixid = TreeViewAddr.SelectedNode.ToolTipText
        currentthisid = TreeViewAddr.SelectedNode.Text
        ' The root node has no id in ToolTipText, so selecting it does nothing here.
        If currentavixid = "" Then Exit Sub
        nodeid = TreeViewAddr.SelectedNode.Index
        ' The last card has no following card to swap with.
        If nodeid = TreeViewAddr.Nodes(0).Nodes.Count - 1 Then Exit Sub
        newkxcardid = TreeViewAddr.Nodes(0).Nodes(nodeid + 1).ToolTipText
        newthisid = TreeViewAddr.Nodes(0).Nodes(nodeid + 1).Text
        nextid = TreeViewAddr.Nodes(0).Nodes(nodeid + 1).Index
        ' With the selected card at index 1, the next card gets [order] 2 and the selected card
        ' gets [order] 3.
        tempsql = "update cardinfo set [order] = " & nodeid + 1 & " where cardid=" & newkxcardid
        conn.Execute(tempsql)
        tempsql = "update cardinfo set [order] = " & nextid + 1 & " where cardid=" & currentavixid
        conn.Execute(tempsql)
        TreeViewAddr.SelectedNode.ToolTipText = newkxcardid
        TreeViewAddr.SelectedNode.Text = newthisid
        TreeViewAddr.Nodes(0).Nodes(nodeid + 1).ToolTipText = currentavixid
        TreeViewAddr.Nodes(0).Nodes(nodeid + 1).Text = currentthisid
        TreeViewAddr.SelectedNode = TreeViewAddr.Nodes(0).Nodes(nodeid + 1)
        TreeViewAddr.Nodes(0).Nodes(nodeid + 1).BackColor = Color.CadetBlue
        TreeViewAddr.Nodes(0).Nodes(nodeid + 1).ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Resets the colours of the node being left, so only the node painted after selection keeps
    ''' the highlight.
    ''' </summary>
    Private Sub TreeViewAddr_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewAddr.BeforeSelect
        If Not TreeViewAddr.SelectedNode Is Nothing Then
            TreeViewAddr.SelectedNode.BackColor = Color.Empty
            TreeViewAddr.SelectedNode.ForeColor = Color.Black
        End If
    End Sub

    Private Sub TreeViewAddr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewAddr.Leave
        ' Resume Next covers the case where no node is selected, so SelectedNode is Nothing.
        On Error Resume Next
        If TreeViewAddr.Nodes.Count = 0 Then Exit Sub
        ' Paints the selection so it stays visible after the tree loses focus.
        TreeViewAddr.SelectedNode.BackColor = Color.CadetBlue
        TreeViewAddr.SelectedNode.ForeColor = Color.White

    End Sub

    Private Sub TreeViewRoute_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewRoute.Leave
        ' Resume Next lets the colour lines pass silently when TreeViewRoute has no selected node.
        On Error Resume Next
        If TreeViewAddr.Nodes.Count = 0 Then Exit Sub
        TreeViewRoute.SelectedNode.BackColor = Color.CadetBlue
        TreeViewRoute.SelectedNode.ForeColor = Color.White
    End Sub

    Private Sub TreeViewRoute_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewRoute.BeforeSelect
        If Not TreeViewRoute.SelectedNode Is Nothing Then
            TreeViewRoute.SelectedNode.BackColor = Color.Empty
            TreeViewRoute.SelectedNode.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Same cascade as for TreeViewAddr: checking the root checks every unassigned card, and
    ''' btnLeft then moves them all.
    ''' </summary>
    Private Sub TreeViewKXcard_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewKXcard.AfterCheck
        Dim myTreeNode1 As TreeNode
        Dim myTreeNode2 As TreeNode
        If (e.Node.Checked = True) Then
            For Each myTreeNode1 In e.Node.Nodes
                myTreeNode1.Checked = True
            Next
            e.Node.Expand()
        Else
            For Each myTreeNode2 In e.Node.Nodes
                myTreeNode2.Checked = False
            Next
            e.Node.Collapse(False)
        End If
        TreeViewKXcard.ExpandAll()
    End Sub
End Class
