Imports ADODB
Imports System.Xml
''' <summary>
''' Manages the user accounts in the Userinfo table through ADODB on the shared connection conn. It
''' lists every user in DataGridView1, adds users whose permission flags are preset by the level
''' picked in CmboQX, changes a user's password and name, deletes users, and edits per-user flags
''' shown as a checked tree. Load localizes the captions through rm, builds the grid and then calls
''' userLoad. SelectionChanged records the current row in mySelRow, and CellClick reads that row to
''' fill the edit and delete boxes and to build TreeView1, which Button2 writes back. Rights depend
''' on the global LoginJiBie, and only "A" passes the delete and permission-save checks.
''' </summary>
Public Class FrmUserGL
    ''' <summary>
    ''' Declared without a type, so it is an Object and every getstring call on it is late-bound;
    ''' each "strN" key resolves against the current UI culture, which Load sets before any caption
    ''' is read.
    ''' </summary>
    Dim rm
    ''' <summary>
    ''' Row index of the grid's current cell, kept by DataGridView1_SelectionChanged and read by
    ''' DataGridView1_CellClick instead of the event's own row index; it is reset to 0 when there is
    ''' no current cell.
    ''' </summary>
    Dim mySelRow As Integer
    Dim mySelCol As Integer
    Public Sub New()
        ' The resource manager must exist before InitializeComponent and Load run, because Load
        ' reads every caption through it.
        rm = New Resources.ResourceManager("quadano.FrmUserGL", System.Reflection.Assembly.GetExecutingAssembly())
        InitializeComponent()
    End Sub
    Private Sub FrmUserGL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centers the form on the screen; for example, a 1080-pixel-high screen and a 400-pixel
        ' form give Top = 340.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = My.Forms.FrmMain.Icon
        Dim strConfigfileName As String = ""
        ' The language name comes from the "system"/"Language" entry in myconfig.xml, and the
        ' thread's UI culture is set next so that every following getstring call returns that
        ' language; an unknown culture name makes the CultureInfo constructor throw.
        Dim strLanguage As String = ConnDB.GetConfigInfo("system", "Language", strConfigfileName, "myconfig.xml")
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)
        Me.Text = rm.getstring("str0")
        Label6.Text = rm.getstring("str1")
        TabControl1.TabPages(0).Text = rm.getstring("str2")
        TabControl1.TabPages(1).Text = rm.getstring("str3")
        TabControl1.TabPages(2).Text = rm.getstring("str4")
        Label1.Text = rm.getstring("str5")
        Label2.Text = rm.getstring("str6")
        Label3.Text = rm.getstring("str7")
        Label4.Text = rm.getstring("str8")
        btnSave.Text = rm.getstring("str9")
        Label9.Text = rm.getstring("str5")
        Label8.Text = rm.getstring("str6")
        Label7.Text = rm.getstring("str10")
        btnXG.Text = rm.getstring("str11")
        Label11.Text = rm.getstring("str5")
        Label10.Text = rm.getstring("str6")
        btnDelluser.Text = rm.getstring("str12")
        Label5.Text = rm.getstring("str13")
        Button2.Text = rm.getstring("str14")
        ' The combo entries carry codes "0" to "2", but btnSave_Click_1 matches on CmboQX.Text
        ' against the same str16 to str18 strings, so these display texts are what drive the level
        ' choice.
        Me.CmboQX.Items.Clear()
        Me.CmboQX.Items.Add(New ConnDB.item("0", rm.getstring("str16")))
        Me.CmboQX.Items.Add(New ConnDB.item("1", rm.getstring("str17")))
        Me.CmboQX.Items.Add(New ConnDB.item("2", rm.getstring("str18")))
        ' The grid columns are, in order, row number, account, name, level text and a hidden id
        ' column; DataGridView1_CellClick reads columns 1 and 2 by position, so the order matters.
        DataGridView1.Columns.Add("1", rm.getstring("str15"))
        DataGridView1.Columns.Add("2", rm.getstring("str5"))
        DataGridView1.Columns.Add("3", rm.getstring("str6"))
        DataGridView1.Columns.Add("4", rm.getstring("str13"))
        DataGridView1.Columns.Add("5", "")
        DataGridView1.Columns(0).Width = 40
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).Width = 100
        DataGridView1.Columns(3).Width = 100
        DataGridView1.Columns(4).Visible = False

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Fills the grid only after its columns exist, because userLoad writes cells by index 0 to
        ' 4.
        Call userLoad()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal; for example, O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds the grid from every Userinfo row; it is called on load and again after each insert
    ''' or delete so the list shows the table's current state.
    ''' </summary>
    Public Sub userLoad()
        Dim strsql As String
        Dim rs As New ADODB.Recordset
        DataGridView1.Rows.Clear()
        strsql = "select * from Userinfo "
        ' Cursor type 1 and lock type 1 are ADO's keyset cursor and read-only lock; a keyset
        ' cursor reports a real RecordCount, which the loop below uses as its bound.
        rs.Open(strsql, conn, 1, 1)

        If rs.RecordCount > 0 Then
            Dim i As Integer
            Dim iFirstRowNumber As Integer = 1

            Dim strjibie As String
            ' The counter i runs from 1 to RecordCount, becomes the visible row number, and
            ' advances together with rs.MoveNext.
            For i = iFirstRowNumber To rs.RecordCount
                ' Maps the stored JiBie codes A, B and C to the same localized names that CmboQX
                ' offers.
                Select Case rs.Fields("JiBie").Value
                    Case "A"
                        strjibie = rm.getstring("str16")
                    Case "B"
                        strjibie = rm.getstring("str17")
                    Case "C"
                        strjibie = rm.getstring("str18")
                End Select

                DataGridView1.Rows.Add()
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = i
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = rs.Fields("UserAccount").Value
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = rs.Fields("UserName").Value
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = strjibie
                ' The record id goes into the hidden fifth column.
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = rs.Fields("id").Value

                rs.MoveNext()
            Next i

        End If

        rs.Close()

    End Sub

    ''' <summary>
    ''' Saves a new password and name for the account in TxtUserAccountxg; a user whose level is not
    ''' "A" may only change their own account (LoginUserAccount).
    ''' </summary>
    Private Sub btnXG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXG.Click
        If LoginJiBie <> "A" Then
            If Me.TxtUserAccountxg.Text <> LoginUserAccount Then
                ' Style 48 is the exclamation icon and 64 (used on success) is the information
                ' icon.
                MsgBox(rm.getstring("str19"), 48, rm.getstring("str20"))
                Exit Sub
            End If
        End If
        Dim sql As String

        ' The password is trimmed both for this blank check and when stored; the name is checked
        ' and stored untrimmed.
        If Trim(NewPassword.Text) = "" Then
            MsgBox(rm.getstring("str21"), 48, rm.getstring("str20"))
            Exit Sub
        End If

        If (newTxtusername.Text = "") Then
            MsgBox(rm.getstring("str22"), 48, rm.getstring("str20"))
            Exit Sub
        End If

        ' Matches on UserAccount only; the success message appears whether or not a row matched.
        sql = "update Userinfo set UserPassWord ='" & SqlText(Trim(NewPassword.Text)) & "',UserName='" & SqlText(newTxtusername.Text) & "' where UserAccount ='" & SqlText(TxtUserAccountxg.Text) & "'"
        conn.Execute(sql)
        MsgBox(rm.getstring("str23"), 64, rm.getstring("str20"))

    End Sub

    ''' <summary>
    ''' Copies the account and name of row mySelRow into both the edit and delete tabs, then
    ''' rebuilds TreeView1 as one root node named after the account with 15 flag children in a fixed
    ''' order that Button2_Click relies on by index.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.Rows.Count = 0 Then
            Exit Sub
        End If
        TxtUserAccountxg.Text = DataGridView1.Rows(mySelRow).Cells(1).Value
        newTxtusername.Text = DataGridView1.Rows(mySelRow).Cells(2).Value
        TxtUserAccountDell.Text = DataGridView1.Rows(mySelRow).Cells(1).Value
        txtUsernameDell.Text = DataGridView1.Rows(mySelRow).Cells(2).Value
        Dim searchRs As New ADODB.Recordset

        Dim usertemp As String = DataGridView1.Rows(mySelRow).Cells(1).Value
        With TreeView1
            .Nodes.Clear()
            .Nodes.Add(usertemp)
            .Nodes(0).ImageIndex = 0
            Dim strsql As String = "select * from userinfo where UserAccount='" & SqlText(usertemp) & "' "
            searchRs.Open(strsql, conn, 1, 1)

            .Nodes(0).Nodes.Add(rm.getstring("str24"))
            ' The field value is converted implicitly to Boolean, so any nonzero value checks the
            ' box; each assignment raises TreeView1_AfterCheck, and these leaf nodes have no
            ' children to cascade to.
            .Nodes(0).Nodes(0).Checked = searchRs.Fields("SysTemSet").Value
            .Nodes(0).Nodes(0).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str25"))
            .Nodes(0).Nodes(1).Checked = searchRs.Fields("BackUpData").Value
            .Nodes(0).Nodes(1).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str26"))
            .Nodes(0).Nodes(2).Checked = searchRs.Fields("UserSet").Value
            .Nodes(0).Nodes(2).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str27"))
            .Nodes(0).Nodes(3).Checked = searchRs.Fields("InitSysTem").Value
            .Nodes(0).Nodes(3).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str28"))
            .Nodes(0).Nodes(4).Checked = searchRs.Fields("MachConnect").Value
            .Nodes(0).Nodes(4).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str29"))
            .Nodes(0).Nodes(5).Checked = searchRs.Fields("cardset").Value
            .Nodes(0).Nodes(5).ImageIndex = 1


            .Nodes(0).Nodes.Add(rm.getstring("str30"))
            .Nodes(0).Nodes(6).Checked = searchRs.Fields("RouteSet").Value
            .Nodes(0).Nodes(6).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str31"))
            ' Child 7 is PlanSet and child 8 is GroupSet; Button2_Click uses the same mapping.
            .Nodes(0).Nodes(7).Checked = searchRs.Fields("PlanSet").Value
            .Nodes(0).Nodes(7).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str32"))
            .Nodes(0).Nodes(8).Checked = searchRs.Fields("GroupSet").Value
            .Nodes(0).Nodes(8).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str33"))
            .Nodes(0).Nodes(9).Checked = searchRs.Fields("ReportLook").Value
            .Nodes(0).Nodes(9).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str41"))
            .Nodes(0).Nodes(10).Checked = searchRs.Fields("Dbset").Value
            .Nodes(0).Nodes(10).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str42"))
            .Nodes(0).Nodes(11).Checked = searchRs.Fields("ClearOldRecord").Value
            .Nodes(0).Nodes(11).ImageIndex = 1


            .Nodes(0).Nodes.Add(rm.getstring("str43"))
            .Nodes(0).Nodes(12).Checked = searchRs.Fields("DelRecprd").Value
            .Nodes(0).Nodes(12).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str44"))
            .Nodes(0).Nodes(13).Checked = searchRs.Fields("ExportData").Value
            .Nodes(0).Nodes(13).ImageIndex = 1

            .Nodes(0).Nodes.Add(rm.getstring("str45"))
            .Nodes(0).Nodes(14).Checked = searchRs.Fields("PlanDelorAdd").Value
            .Nodes(0).Nodes(14).ImageIndex = 1

            ' Expands the tree so all 15 flags are visible at once.
            .ExpandAll()
            searchRs.Close()
        End With
    End Sub

    ''' <summary>
    ''' CurrentCell is Nothing when the grid has no current cell, for example right after userLoad
    ''' clears the rows; reading it then raises an error that jumps to errr.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        On Error GoTo errr

        mySelCol = Me.DataGridView1.CurrentCell.ColumnIndex
        mySelRow = Me.DataGridView1.CurrentCell.RowIndex

        Exit Sub
errr:
        mySelCol = 0
        mySelRow = 0
    End Sub

    ''' <summary>
    ''' Adds a user after checking that all four inputs are non-blank and that the account is not
    ''' already taken; the level's display text picks the code A, B or C and the 15 flags, with -1
    ''' meaning granted and 0 denied.
    ''' </summary>
    Private Sub btnSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim oSystemset As Object
        Dim oBackUpData As Object
        Dim oInitSysTem As Object
        Dim oMachConnect As Object
        Dim ocardset As Object
        Dim oRouteSet As Object
        Dim oPlanSet As Object
        Dim oGroupSet As Object
        Dim oReportLook As Object
        Dim oUserSet As Object
        ' These five flags are typed Integer with a default of -1, while the other ten are untyped
        ' Objects that get a value only from a matching Case.
        Dim oDbset As Integer = -1
        Dim oExportData As Integer = -1
        Dim oDelRecprd As Integer = -1
        Dim oPlanDelorAdd As Integer = -1
        Dim oClearOldRecord As Integer = -1
        Dim myjibie1 As String

        Dim rsexit As New ADODB.Recordset
        Dim searchsql, insertsql As String
        If Trim(TxtUserAccount.Text) = "" Or Trim(TxtUserName.Text) = "" Or Trim(TxtUserPassWord.Text) = "" Or Trim(CmboQX.Text) = "" Then
            MessageBox.Show(rm.getstring("str34"), rm.getstring("str20"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The duplicate check uses the trimmed account, the same value that is inserted later.
        searchsql = "select UserAccount from Userinfo where UserAccount='" & SqlText(Trim(TxtUserAccount.Text)) & "'"

        rsexit.Open(searchsql, conn, 1, 1)
        If rsexit.RecordCount > 0 Then
            MessageBox.Show(rm.getstring("str35"), rm.getstring("str20"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            rsexit.Close()
            rsexit = Nothing
            Exit Sub
        End If
        rsexit.Close()
        rsexit = Nothing
        Dim myjibie As String = CmboQX.Text
        Select Case myjibie
            Case rm.getstring("str16")
                myjibie1 = "A"
                oSystemset = -1
                oBackUpData = -1
                oUserSet = -1
                oInitSysTem = -1
                oMachConnect = -1
                ocardset = -1
                oRouteSet = -1
                oPlanSet = -1
                oGroupSet = -1
                oReportLook = -1
                oDbset = -1
                oExportData = -1
                oClearOldRecord = -1
                oDelRecprd = -1
                oPlanDelorAdd = -1

            ' Level B is granted everything except UserSet, Dbset, ClearOldRecord, DelRecprd and
            ' PlanDelorAdd.
            Case rm.getstring("str17")
                myjibie1 = "B"
                oSystemset = -1
                oBackUpData = -1
                oUserSet = 0
                oInitSysTem = -1
                oMachConnect = -1
                ocardset = -1
                oRouteSet = -1
                oPlanSet = -1
                oGroupSet = -1
                oReportLook = -1
                oDbset = 0
                oExportData = -1
                oClearOldRecord = 0
                oDelRecprd = 0
                oPlanDelorAdd = 0
            ' Level C is granted only ReportLook.
            Case rm.getstring("str18")
                myjibie1 = "C"
                oSystemset = 0
                oBackUpData = 0
                oUserSet = 0
                oInitSysTem = 0
                oMachConnect = 0
                ocardset = 0
                oRouteSet = 0
                oPlanSet = 0
                oGroupSet = 0
                oReportLook = -1
                oDbset = 0
                oExportData = 0
                oClearOldRecord = 0
                oDelRecprd = 0
                oPlanDelorAdd = 0

        End Select

        ' The column list and the value list both name RouteSet, GroupSet, ReportLook and PlanSet
        ' in that order, so each flag lands in its own column; the numbers are concatenated as the
        ' text -1 or 0.
        insertsql = "insert into Userinfo (UserAccount, UserName, UserPassWord,JiBie, SysTemSet,BackUpData ,UserSet,InitSysTem, MachConnect,cardset, RouteSet,GroupSet,ReportLook,PlanSet,Dbset,ClearOldRecord,DelRecprd,ExportData,PlanDelorAdd ) values " & _
" ('" & SqlText(Trim(TxtUserAccount.Text)) & "', '" & SqlText(Trim(TxtUserName.Text)) & "','" & SqlText(Trim(TxtUserPassWord.Text)) & "','" & myjibie1 & "' " & _
"," & oSystemset & ", " & oBackUpData & "," & oUserSet & "," & oInitSysTem & "," & oMachConnect & " , " & ocardset & " " & _
"," & oRouteSet & "," & oGroupSet & "," & oReportLook & "," & oPlanSet & " ," & oDbset & "," & oClearOldRecord & "," & oDelRecprd & "," & oExportData & "," & oPlanDelorAdd & ")"
        conn.Execute(insertsql)
        Call userLoad()
    End Sub

    ''' <summary>
    ''' The checks run in this order: an empty account does nothing, the exact text "Admin" is
    ''' refused, and then any login level other than "A" is refused.
    ''' </summary>
    Private Sub btnDelluser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelluser.Click

        Dim strsql As String
        If TxtUserAccountDell.Text = "" Then
            Exit Sub
        End If
        If TxtUserAccountDell.Text = "Admin" Then
            MessageBox.Show(rm.getstring("str36"), rm.getstring("str20"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If LoginJiBie <> "A" Then
            MessageBox.Show(rm.getstring("str37"), rm.getstring("str20"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        strsql = "delete from userinfo where  UserAccount='" & SqlText(TxtUserAccountDell.Text) & "'"
        conn.Execute(strsql)
        Call userLoad()
    End Sub

    ''' <summary>
    ''' Turns a check state into 1 or 0 for the "SQL" branch of Button2_Click.
    ''' </summary>
    Public Function isyn(ByVal sss As Boolean) As Integer
        If sss = False Then
            Return 0
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Writes the 15 check states of TreeView1 back to the account named by the root node; the tree
    ''' must first have been built by DataGridView1_CellClick, and an empty tree or the "Admin" root
    ''' is left unchanged.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If LoginJiBie <> "A" Then
                MessageBox.Show(rm.getstring("str38"), rm.getstring("str20"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With Me.TreeView1
                If .Nodes.Count = 0 Then
                    Exit Sub
                End If
                Dim strsql As String
                If .Nodes(0).Text = "Admin" Then
                    MessageBox.Show(rm.getstring("str39"), rm.getstring("str20"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' With MySql set to "SQL" the flags are written as 1/0; otherwise VB turns each
                ' Boolean into the text True or False, which the other database engine must accept
                ' as a literal.
                If MySql = "SQL" Then
                    strsql = "update userinfo set systemset=" & isyn(.Nodes(0).Nodes(0).Checked) & ", backupdata=" & isyn(.Nodes(0).Nodes(1).Checked) & ",UserSet=" & isyn(.Nodes(0).Nodes(2).Checked) & ", InitSysTem=" & isyn(.Nodes(0).Nodes(3).Checked) & ",MachConnect=" & isyn(.Nodes(0).Nodes(4).Checked) & ",cardset=" & isyn(.Nodes(0).Nodes(5).Checked) & ",RouteSet=" & isyn(.Nodes(0).Nodes(6).Checked) & ",GroupSet=" & isyn(.Nodes(0).Nodes(8).Checked) & ",PlanSet=" & isyn(.Nodes(0).Nodes(7).Checked) & ",ReportLook=" & isyn(.Nodes(0).Nodes(9).Checked) & ",Dbset=" & isyn(.Nodes(0).Nodes(10).Checked) & ",ClearOldRecord=" & isyn(.Nodes(0).Nodes(11).Checked) & ",DelRecprd=" & isyn(.Nodes(0).Nodes(12).Checked) & ",ExportData=" & isyn(.Nodes(0).Nodes(13).Checked) & ", PlanDelorAdd=" & isyn(.Nodes(0).Nodes(14).Checked) & "   where UserAccount='" & SqlText(.Nodes(0).Text) & "'"
                Else
                    strsql = "update userinfo set systemset=" & .Nodes(0).Nodes(0).Checked & ", backupdata=" & .Nodes(0).Nodes(1).Checked & ",UserSet=" & .Nodes(0).Nodes(2).Checked & ", InitSysTem=" & .Nodes(0).Nodes(3).Checked & ",MachConnect=" & .Nodes(0).Nodes(4).Checked & ",cardset=" & .Nodes(0).Nodes(5).Checked & ",RouteSet=" & .Nodes(0).Nodes(6).Checked & ",GroupSet=" & .Nodes(0).Nodes(8).Checked & ",PlanSet=" & .Nodes(0).Nodes(7).Checked & ",ReportLook=" & .Nodes(0).Nodes(9).Checked & ",Dbset=" & .Nodes(0).Nodes(10).Checked & ",ClearOldRecord=" & .Nodes(0).Nodes(11).Checked & ",DelRecprd=" & .Nodes(0).Nodes(12).Checked & ",ExportData=" & .Nodes(0).Nodes(13).Checked & ", PlanDelorAdd=" & .Nodes(0).Nodes(14).Checked & " where UserAccount='" & SqlText(.Nodes(0).Text) & "'"
                End If
                conn.Execute(strsql)
                MessageBox.Show(rm.getstring("str40"), rm.getstring("str20"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End With
        Catch ex As Exception
            ' Inside a Catch block VB fills the Err object from the caught exception, so
            ' Err.Description carries the same message as ex.
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checking or unchecking a node sets every child to the same state, and each child assignment
    ''' raises this handler again, so the change cascades to all descendants; unchecking the account
    ''' root therefore clears all 15 flags.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck

        If e.Node.Checked Then ' Что сделать с потомками?
            For Each Nod As TreeNode In e.Node.Nodes ' Включить
                Nod.Checked = True
            Next
            e.Node.Expand()
        Else
            For Each Nod As TreeNode In e.Node.Nodes ' Исключить
                Nod.Checked = False
            Next
            e.Node.Collapse(False)
        End If
        TreeView1.ExpandAll()

    End Sub
End Class
