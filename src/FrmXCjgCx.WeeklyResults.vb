' Builds and runs the weekly patrol-result query for the route picked in CmbRoute and shows the
' result in DataGridView2. TjCxOk_W first reads the route's plan rows to turn the two date pickers
' into a start and an end timestamp. It then turns the checkbox state into a short code that picks
' one of several WHERE variants, each written twice: T-SQL when ConnDB.MySql is "SQL", Access/Jet
' syntax otherwise. The chosen text runs on a new OleDb connection built from ConnDB.constr, and
' the grid's ten columns are then sized and titled from resource strings. Any runtime error jumps
' to err1, which closes that connection if it exists and shows the error text.
Imports System.Data.OleDb
Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each query variant selects the same ten columns in a fixed order (weekday, plan start, plan
    ''' end, addname, AddCardNum, patroltime, cardname, pmanname, status name, machine number),
    ''' because the grid setup after cont addresses them by index 0 to 9.
    ''' </summary>
    Private Sub TjCxOk_W()
        On Error GoTo err1
        ' An empty route tree ends the call before any database access, so the grid keeps whatever
        ' it showed before.
        If TreeViewRoute.Nodes.Count = 0 Then

            Exit Sub
        End If
        Dim Rs As New ADODB.Recordset
        Dim AddCardStr As String
        ' The text from GetAddCardNums is appended as it is after the fixed conditions of every
        ' variant and before any order by, so it must be empty or begin with its own connector
        ' such as and.
        AddCardStr = GetAddCardNums()
        Dim Tstr As String
        Dim chaxun As String
        Dim NextDay, Stime, Etime As Date
        Dim PlanNums As String
        ' Plans are ordered by id so the first row gives the window's start time and the last row
        ' its end time. Quotes in the route name are doubled so the name stays one SQL literal.
        Tstr = "Select  [Plan].Stime,[Plan].Etime,[Plan].Nextday from [Plan],Route where Route.RouteName='" & Replace(CmbRoute.Text, "'", "''") & "' and [Plan].RouteId=Route.RouteId order by [Plan].id" '查所有计划
        ' Cursor type 1 and lock type 1 are ADO's keyset and read-only values. A keyset cursor
        ' reports a real RecordCount and allows MoveLast, which a forward-only cursor would not.
        Rs.Open(Tstr, ConnDB.conn, 1, 1)
        ' A route with no plan rows has no time window, so nothing is queried and the grid is left
        ' unchanged.
        If Rs.RecordCount = 0 Then
            Rs.Close()
            Exit Sub
        End If
        Rs.MoveFirst()
        ' A plan flagged NextDay = 1 starts on the day after the picked date. Example: if the
        ' first plan has Stime 22:00 and NextDay 1, picking day D gives Stime = D+1 22:00; with
        ' NextDay 0 it would be D 22:00.
        If Rs.Fields("NextDay").Value = 1 Then
            NextDay = Format(DateAdd("d", 1, DTPStime.Value), "yyyy-MM-dd")
        Else
            NextDay = Format(DTPStime.Value, "yyyy-MM-dd")
        End If
        Stime = NextDay & " " & Rs.Fields("Stime").Value '选中第1行的起始时间(必选行起始时间)
        ' The end of the window comes from the last plan row and the end picker under the same
        ' next-day rule. So a night plan that ends after midnight moves Etime to the day after
        ' DTPEtime.
        Rs.MoveLast()
        If Rs.Fields("NextDay").Value = 1 Then
            NextDay = Format(DateAdd("d", 1, DTPEtime.Value), "yyyy-MM-dd")
        Else
            NextDay = Format(DTPEtime.Value, "yyyy-MM-dd")
        End If
        Etime = NextDay & " " & Rs.Fields("Etime").Value ' 选中最后一行的结束时间(必选行结束时间)
        Rs.Close() '关闭记录集
        PlanNums = 0 '初始值为方案1
        ' Each character of the code stands for one checkbox, in the order Chkhege, ChkAddress,
        ' ChkPman, with 1 meaning checked. With all three checked the code becomes "001", the same
        ' as ChkPman alone, so that combination runs the single-person query.
        If Chkhege.Checked = False And ChkAddress.Checked = False And ChkPman.Checked = False Then
            PlanNums = "000"
        End If
        If Chkhege.Checked = True And ChkAddress.Checked = False And ChkPman.Checked = False Then
            PlanNums = "100"
        End If
        If Chkhege.Checked = False And ChkAddress.Checked = True And ChkPman.Checked = False Then
            PlanNums = "010"
        End If
        If Chkhege.Checked = False And ChkAddress.Checked = False And ChkPman.Checked = True Then
            PlanNums = "001"
        End If
        If Chkhege.Checked = True And ChkAddress.Checked = True And ChkPman.Checked = False Then
            PlanNums = "110"
        End If
        If Chkhege.Checked = True And ChkAddress.Checked = True And ChkPman.Checked = True Then
            PlanNums = "001"
        End If
        If Chkhege.Checked = True And ChkAddress.Checked = False And ChkPman.Checked = True Then
            PlanNums = "101"
        End If
        If Chkhege.Checked = False And ChkAddress.Checked = True And ChkPman.Checked = True Then
            PlanNums = "011"
        End If
        ' ChkPmanSj overrides whatever the three boxes produced: when it is checked the code is
        ' "012", whatever else is ticked.
        If ChkPmanSj.Checked = True Then
            PlanNums = "012"
        End If
        If ChkPmanSj.Checked = True And ChkAddress.Checked = True Then
            PlanNums = "012"
        End If
        ' Each branch that builds a query filters linshi1 on planstime between Stime and Etime. It
        ' also joins pmaninfo on cardid = planmanid and Status on id = status, and the branches
        ' differ only in their extra conditions. The Date values are spliced in as text, inside '
        ' quotes for SQL Server and # delimiters for Access.
        Select Case (PlanNums)
            Case "000" '不查询任何条件*****

                ' The SQL Server text uses datename(weekday, ...) for the day name and CONVERT
                ' styles 20 (yyyy-mm-dd hh:mi:ss) and 8 (hh:mi:ss). The Access text uses
                ' weekday(...,2), which numbers Monday as 1, and Format for the same fields.
                If ConnDB.MySql = "SQL" Then
                    chaxun = "select datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ", CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & " , " & "linshi1.addname,linshi1.AddCardNum, CONVERT(varchar(100), linshi1.patroltime, 8),pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & " linshi1.machinenumber from linshi1,pmaninfo,Status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and " & " pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status " & AddCardStr & " order by linshi1.id"
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm' ) " & " as planetime" & ", " & "linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm:ss') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & " linshi1.machinenumber from linshi1,pmaninfo,Status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and " & " pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status " & AddCardStr & " order by linshi1.id"
                End If
            Case "100" '显示规定时间不合格的巡查记录*****

                ' Only linshi1.status = 1 is added to the unfiltered query; the next case adds
                ' status = 0 instead.
                If ConnDB.MySql = "SQL" Then
                    chaxun = "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & " , linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=1 " & " and status.id =linshi1.status    " & AddCardStr & "  order by  linshi1.id"
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=1 " & " and status.id =linshi1.status    " & AddCardStr & "  order by  linshi1.id"
                End If
            Case "010" '显示未及时巡查点*****

                If ConnDB.MySql = "SQL" Then
                    chaxun = "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & " , linshi1.addname,linshi1.AddCardNum,linshi1.patroltime as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=0 " & " and status.id =linshi1.status    " & AddCardStr & "  order by  linshi1.id"
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and pmaninfo.cardid=linshi1.planmanid and  linshi1.status=0 " & " and status.id =linshi1.status    " & AddCardStr & "  order by  linshi1.id"
                End If

            Case "001" '只显示某个人员巡查点
                ' A person-filtered variant needs a name. With ComboPman empty an information box
                ' (style 64) is shown, and the grid is left as it was.
                If ComboPman.Text = "" Then
                    MsgBox(rm.getstring("str40"), 64, rm.getstring("str30"))
                    Exit Sub
                End If
                If ConnDB.MySql = "SQL" Then
                    ' This variant matches the name against pmaninfo.cardname, the joined card
                    ' holder. The "012" case below instead matches linshi1.pmanname, the name
                    ' stored on the record itself.
                    chaxun = "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & " , linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where  planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and  pmaninfo.cardid=linshi1.planmanid and  pmaninfo.cardname= '" & Replace(ComboPman.Text, "'", "''") & "'" & "and status.id =linshi1.status   " & AddCardStr & "  order by linshi1.id"
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ", format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where  planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and  pmaninfo.cardid=linshi1.planmanid and   pmaninfo.cardname= '" & Replace(ComboPman.Text, "'", "''") & "'" & "and status.id =linshi1.status   " & AddCardStr & "  order by linshi1.id"

                End If

            Case "012" '只显示某个人员巡查点
                If ComboPman.Text = "" Then
                    MsgBox(rm.getstring("str40"), 64, rm.getstring("str30"))
                    Exit Sub
                End If
                If ConnDB.MySql = "SQL" Then
                    chaxun = "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & " , linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where  planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and  pmaninfo.cardid=linshi1.planmanid and  linshi1.pmanname= '" & Replace(ComboPman.Text, "'", "''") & "'" & "and status.id =linshi1.status   " & AddCardStr & "  order by linshi1.id"
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & "  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo ,status where  planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and  pmaninfo.cardid=linshi1.planmanid and  linshi1.pmanname= '" & Replace(ComboPman.Text, "'", "''") & "'" & "and status.id =linshi1.status   " & AddCardStr & "  order by linshi1.id"

                End If

            Case "110" '显示所有合格的巡查记录***** 

                ' Apart from the formatting of patroltime, this text matches the "000" query: no
                ' status or person condition is added.
                If ConnDB.MySql = "SQL" Then
                    chaxun = "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime " & "  , " & "linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & " linshi1.machinenumber from linshi1,pmaninfo,Status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and " & " pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status    " & AddCardStr & "  order by linshi1.id"
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' ) " & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,Status.Statusname," & " linshi1.machinenumber from linshi1,pmaninfo,Status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and " & " pmaninfo.cardid=linshi1.planmanid and Status.id=linshi1.Status    " & AddCardStr & "  order by linshi1.id"
                End If

            Case "111" '显示所有合格的巡查记录******
                GoTo cont
            Case "101" '只显示某个人员的合格的巡查记录*****

                ' Two selects are joined with UNION: one matches the person on linshi1.pmanname,
                ' the other on pmaninfo.cardname, both with status 1. UNION drops rows found by
                ' both halves, and no order by is appended, so row order is left to the database.
                If ConnDB.MySql = "SQL" Then
                    chaxun = "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & "  , linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & Replace(ComboPman.Text, "'", "''") & "'  and  linshi1.status=1 and status.id =linshi1.status  " & AddCardStr & " " & " union " & "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & "  , linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & Replace(ComboPman.Text, "'", "''") & "' and  linshi1.status=1 and status.id =linshi1.status  " & AddCardStr & " "
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & Replace(ComboPman.Text, "'", "''") & "'  and  linshi1.status=1 and status.id =linshi1.status   " & AddCardStr & " " & " union " & "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & Replace(ComboPman.Text, "'", "''") & "' and  linshi1.status=1 and status.id =linshi1.status   " & AddCardStr & " "
                End If
            Case "011" '只显示某个人员的未及时巡查记录*****

                If ConnDB.MySql = "SQL" Then
                    ' This is the same two-part UNION as in "101", but with status = 0.
                    chaxun = "select datename(weekday,linshi1.PlanStime)   as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & "  , linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & Replace(ComboPman.Text, "'", "''") & "'  and  linshi1.status=0 and status.id =linshi1.status " & AddCardStr & "   " & " union " & "select  datename(weekday,linshi1.PlanStime)  as [" & rm.getstring("str39") & "]" & ",CONVERT(varchar(100), linshi1.PlanStime, 20) as planstime,CONVERT(varchar(100), linshi1.PlanEtime, 20) as PlanEtime" & "  , linshi1.addname,linshi1.AddCardNum,CONVERT(varchar(100), linshi1.patroltime, 8) as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   '" & Stime & "'   AND   '" & Etime & "'  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & Replace(ComboPman.Text, "'", "''") & "' and  linshi1.status=0 and status.id =linshi1.status " & AddCardStr & "  "
                Else
                    chaxun = "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and  pmaninfo.cardid=linshi1.planmanid and linshi1.pmanname='" & Replace(ComboPman.Text, "'", "''") & "'  and  linshi1.status=0 and status.id =linshi1.status " & AddCardStr & "  " & " union " & "select weekday(linshi1.PlanStime,2) as [" & rm.getstring("str39") & "]" & ",format(linshi1.PlanStime,'yyyy-MM-dd HH:mm ' ) as planstime ,format(linshi1.PlanEtime,'yyyy-MM-dd HH:mm ' )" & " as planetime, linshi1.addname,linshi1.AddCardNum,Format(linshi1.patroltime,'hh:mm') as patroltime,pmaninfo.cardname,linshi1.pmanname,status.statusName,  linshi1.machinenumber from" _
                        & " linshi1, pmaninfo  , status where planstime BETWEEN   #" & Stime & "#   AND   #" & Etime & "#  and  pmaninfo.cardid=linshi1.planmanid and pmaninfo.cardname= '" & Replace(ComboPman.Text, "'", "''") & "' and  linshi1.status=0 and status.id =linshi1.status " & AddCardStr & "  "
                End If
        End Select
cont:
        ' Mono fails to rebind a grid left on DisplayedCells auto-sizing, so it is reset first,
        ' and it drops a row of the new binding while the current cell sits on the new row.
        DataGridView2.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        DataGridView2.CurrentCell = Nothing
        ' Removing the old columns means the index-based settings below work on the columns
        ' generated for this result only.
        DataGridView2.Columns.Clear()

        Dim Cmm2 As New OleDb.OleDbCommand
        Dim adp2 As New OleDb.OleDbDataAdapter
        Dim ds2 As New DataSet
        ' The grid uses its own OleDb connection from ConnDB.constr, separate from the ADODB
        ' ConnDB.conn used for the plan lookup. It is opened here and closed either at the end or
        ' in err1.
        Dim conn2 As New OleDb.OleDbConnection(ConnDB.constr)
        conn2.Open()
        Cmm2.CommandText = chaxun
        ' The final SQL text is shown in TextBox1 and also kept in ConnDB.myReportStr2, shared
        ' state that outlives this call.
        TextBox1.Text = chaxun
        ConnDB.myReportStr2 = chaxun
        Cmm2.Connection = conn2 '设置查询用连接
        adp2 = New OleDbDataAdapter(Cmm2)
        Dim dt As New DataTable
        ' Because conn2 is already open, Fill leaves it open afterwards; the Close further down is
        ' what releases it.
        adp2.Fill(dt)
        DataGridView2.DataSource = dt
        DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.RowHeadersWidth = 20
        ' Columns(n) throws if the result has fewer than ten columns. That sends control to err1
        ' with the grid already bound to the new table.
        DataGridView2.Columns(0).Width = 60
        DataGridView2.Columns(1).Width = 120
        DataGridView2.Columns(2).Width = 120
        DataGridView2.Columns(3).Width = 120
        DataGridView2.Columns(4).Width = 100
        DataGridView2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Column 4 gets a width twice; this later value of 80 is the one that stays.
        DataGridView2.Columns(4).Width = 80
        DataGridView2.Columns(5).Width = 80
        DataGridView2.Columns(6).Width = 90
        DataGridView2.Columns(7).Width = 90
        DataGridView2.Columns(8).Width = 80
        DataGridView2.Columns(9).Width = 80
        ' Columns 0, 1, 2, 3 and 6 (weekday, plan start, plan end, addname, cardname) are locked,
        ' and the other columns stay editable in the grid.
        DataGridView2.Columns(6).ReadOnly = True
        DataGridView2.Columns(3).ReadOnly = True
        DataGridView2.Columns(2).ReadOnly = True
        DataGridView2.Columns(0).ReadOnly = True
        DataGridView2.Columns(1).ReadOnly = True
        ' The headers are replaced with resource strings, so the SQL aliases only matter for
        ' binding. str40 is not used here; it is the message shown when ComboPman is empty.
        DataGridView2.Columns(0).HeaderText = rm.getstring("str39")
        DataGridView2.Columns(1).HeaderText = rm.getstring("str41")
        DataGridView2.Columns(2).HeaderText = rm.getstring("str42")
        DataGridView2.Columns(3).HeaderText = rm.getstring("str43")
        DataGridView2.Columns(4).HeaderText = rm.getstring("str44")
        DataGridView2.Columns(5).HeaderText = rm.getstring("str45")
        DataGridView2.Columns(6).HeaderText = rm.getstring("str46")
        DataGridView2.Columns(7).HeaderText = rm.getstring("str47")
        DataGridView2.Columns(8).HeaderText = rm.getstring("str48")
        DataGridView2.Columns(9).HeaderText = rm.getstring("str49")
        conn2.Close() '关闭连接
        ' Leaving here keeps the success path from falling through into the err1 handler.
        Exit Sub
' Any failure above, from either database call or a missing grid column, lands here and is shown
' with an exclamation icon.
err1:
        ' conn2 is still Nothing when the failure happened before it was created, for example in
        ' the ADODB plan lookup. The check keeps err1 itself from throwing.
        If conn2 IsNot Nothing Then conn2.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, rm.getstring("str30"))
    End Sub

End Class
