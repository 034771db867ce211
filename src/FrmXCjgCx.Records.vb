' Builds and runs a patrol-record query for the chosen route and date range, then shows the rows
' in DataGridView1. GetAddCardNums turns the checked card nodes under the first root of
' TreeViewRoute into an extra SQL filter. OldRecordCX_Cardinfo joins that filter with status and
' person filters taken from three check boxes. It writes the SQL text in either SQL Server or
' Access syntax, checks for an empty result through the shared ADODB connection conn, and then
' fills the grid through a separate OleDb connection. The grid gets localized headers, fixed
' widths and row numbers.
Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the last SQL text built by OldRecordCX_Cardinfo.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Returns a clause such as " and AddcardNum in ('A' , 'B')" built from the Tag of each checked
    ''' child node, with single quotes doubled. For example, if two of three children are checked
    ''' with tags A and B, the result is that two-item list. The result is empty when there are no
    ''' children, when no child is checked, or when every child is checked, because a full selection
    ''' needs no filter.
    ''' </summary>
    Function GetAddCardNums() As String
        Dim cardNum As String
        Dim condition As String
        Dim i As Integer
        Dim totolchecked As Integer
        totolchecked = 0
        ' Without children, the closing parenthesis below would be appended to nothing.
        If TreeViewRoute.Nodes(0).Nodes.Count = 0 Then
            GetAddCardNums = ""
            Exit Function
        End If

        For i = 0 To TreeViewRoute.Nodes(0).Nodes.Count - 1
            If TreeViewRoute.Nodes(0).Nodes(i).Checked = True Then
                totolchecked = totolchecked + 1
                If totolchecked = 1 Then
                    cardNum = "where Cardid=" & TreeViewRoute.Nodes(0).Nodes(i).ToolTipText
                    condition = " and AddcardNum in ('" & Replace(CStr(TreeViewRoute.Nodes(0).Nodes(i).Tag), "'", "''") & "'"
                Else
                    cardNum = cardNum & " or Cardid=" & TreeViewRoute.Nodes(0).Nodes(i).ToolTipText
                    condition = condition & " , '" & Replace(CStr(TreeViewRoute.Nodes(0).Nodes(i).Tag), "'", "''") & "'"
                End If
            End If
        Next

        ' The list is closed here even when nothing was checked, which would leave just ")". The
        ' zero check further down clears that case.
        condition = condition & ")"
        GetAddCardNums = condition
        ' All checked means every card qualifies, so no restriction is returned.
        If totolchecked = TreeViewRoute.Nodes(0).Nodes.Count Then
            condition = ""
            GetAddCardNums = ""
        End If

        If totolchecked = 0 Then
            condition = ""
            GetAddCardNums = ""
        End If

        Exit Function
    End Function

    ''' <summary>
    ''' Runs the record search for CmbRoute. It does nothing if no route is named, and it stops with
    ''' a message if a person filter is chosen without a name.
    ''' </summary>
    Sub OldRecordCX_Cardinfo()
        ' Any failure below jumps to wd_d, which closes the grid connection and shows the error text.
        On Error GoTo wd_d
        Dim Sqlstr As String
        Dim rs As New ADODB.Recordset
        Dim pmanid As Integer
        Dim addCondtion As String

        Dim dtatim As Date, daytime As Date
        ' The whole start day through the end of the end day are queried, from 00:00:00 to
        ' 23:59:59.
        dtatim = Format(DTPStime.Value, "yyyy-MM-dd 00:00:00")
        daytime = Format(DTPEtime.Value, "yyyy-MM-dd 23:59:59")
        If CmbRoute.Text = "" Then Exit Sub

        ' The card filter is read before the SQL is built so it can be appended after the status
        ' and person conditions.
        addCondtion = GetAddCardNums()
        If CmbRoute.Text = "" Then Exit Sub
        ' Single quotes in the route name are doubled so the name stays inside the SQL string
        ' literal.
        Sqlstr = "select RouteId from route where RouteName='" & Replace(CmbRoute.Text, "'", "''") & "'"
        ' Cursor type 1 with lock type 1 is a keyset, read-only recordset, which gives a usable
        ' RecordCount.
        rs.Open(Sqlstr, conn, 1, 1)

        If rs.RecordCount > 0 Then
            pmanid = rs.Fields("RouteID").Value
        End If

        rs.Close()
        Dim temp As String
        ' Chkhege adds StatusNameId 1, ChkAddress adds StatusNameId 2, and both together allow
        ' either value. ChkPman adds a PmanName match and needs a non-blank ComboPman. For
        ' example, Chkhege plus ChkPman gives " and PatrolTime.StatusNameId=1 and
        ' PatrolTime.PmanName= '…'". When no box is checked, no branch matches and temp stays
        ' empty, so status and person are not filtered.
        If Chkhege.Checked = True And ChkAddress.Checked = False And ChkPman.Checked = False Then
            temp = " and PatrolTime.StatusNameId=1"
        ElseIf Chkhege.Checked = False And ChkAddress.Checked = True And ChkPman.Checked = False Then
            temp = " and PatrolTime.StatusNameId=2"
        ElseIf Chkhege.Checked = False And ChkAddress.Checked = False And ChkPman.Checked = True Then
            If Trim(ComboPman.Text) = "" Then
                MsgBox(rm.getstring("str40"), 0, rm.getstring("str30"))

                Exit Sub
            Else
                temp = " and PatrolTime.PmanName= '" & Replace(ComboPman.Text, "'", "''") & "'"
            End If

        ElseIf Chkhege.Checked = True And ChkAddress.Checked = True And ChkPman.Checked = False Then
            temp = " and (PatrolTime.StatusNameId=1 or PatrolTime.StatusNameId=2)"
        ElseIf Chkhege.Checked = True And ChkAddress.Checked = False And ChkPman.Checked = True Then
            If Trim(ComboPman.Text) = "" Then
                MsgBox(rm.getstring("str40"), 0, rm.getstring("str30"))

                Exit Sub
            Else
                temp = " and PatrolTime.StatusNameId=1 and PatrolTime.PmanName= '" & Replace(ComboPman.Text, "'", "''") & "'"
            End If

        ElseIf Chkhege.Checked = True And ChkAddress.Checked = True And ChkPman.Checked = True Then
            If Trim(ComboPman.Text) = "" Then
                MsgBox(rm.getstring("str40"), 0, rm.getstring("str30"))

                Exit Sub
            Else
                temp = " and (PatrolTime.StatusNameId=1 or  PatrolTime.StatusNameId=2) and PatrolTime.PmanName= '" & Replace(ComboPman.Text, "'", "''") & "'"
            End If

        ElseIf Chkhege.Checked = False And ChkAddress.Checked = True And ChkPman.Checked = True Then
            If Trim(ComboPman.Text) = "" Then
                MsgBox(rm.getstring("str40"), 0, rm.getstring("str30"))

                Exit Sub
            Else
                temp = " and  PatrolTime.StatusNameId=2 and PatrolTime.PmanName= '" & Replace(ComboPman.Text, "'", "''") & "'"
            End If

        End If
        ' MySql set to "SQL" selects SQL Server syntax. Any other value selects Access syntax,
        ' with #-delimited dates and format().
        If MySql = "SQL" Then
            ' The empty first column, titled with str50, is a placeholder that the loop at the end
            ' fills with row numbers.
            Sqlstr = "SELECT distinct '' as [" & rm.getstring("str50") & "], route.routename,cardinfo.cardname " & _
                    ",patroltime.addcardnum, Convert(varchar,patroltime.patroltime, 120) as patroltime " & _
                        ",machineinfo.machinename as machinenumber,status.statusname,patroltime.pmanname AS PmanCardName "
            Sqlstr = Sqlstr & " From cardinfo,pmaninfo, patroltime, Route,status ,machineinfo "

            ' Converting with style 120 gives yyyy-mm-dd hh:mi:ss text, so ordering by that string
            ' is also chronological.
            Sqlstr = Sqlstr & " where  route.routename='" & Replace(CmbRoute.Text, "'", "''") & "' and status.id=patroltime.statusnameid and cardinfo.grid=route.routeid " & _
                    " and  patroltime.addcardnum=cardinfo.cardnum   and patroltime.patroltime  BETWEEN   " & _
                    "'" & dtatim.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'   AND   " & _
                    "'" & daytime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' " & _
                    " and patroltime.machinenumber= machineinfo.machinenumber" & temp & _
                        "    " & addCondtion _
                        & "  order by Convert(varchar,patroltime.patroltime, 120)"
        Else
            Sqlstr = "SELECT distinct '' as [" & rm.getstring("str50") & "], route.routename,cardinfo.cardname as cardname " & _
                       ",patroltime.addcardnum,format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss') as patroltime" & _
                           ",machineinfo.machinename as machinenumber,status.statusname,patroltime.PmanName as pmancardname, patroltime.id"
            Sqlstr = Sqlstr & " From cardinfo,pmaninfo, patroltime, Route,status,machineinfo "

            Sqlstr = Sqlstr & " where  route.routename='" & Replace(CmbRoute.Text, "'", "''") & "' and status.id=patroltime.statusnameid and cardinfo.grid=route.routeid " & _
                    " and  patroltime.addcardnum=cardinfo.cardnum  and    patroltime.patroltime  BETWEEN   " & _
                    "#" & dtatim.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#   AND   " & _
                    "#" & daytime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "# " & _
                    " and patroltime.machinenumber= machineinfo.machinenumber" & temp & _
                        "    " & addCondtion & " order by patroltime.id"


            ' This Access query is the one that runs on this branch. Its formatted time column has
            ' no alias, so its header comes only from the HeaderText set below.
            Sqlstr = "SELECT distinct '' as [" & rm.getstring("str50") & "], route.routename,cardinfo.cardname as cardname " & _
                       ",patroltime.addcardnum, format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss'),machineinfo.machinename as machinenumber,status.statusname,patroltime.PmanName as pmancardname "
            Sqlstr = Sqlstr & " From cardinfo,pmaninfo, patroltime, Route,status,machineinfo "

            Sqlstr = Sqlstr & " where  route.routename='" & Replace(CmbRoute.Text, "'", "''") & "' and status.id=patroltime.statusnameid and cardinfo.grid=route.routeid " & _
                    " and  patroltime.addcardnum=cardinfo.cardnum  and    patroltime.patroltime  BETWEEN   " & _
                    "#" & dtatim.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#   AND   " & _
                    "#" & daytime.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "# " & _
                    " and patroltime.machinenumber= machineinfo.machinenumber" & temp & _
                        "    " & addCondtion & "   order by format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss')   "
        End If


        ' The final SQL is also kept in myReportStr1 for use outside this method.
        TextBox1.Text = Sqlstr
        myReportStr1 = Sqlstr
        ' This recordset only decides whether to show the no-records message. The grid is still
        ' bound and shown even when the result is empty.
        rs.Open(Sqlstr, conn, 1, 1)
        If rs.RecordCount = 0 Then
            MsgBox(rm.getstring("str51"), 64, rm.getstring("str30"))
        End If

        rs.Close()
        ' Mono fails to rebind a grid left on DisplayedCells auto-sizing, so it is reset first,
        ' and it drops a row of the new binding while the current cell sits on the new row.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        DataGridView1.CurrentCell = Nothing
        DataGridView1.Columns.Clear()

        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        Dim ds As DataSet = New DataSet
        Dim constr As OleDb.OleDbConnection

        ' The grid data comes from a new OleDb connection built from ConnDB.constr, separate from
        ' the ADODB connection conn used above.
        constr = New OleDb.OleDbConnection(ConnDB.constr)
        constr.Open()
        cmd.CommandText = Sqlstr
        cmd.Connection = constr

        DataGridView1.DataSource = Nothing
        da = New OleDb.OleDbDataAdapter(cmd)
        Dim dt As DataTable = New DataTable()
        da.Fill(dt)
        DataGridView1.DataSource = dt

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.RowHeadersWidth = 20
        ' Each query selects eight columns, so indexes 0 to 7 exist and match the order of the
        ' SELECT list.
        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).Width = 100

        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).Width = 100
        DataGridView1.Columns(5).Width = 100
        DataGridView1.Columns(6).Width = 100

        DataGridView1.Columns(7).Width = 100
        DataGridView1.Columns(6).ReadOnly = True

        DataGridView1.Columns(3).ReadOnly = True
        DataGridView1.Columns(2).ReadOnly = True
        DataGridView1.Columns(0).ReadOnly = True


        DataGridView1.Columns(0).HeaderText = rm.getstring("str50")
        DataGridView1.Columns(1).HeaderText = rm.getstring("str52")
        DataGridView1.Columns(2).HeaderText = rm.getstring("str43")
        DataGridView1.Columns(3).HeaderText = rm.getstring("str44")
        DataGridView1.Columns(4).HeaderText = rm.getstring("str45")
        DataGridView1.Columns(5).HeaderText = rm.getstring("str49")
        DataGridView1.Columns(6).HeaderText = rm.getstring("str48")
        DataGridView1.Columns(7).HeaderText = rm.getstring("str54")
        ' Turning DisplayedCells auto-sizing back on after the widths are set lets columns fit
        ' their loaded text, which can override those widths.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        constr.Close()

        ' The loop stops before the last row, which leaves the grid's new-row placeholder
        ' unnumbered when adding rows is allowed. For example, 3 data rows give Rows.Count 4, and
        ' rows 0 to 2 get 1, 2 and 3.
        For i As Integer = 0 To DataGridView1.Rows.Count - 2
            DataGridView1.Rows(i).Cells(0).Value = i + 1
        Next

        ' Exits so the normal path does not fall into the error handler.
        Exit Sub
wd_d:
        ' constr is still Nothing if the failure happened before the OleDb connection was created.
        If constr IsNot Nothing Then constr.Close()
        MsgBox(Err.Description)
    End Sub
End Class
