' Builds a results query for the route chosen in CmbRoute and shows the rows in DataGridView2.
' TjCxOk_D first reads that route's plan rows to turn the DTPStime and DTPEtime dates into a start
' and end timestamp. It then turns the Chkhege, ChkAddress, ChkPman and ChkPmanSj boxes into a
' three-character code that picks one query shape. Each shape is written twice, once for when
' ConnDB.MySql is "SQL" and once in Access-style syntax, and each written query selects the same
' nine columns in the same order, which the grid setup addresses by index 0 to 8. The plan lookup
' uses the shared ADODB connection ConnDB.conn, while the result query opens its own OleDb
' connection from ConnDB.constr.
Imports ADODB
Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns early without touching the grid when the route has no plan rows, and with a message
    ''' when a person filter is chosen but ComboPman is empty.
    ''' </summary>
    Private Sub TjCxOk_D()
        Dim rs As New ADODB.Recordset
        ' Any runtime error from here on jumps to the err label, which shows the error text;
        ' nothing is rethrown to the caller.
        On Error GoTo err
        Dim Strqx As String
        ' The text from GetAddCardNums is appended verbatim after the fixed conditions of every
        ' query below, including both halves of each union, so it must be empty or begin with a
        ' connector such as "and".
        Strqx = GetAddCardNums()
        Dim strsql As String
        ' Doubling single quotes lets a route name with an apostrophe sit inside the SQL literal;
        ' ordering by [Plan].id means MoveFirst and MoveLast below reach the lowest and highest
        ' id.
        strsql = "Select  [Plan].Stime,[Plan].Etime,[Plan].Nextday from [Plan],Route where Route.RouteName='" & Replace(CmbRoute.Text, "'", "''") & "' and [Plan].RouteId=Route.RouteId order by [Plan].id"

        ' A keyset cursor is used so RecordCount gives the real row count that the next check
        ' relies on.
        rs.Open(strsql, ConnDB.conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        ' With no plan rows there is no window to search, so the method returns silently and the
        ' grid keeps its previous contents.
        If rs.RecordCount = 0 Then
            rs.Close()
            Exit Sub
        End If
        rs.MoveFirst()
        Dim Currdate As Date
        Dim StartTime, EndTime As Date
        ' A NextDay value of 1 on the first plan row moves the start one day past the DTPStime
        ' date; for example Stime 02:00 with NextDay 1 starts the window at 02:00 on the day after
        ' the chosen one. The yyyy-MM-dd format drops the picker's time part.
        If rs.Fields("NextDay").Value = 1 Then
            Currdate = Format(DateAdd(DateInterval.Day, 1, DTPStime.Value), "yyyy-MM-dd")
        Else
            Currdate = Format(DTPStime.Value, "yyyy-MM-dd")
        End If
        ' StartTime is built as text, date then a space then the Stime value, and converted to a
        ' Date on assignment, so Stime must hold a time that conversion accepts.
        StartTime = Currdate & " " & rs.Fields("Stime").Value

        ' The window end comes from the row with the highest id, using that row's own NextDay flag
        ' against the DTPEtime date, so a last shift crossing midnight ends on the day after
        ' DTPEtime.
        rs.MoveLast()
        If rs.Fields("NextDay").Value = 1 Then
            Currdate = Format(DateAdd(DateInterval.Day, 1, DTPEtime.Value), "yyyy-MM-dd")
        Else
            Currdate = Format(DTPEtime.Value, "yyyy-MM-dd")
        End If
        EndTime = Currdate & " " & rs.Fields("Etime").Value
        ' From here on rs is touched again only by the error handler, which checks its state
        ' first.
        rs.Close()

        '==================================================================
        '默认执行“否”与“否”条件
        Dim QryKj As String = 0
        ' The code's characters stand for Chkhege, ChkAddress and ChkPman in that order; each
        ' check below tests all three boxes, so exactly one of the eight combinations matches.
        If Chkhege.Checked = False And ChkAddress.Checked = False And ChkPman.Checked = False Then
            QryKj = "000"
        End If

        If Chkhege.Checked = True And ChkAddress.Checked = False And ChkPman.Checked = False Then
            QryKj = "100"
        End If
        If Chkhege.Checked = False And ChkAddress.Checked = True And ChkPman.Checked = False Then
            QryKj = "010"
        End If
        If Chkhege.Checked = False And ChkAddress.Checked = False And ChkPman.Checked = True Then
            QryKj = "001"
        End If

        If Chkhege.Checked = True And ChkAddress.Checked = True And ChkPman.Checked = False Then
            QryKj = "110"
        End If
        ' With all three boxes checked the code is set to "001", the same as ChkPman alone, so
        ' this combination runs the card-name query and the "111" case below is not reached
        ' through these checks.
        If Chkhege.Checked = True And ChkAddress.Checked = True And ChkPman.Checked = True Then
            QryKj = "001"
        End If


        If Chkhege.Checked = True And ChkAddress.Checked = False And ChkPman.Checked = True Then
            QryKj = "101"
        End If
        If Chkhege.Checked = False And ChkAddress.Checked = True And ChkPman.Checked = True Then
            QryKj = "011"

        End If
        '添加二项查询
        If ChkPmanSj.Checked = True Then
            ' ChkPmanSj overrides every combination above and selects "012", which matches the
            ' name stored on the result row rather than the planned person's card name.
            QryKj = "012"
        End If
        If ChkPmanSj.Checked = True And ChkAddress.Checked = True Then
            ' Unchecking ChkAddress here changes the form itself, so the box stays cleared for the
            ' next run.
            ChkAddress.Checked = False
            QryKj = "012"
        End If

        ' The empty-name checks below test ComboPman.Text itself, not this escaped copy.
        Dim PmanText As String = Replace(ComboPman.Text, "'", "''")

        Select Case QryKj
            Case "000"
                ' The SQL branch uses CONVERT style 20 (yyyy-mm-dd hh:mi:ss) and quoted window
                ' limits; the other uses format() and # date delimiters. "000" applies only the
                ' time window, the two joins and the Strqx text.
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime , linshi1.addname,linshi1.AddCardNum, linshi1.patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname, linshi1.machinenumber from linshi1,pmaninfo,Status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status " & Strqx & " order by linshi1.id"
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm' )  as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm:ss') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname, linshi1.machinenumber from linshi1,pmaninfo,Status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status " & Strqx & " order by linshi1.id"
                End If
            ' "100" keeps only rows with status 1 and "010" below only status 0; both still join
            ' Status so its name is shown.
            Case "100"
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=1  and status.id =linshi1.status    " & Strqx & "  order by  linshi1.id"
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=1  and status.id =linshi1.status    " & Strqx & "  order by  linshi1.id"
                End If
            Case "010"
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=0  and status.id =linshi1.status    " & Strqx & "  order by  linshi1.id"
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=0  and status.id =linshi1.status    " & Strqx & "  order by  linshi1.id"
                End If
            ' Without a name the method shows resource string str40 and returns before any query
            ' runs or the grid changes.
            Case "001"
                If ComboPman.Text = "" Then
                    MsgBox(rm.getstring("str40"), MsgBoxStyle.Information, rm.getstring("str30"))
                    Exit Sub
                End If
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where  " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and  pmaninfo.cardname= '" & PmanText & "'and status.id =linshi1.status   " & Strqx & "  order by linshi1.id"
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where  " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and   pmaninfo.cardname= '" & PmanText & "'and status.id =linshi1.status   " & Strqx & "  order by linshi1.id"
                End If

            ' Same as "001" except the name is compared with linshi1.pmanname instead of
            ' pmaninfo.cardname.
            Case "012"
                If ComboPman.Text = "" Then
                    MsgBox(rm.getstring("str40"), MsgBoxStyle.Information, rm.getstring("str30"))
                    Exit Sub
                End If
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where  " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and  linshi1.pmanname= '" & PmanText & "'and status.id =linshi1.status   " & Strqx & "  order by linshi1.id"
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname,  linshi1.machinenumber from linshi1, pmaninfo ,status where  " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and  linshi1.pmanname= '" & PmanText & "'and status.id =linshi1.status   " & Strqx & "  order by linshi1.id"
                End If

            ' "110" asks for status 1 and 0 together, expressed by leaving out the status
            ' condition, so it returns the same rows as "000", differing only in the Access
            ' branch's patroltime format.
            Case "110"
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime   , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname, linshi1.machinenumber from linshi1,pmaninfo,Status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status    " & Strqx & "  order by linshi1.id"
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )  as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname, linshi1.machinenumber from linshi1,pmaninfo,Status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status    " & Strqx & "  order by linshi1.id"
                End If

            Case "111"
            ' "101" unions two status-1 selections, one matching linshi1.pmanname and one matching
            ' pmaninfo.cardname; UNION drops rows both find, the result has no order by, and
            ' ComboPman is not checked for emptiness here.
            Case "101"
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & PmanText & "'" & "  and  linshi1.status=1 and status.id =linshi1.status  " & Strqx & "  union select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & PmanText & "' and  linshi1.status=1 and status.id =linshi1.status  " & Strqx & " "
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & PmanText & "'" & "  and  linshi1.status=1 and status.id =linshi1.status   " & Strqx & "  union select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & PmanText & "' and  linshi1.status=1 and status.id =linshi1.status   " & Strqx & " "
                End If
            ' "011" is the status-0 counterpart of "101", with the same two name tests and no
            ' ordering.
            Case "011"
                If ConnDB.MySql = "SQL" Then
                    strsql = "select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & PmanText & "'" & "  and  linshi1.status=0 and status.id =linshi1.status " & Strqx & "    " & "union select  CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime  , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   '" & StartTime & "'   AND   '" & EndTime & "'  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & PmanText & "' and  linshi1.status=0 and status.id =linshi1.status " & Strqx & "  "
                Else
                    strsql = "select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & PmanText & "'" & "  and  linshi1.status=0 and status.id =linshi1.status " & Strqx & "   " & "union select format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from linshi1, pmaninfo  , status where " & "planstime BETWEEN   #" & StartTime & "#   AND   #" & EndTime & "#  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & PmanText & "' and  linshi1.status=0 and status.id =linshi1.status " & Strqx & "  "
                End If
        End Select


        ' Mono fails to rebind a grid left on DisplayedCells auto-sizing, so it is reset first.
        DataGridView2.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        ' Clearing drops the previous run's columns and headers; binding the new table below
        ' generates them again.
        DataGridView2.Columns.Clear()
        Dim cmd2 As New OleDb.OleDbCommand '创建命名类的实例对象
        Dim oDa As New OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        ' This connection is closed at the end of the method or by the error handler.
        Dim myconn As New OleDb.OleDbConnection(ConnDB.constr)
        myconn.Open()
        cmd2.CommandText = strsql
        cmd2.Connection = myconn
        oDa = New OleDb.OleDbDataAdapter(cmd2)
        Dim dt As New DataTable
        ' Binding the filled DataTable makes the grid generate one column per query column, and
        ' the index-based setup below assumes there are exactly nine.
        oDa.Fill(dt)
        DataGridView2.DataSource = dt
        DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Widths for columns 0 to 4 are set while auto-sizing is off; auto-sizing is then switched
        ' to DisplayedCells before widths for columns 4 to 8 are set.
        DataGridView2.Columns(0).Width = 60
        DataGridView2.Columns(1).Width = 100
        DataGridView2.Columns(2).Width = 100
        DataGridView2.Columns(3).Width = 120
        DataGridView2.Columns(4).Width = 100
        DataGridView2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        DataGridView2.Columns(4).Width = 100
        DataGridView2.Columns(5).Width = 100
        DataGridView2.Columns(6).Width = 100
        DataGridView2.Columns(7).Width = 100
        DataGridView2.Columns(8).Width = 100

        ' Columns 0, 1, 2, 3 and 6 become read-only; edits to columns 4, 5, 7 and 8 change only
        ' the bound DataTable, since nothing here writes it back.
        DataGridView2.Columns(6).ReadOnly = True
        DataGridView2.Columns(3).ReadOnly = True
        DataGridView2.Columns(2).ReadOnly = True
        DataGridView2.Columns(0).ReadOnly = True
        DataGridView2.Columns(1).ReadOnly = True


        ' Headers come from resource strings str41 to str49, one per column in the order the
        ' queries select them.
        DataGridView2.Columns(0).HeaderText = rm.getstring("str41")
        DataGridView2.Columns(1).HeaderText = rm.getstring("str42")
        DataGridView2.Columns(2).HeaderText = rm.getstring("str43")
        DataGridView2.Columns(3).HeaderText = rm.getstring("str44")
        DataGridView2.Columns(4).HeaderText = rm.getstring("str45")
        DataGridView2.Columns(5).HeaderText = rm.getstring("str46")
        DataGridView2.Columns(6).HeaderText = rm.getstring("str47")
        DataGridView2.Columns(7).HeaderText = rm.getstring("str48")
        DataGridView2.Columns(8).HeaderText = rm.getstring("str49")


        myconn.Close()
        Exit Sub
err:
        ' The recordset is closed only if still open and the OleDb connection only if it was
        ' created, then Err.Description is shown with style 48, an exclamation icon, under the
        ' str30 caption.
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        If myconn IsNot Nothing Then myconn.Close()
        MsgBox(Err.Description, 48, rm.getstring("str30"))
    End Sub


End Class
