' Shows card and site records from the shared ADODB connection `conn` in DataGridView1 beside a
' tree of routes, and deletes cards on request. Load centres and sizes the form and reads settings
' from myconfig.xml. Those settings set the UI culture, hide some controls and fill the USB port
' box. Load then calls LoadSite, sets control texts through rm, builds the route tree and finishes
' with DataGVBcolor. Every toolbar handler that reloads or deletes rows calls DataGVBcolor
' afterwards. The two delete routines share the rs field, and delCard acts on the row index held
' in mySelRow.
Imports System.Data.OleDb

Partial Public Class FrmCardsite
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 删除设备里记录ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeViewRoute As System.Windows.Forms.TreeView
    Friend WithEvents 点击添加为公共地点钮ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents usbport1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 删除设备地点信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 名称更新至设备ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents listStatus As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Grid row index that delCard names in its prompt and deletes; it must be a valid row index
    ''' when delCard runs, or Rows(mySelRow) throws.
    ''' </summary>
    Dim mySelRow As Integer
    ''' <summary>
    ''' Recordset field that each delete routine replaces with a new instance before use.
    ''' </summary>
    Dim rs As ADODB.Recordset

    ''' <summary>
    ''' Loads through LoadSiteYiyong without clearing the grid columns first, unlike the handler for
    ''' all records.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtmEnable.Click
        LoadSiteYiyong()
        DataGVBcolor()
    End Sub

    ''' <summary>
    ''' Clears the columns before LoadSite reloads; delAllCard runs the same pair after deleting.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnAll.Click
        DataGridView1.Columns.Clear()
        LoadSite()
        DataGVBcolor()

    End Sub

    ''' <summary>
    ''' The confirmation prompt is in delAllCard, and DataGVBcolor runs even when the user cancels
    ''' there.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnDellAll.Click

        delAllCard()
        DataGVBcolor()

    End Sub

    ''' <summary>
    ''' Focus goes back to FrmMain before the form releases its resources.
    ''' </summary>
    Private Sub FrmCardsite_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        FrmMain.Focus()
        Me.Dispose()

    End Sub

    Private Sub FrmCardsite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form, e.g. a 1080-pixel-high screen and a 600-pixel form give Top = 240; the
        ' Double from / is converted to Integer.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon

        Try
            ' Sizes the grid to the form less fixed margins, e.g. form height 700 and grid top 60
            ' give a grid height of 590.
            DataGridView1.Height = Me.Height - DataGridView1.Top - 50
            DataGridView1.Width = Me.Width - DataGridView1.Left - 20
            TreeViewRoute.Height = Me.Height - TreeViewRoute.Top - 50
            Dim language As String = ""
            Dim myLanguage As String
            myLanguage = GetConfigInfo("system", "Language", language, "myconfig.xml")
            ' The culture is set before any text is assigned; a name CultureInfo rejects throws
            ' here, and Catch shows the message with the rest of the setup skipped.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(myLanguage)
            Dim myVersion = GetConfigInfo("system", "Version", language, "myconfig.xml")
            ' Any Version other than this literal hides ToolStripDropDownButton3 and its device
            ' menu.
            If myVersion <> "S8000-3" Then
                ToolStripDropDownButton3.Visible = False
            End If

            usbport1.Text = GetConfigInfo("system", "USBPort", language, "myconfig.xml")
            Dim myPrint As String
            ' Keeps the typed port number in Text and a prefixed name in Tag, e.g. "3" gives Tag
            ' "COM3"; an empty setting leaves Tag unset.
            If usbport1.Text <> "" Then
                usbport1.Tag = "COM" & usbport1.Text
            End If
            LoadSite()

            DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            Me.Text = rm.getstring("str0")
            ToolStripLabel1.Text = rm.getstring("str1")
            ToolStripButton17.Text = rm.getstring("str2")
            删除设备里记录ToolStripMenuItem1.Text = rm.getstring("str35")

            tsbtnAll.Text = rm.getstring("str3")
            tlbtnFree.Text = rm.getstring("str4")
            tsbtmEnable.Text = rm.getstring("str5")
            ToolStripButton13.Text = rm.getstring("str6")
            ToolStripButton14.Text = rm.getstring("str7")
            tsbtnAlterCardToPman.Text = rm.getstring("str8")
            ToolStripDropDownButton1.Text = rm.getstring("str41")
            ToolStripButton7.Text = rm.getstring("str42")
            ToolStripButton9.Text = rm.getstring("str43")
            tbtnPrint.Text = rm.getstring("str44")

            CheckBox1.Text = rm.getstring("str59")
            点击添加为公共地点钮ToolStripMenuItem.Text = rm.getstring("str58")

            ' Sets the tree to the grid's height, replacing the value from the earlier
            ' calculation.
            TreeViewRoute.Height = DataGridView1.Height
            ToolStripDropDownButton3.Text = rm.getstring("str65")
            删除设备地点信息ToolStripMenuItem.Text = rm.getstring("str66")
            名称更新至设备ToolStripMenuItem.Text = rm.getstring("str67")
            GroupBox1.Text = rm.getstring("str68")

            myPrint = GetConfigInfo("system", "Print", language, "myconfig.xml")
            ' A Print setting of "0" hides ToolStripButton6.
            If myPrint = "0" Then
                ToolStripButton6.Visible = False
            End If

            ' Under the en-US culture ToolStripButton8 is hidden.
            If myLanguage = "en-US" Then
                ToolStripButton8.Visible = False
            End If

            loadTreeViewRoute()    '生成地点树


            ' The mycardset flag enables or disables both toolstrips as a whole.
            ToolStrip1.Enabled = mycardset
            ToolStrip2.Enabled = mycardset

            DataGVBcolor()

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Adds a root node and then one child per row of table route, ordered by routeid, with
    ''' routename as the text; it finishes by selecting the root and expanding the tree.
    ''' </summary>
    Public Sub loadTreeViewRoute()

        Dim i As Integer
        Dim myRS As New ADODB.RecordsetClass
        Dim myRs2 As New ADODB.RecordsetClass
        Dim strSql As String
        Dim myNode As System.Windows.Forms.TreeNode


        On Error GoTo ErrHandle
        TreeViewRoute.Nodes.Add(rm.getstring("str36"))

        TreeViewRoute.ImageIndex = 5
        TreeViewRoute.SelectedImageIndex = 5
        strSql = "select * from  route order by routeid"
        ' Cursor type 1 is a keyset cursor and lock type 1 is read-only; a keyset cursor reports a
        ' real RecordCount, which the For loop below counts on.
        myRS.Open(strSql, conn, 1, 1)
        If myRS.RecordCount > 0 Then
            For i = 1 To myRS.RecordCount
                myNode = New System.Windows.Forms.TreeNode
                myNode.Text = myRS.Fields("routename").Value
                myNode.ImageIndex = 0
                myNode.SelectedImageIndex = 0
                ' The route id is kept in ToolTipText, so each node carries the key of its row.
                myNode.ToolTipText = myRS.Fields("RouteId").Value

                TreeViewRoute.Nodes(0).Nodes.Add(myNode)
                myNode = Nothing
                myRS.MoveNext()
            Next i
        End If
        myRS.Close()
        myRS = Nothing
        myRs2 = Nothing
        If TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        TreeViewRoute.SelectedNode = TreeViewRoute.Nodes(0)

        TreeViewRoute.ExpandAll()

        Exit Sub
' Closes the recordset only if it is still open, then shows the ADO error text.
ErrHandle:
        If myRS IsNot Nothing AndAlso (myRS.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then myRS.Close()
        MsgBox(Err.Description, MsgBoxStyle.Critical, rm.getstring("str8"))

    End Sub


    ''' <summary>
    ''' Asks for confirmation with the value from cell 1 in the message, then deletes the card whose
    ''' id is in cell 5 of the same row.
    ''' </summary>
    Public Sub delCard()

        Dim myReturn As Integer
        Dim strSql As String

        rs = New ADODB.Recordset

        ' Style 65 is OK/Cancel plus the information icon; only Cancel exits, and any other answer
        ' goes on to the delete.
        myReturn = MsgBox(rm.getstring("str9") & DataGridView1.Rows(mySelRow).Cells(1).Value & rm.getstring("str10"), 65, rm.getstring("str11"))
        If myReturn = vbCancel Then
            Exit Sub
        Else
            strSql = "delete from cardinfo  where [cardid]=?"
            Dim cmd As New ADODB.Command
            Dim recordsAffected As Object = Nothing
            cmd.ActiveConnection = conn
            cmd.CommandText = strSql
            ' The value from cell 5 fills the ? placeholder as a parameter rather than being
            ' joined into the SQL text.
            cmd.Execute(recordsAffected, New Object() {DataGridView1.Rows(mySelRow).Cells(5).Value})
            ' The grid row is removed only after Execute returns, so a failed delete leaves it
            ' shown.
            ' The bound row itself is deleted: Mono's Rows.RemoveAt on a bound grid leaves the data in place.
            CType(DataGridView1.Rows(mySelRow).DataBoundItem, DataRowView).Delete()
        End If
    End Sub

    ''' <summary>
    ''' Counts every card other than Admin and deletes them only when the count is above zero. It
    ''' reports the count, then rebuilds the grid.
    ''' </summary>
    Public Sub delAllCard()
        Dim strSql As String
        rs = New ADODB.Recordset
        Dim myAlllll As Integer
        Dim myReturn As Integer
        myReturn = MsgBox(rm.getstring("str13"), 65, rm.getstring("str11"))
        If myReturn = vbCancel Then
            Exit Sub
        Else
            strSql = "select cardnum from cardinfo  where  cardnum<> 'Admin'"
            ' A keyset cursor gives a true RecordCount, e.g. 12 such cards make the report below
            ' say 12.
            rs.Open(strSql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            myAlllll = rs.RecordCount
            rs.Close()
            If myAlllll > 0 Then
                strSql = "delete from cardinfo  where cardnum<> 'Admin'"
                conn.Execute(strSql)
            End If
            ' The report is shown even when nothing was deleted, and then it gives 0.
            Call MsgBox(rm.getstring("str14") & myAlllll & rm.getstring("str15"), MsgBoxStyle.Information, "提示")
            DataGridView1.Columns.Clear()
            LoadSite()
        End If

    End Sub


End Class
