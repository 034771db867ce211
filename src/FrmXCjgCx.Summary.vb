' Builds patrol statistics grids on this form from the PatrolTime, linshi1, pmaninfo and TJHZ
' tables, using ADODB recordsets on the shared connection conn. TjCS counts visits per checked
' checkpoint per day into DataGridView4. Tjhz_3 fills three summary grids from linshi1. Tjhz
' rebuilds the TJHZ table with one row per planned person and then calls tjhzOk, which binds that
' table to DataGridView3 through a separate OleDb connection. TjCS and Tjhz_3 read the checked
' children of the first root node of TreeViewRoute, and all three public routines exit at once
' when the tree is empty. The per-person queries add the fragment from GetAddCardNums, and CRound
' rounds the ratios.
Imports System.Data.OleDb

Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the minimum gap in minutes that TjCS needs between two reads before it counts a new
    ''' visit. The text is compared with a whole-minute difference, so it must convert to a number.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Adds one DataGridView4 row per checked checkpoint per calendar day. A day with no reads
    ''' still gets a row, with count 0 and an empty time list.
    ''' </summary>
    Public Sub TjCS()
        Dim KK As New ADODB.Recordset
        Dim i, j, cs As Integer
        Dim IntervalTime As Date
        Dim Lasttime As Date
        Dim PatrolTime As String
        Dim btime As Date
        Dim BPatrolTime As Date
        Dim EPatrolTime As Date
        Dim m As Integer
        Dim Path, Cardnum, cardname As String


        Dim Txts As String
        Dim Newtime As DateTime
        Dim Stime, Etime As DateTime
        Dim SEtime As Integer
        ' Example: a start of the 1st and an end of the 3rd gives SEtime = 2, so the day loop runs
        ' for i = 0, 1 and 2 and makes three rows per checkpoint.
        Stime = Format(DTPStime.Value, "yyyy-MM-dd") & " 00:01"
        Etime = Format(DTPEtime.Value, "yyyy-MM-dd") & " 23:59"
        SEtime = DateDiff("d", Stime, Etime)
        Txts = TextBox2.Text '点间隔取整的系数
        If TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        DataGridView4.Rows.Clear()
        DataGridView4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView4.RowHeadersWidth = 20
        ' Each checked child node is one checkpoint. Its Tag is the card number used in the query,
        ' and its Text is the name shown in the grid.
        For m = 0 To TreeViewRoute.Nodes.Item(0).Nodes.Count - 1 '多路径
            If TreeViewRoute.Nodes.Item(0).Nodes(m).Checked Then
                Path = TreeViewRoute.Nodes.Item(0).Nodes(m).ToolTipText 'pathnum
                Cardnum = TreeViewRoute.Nodes.Item(0).Nodes(m).Tag
                cardname = TreeViewRoute.Nodes.Item(0).Nodes(m).Text
                For i = 0 To SEtime '多天
                    Newtime = Format(DateAdd("d", i, DTPStime.Value), "yyyy-MM-dd")
                    BPatrolTime = Newtime & " 00:01"
                    EPatrolTime = Newtime & " 23:59"
                    Dim strSql1 As String
                    ' SQL Server takes quoted date literals, while the other path uses #...#
                    ' delimiters, which is Jet/Access date syntax for the OleDb side.
                    If ConnDB.MySql = "SQL" Then
                        strSql1 = "select distinct PatrolTime from PatrolTime where AddcardNum='" & Replace(Cardnum, "'", "''") & "'  and PatrolTime  BETWEEN   '" & BPatrolTime & "'   AND   ' " & EPatrolTime & " '"
                    Else
                        strSql1 = "select distinct PatrolTime from PatrolTime where AddcardNum='" & Replace(Cardnum, "'", "''") & "'  and PatrolTime  BETWEEN   #" & BPatrolTime & "#   AND   # " & EPatrolTime & " # "
                    End If
                    ' Cursor type 1 (keyset) and lock type 1 (read-only) give a real RecordCount,
                    ' which the loop below depends on.
                    KK.Open(strSql1, conn, 1, 1)
                    If KK.RecordCount > 0 Then
                        For j = 0 To KK.RecordCount - 1
                            btime = KK.Fields("PatrolTime").Value
                            ' The first read of the day always counts as a visit and becomes the
                            ' reference time for the gap test.
                            If j = 0 Then
                                cs = cs + 1
                                IntervalTime = btime
                                Lasttime = btime
                                PatrolTime = Format(btime, "HH:mm:ss")
                            Else
                                Dim Qurapart As Integer
                                ' Trace with a gap of 10 and reads at 08:00, 08:05 and 08:12. The
                                ' 08:05 read is 5 minutes from 08:00 and is skipped, and the 08:12
                                ' read is 12 minutes from 08:00 and is counted, so cs = 2 and the
                                ' times are 08:00:00-08:12:00.
                                Qurapart = DateDiff("n", Lasttime, btime)
                                ' Removes a leading minus sign, so the gap is the absolute number
                                ' of minutes whatever order the rows arrive in.
                                If Strings.Left(Qurapart.ToString, 1) = "-" Then Qurapart = Mid(Qurapart, 2)
                                Lasttime = btime
                                If Qurapart >= Txts Then
                                    cs = cs + 1
                                    Lasttime = (btime)
                                    IntervalTime = (btime)
                                    ' cs is incremented before this test, so only visits 2 to 49
                                    ' add a time to the list. Counting continues past that point.
                                    If cs < 50 Then
                                        PatrolTime = PatrolTime & "-" & Format(btime, "HH:mm:ss")
                                    End If
                                Else
                                    ' Resets the reference to the last counted visit, so later
                                    ' gaps are measured from that visit and not from a skipped
                                    ' read.
                                    Lasttime = IntervalTime
                                End If
                            End If

                            KK.movenext()
                        Next
                    End If

                    DataGridView4.Rows.Add()
                    ' Writes to the second-to-last row, which is the row just added when the grid
                    ' keeps its trailing blank entry row.
                    Dim k As Integer = DataGridView4.Rows.Count '给体表添加行
                    DataGridView4.Rows.Item(k - 2).Cells(1).Value = cardname
                    DataGridView4.Rows.Item(k - 2).Cells(2).Value = Cardnum
                    DataGridView4.Rows.Item(k - 2).Cells(0).Value = Format(Newtime, "yyyy-MM-dd")

                    ' Passing 2 (Monday as the first day of the week) numbers Monday as 1 and
                    ' Sunday as 7.
                    DataGridView4.Rows.Item(k - 2).Cells(3).Value = Weekday(Newtime, 2)
                    DataGridView4.Rows.Item(k - 2).Cells(4).Value = cs
                    DataGridView4.Rows.Item(k - 2).Cells(5).Value = PatrolTime
                    DataGridView4.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
                    ' Resets the count and the time list, so each checkpoint-day row starts from
                    ' zero.
                    cs = 0
                    PatrolTime = ""
                    KK.Close()

                Next
            End If
        Next
        DataGridView4.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft

    End Sub
    ''' <summary>
    ''' Fills three grids. DataGridView5 gets one route-wide row, DataGridView6 gets one row per
    ''' person, and DataGridView7 gets one row per checked checkpoint.
    ''' </summary>
    Public Sub Tjhz_3()
        Dim ADOrs As New ADODB.Recordset
        Dim strTest As New ADODB.Recordset
        Dim i As Integer
        Dim path, str1 As String
        Dim Dloadpmaninfo, Aloadpmaninfo, Nloadpmaninfo As Integer
        Dim sql As String
        Dim Allnbase As Long
        Dim Dpmanname As Object
        Dim AddCardNum As String
        DataGridView5.Rows.Clear()
        DataGridView6.Rows.Clear() '清空gridview1
        DataGridView7.Rows.Clear()
        If TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        ' The fragment returned here is appended verbatim after the WHERE conditions of the
        ' per-person queries.
        AddCardNum = GetAddCardNums()
        Dim sqls As String
        Dim Llists, Llist As Integer '测试人员数
        sqls = "select addname  from linshi1"
        ADOrs.Open(sqls, conn, 1, 1)
        Llists = ADOrs.RecordCount
        ADOrs.Close()


        sqls = "select addname from linshi1 where PatrolTime  is null"
        ADOrs.Open(sqls, conn, 1, 1)
        Llist = ADOrs.RecordCount '算出所有的也就是没有开始巡更的人
        ADOrs.Close()

        Dim StartNum As Integer
        ' Rows with a patrol time count as started. The total minus the rows with a null time
        ' gives that number.
        StartNum = Llists - Llist
        DataGridView5.Rows.Add()
        Dim k As Integer = DataGridView5.Rows.Count - 1
        DataGridView5.Rows.Item(k).Cells(0).Value = CmbRoute.Text
        DataGridView5.Rows.Item(k).Cells(1).Value = Llists
        DataGridView5.Rows.Item(k).Cells(2).Value = StartNum
        DataGridView5.Rows.Item(k).Cells(3).Value = Llist


        '--------------------------------------------------------------------------------------------
        sql = "select  CardName,cardid  from pmaninfo where cardnum<>'Admin' order by cardid"
        ' Lists every person except the Admin card, in cardid order, and pages through the
        ' recordset with movenext.
        strTest.Open(sql, conn, 1, 1)
        If strTest.RecordCount > 0 Then
            For i = 1 To strTest.RecordCount
                Dpmanname = strTest.Fields("cardname").Value
                Dim planmanid As Object
                planmanid = strTest.Fields("cardid").Value
                sqls = "select PatrolTime  from linshi1 where  planmanid=" & planmanid & AddCardNum & ""
                ADOrs.Open(sqls, conn, 1, 1)

                '------------------------------------------------------------------------------

                Dloadpmaninfo = ADOrs.RecordCount 'Dloadpmaninfo表示该操作员计划巡更次数
                ADOrs.Close()

                ' Done visits are matched by the name of whoever patrolled, while planned visits
                ' are matched by the planned person's id.
                sqls = "select PatrolTime  from linshi1 where PmanName='" & Replace(Dpmanname & "", "'", "''") & "' and PatrolTime  is not null " & AddCardNum
                ADOrs.Open(sqls, conn, 1, 1)
                Aloadpmaninfo = ADOrs.RecordCount

                ADOrs.Close()
                ' The zero guard keeps the not-started column from going negative. For example, 0
                ' planned and 2 done by name shows 0, not -2.
                If Dloadpmaninfo = 0 Then
                    Nloadpmaninfo = 0
                Else
                    Nloadpmaninfo = Dloadpmaninfo - Aloadpmaninfo
                End If '最后一个值负责显示未开始巡更次数

                DataGridView6.Rows.Add() '给第二个gridview添加行

                Dim j As Integer = DataGridView6.Rows.Count - 1
                DataGridView6.Rows.Item(j).Cells(0).Value = CmbRoute.Text
                DataGridView6.Rows.Item(j).Cells(1).Value = Dpmanname
                DataGridView6.Rows.Item(j).Cells(2).Value = Dloadpmaninfo

                DataGridView6.Rows.Item(j).Cells(3).Value = Aloadpmaninfo '已开始
                DataGridView6.Rows.Item(j).Cells(4).Value = Nloadpmaninfo '未开始

                strTest.movenext()
            Next

        End If
        strTest.Close()

        Dim Nnpmaninfo As Long
        Dim Qloadpmaninfo As Long
        Qloadpmaninfo = 0
        ' For each checked checkpoint, this counts all of its linshi1 rows and the rows that still
        ' have no patrol time.
        For i = 0 To TreeViewRoute.Nodes.Item(0).Nodes.Count - 1
            If TreeViewRoute.Nodes.Item(0).Nodes(i).Checked Then
                ' each checkpoint's counts start from 0
                Allnbase = 0
                Nnpmaninfo = 0
                path = TreeViewRoute.Nodes.Item(0).Nodes(i).Tag
                sql = "select addname from linshi1 where AddCardNum='" & Replace(path, "'", "''") & "'"
                strTest.Open(sql, conn, 1, 1)
                If strTest.RecordCount > 0 Then
                    ' The name comes from the first matching record. When the checkpoint has no
                    ' rows, the tree node's text is used instead.
                    str1 = strTest.Fields("addname").Value
                    Allnbase = strTest.RecordCount
                    strTest.Close()
                Else
                    str1 = TreeViewRoute.Nodes.Item(0).Nodes(i).Text
                    strTest.Close()
                End If
                sql = "select addname from linshi1 where AddCardNum='" & Replace(path, "'", "''") & "' and PatrolTime  is null  "
                strTest.Open(sql, conn, 1, 1)
                If strTest.RecordCount > 0 Then
                    Nnpmaninfo = strTest.RecordCount
                    strTest.Close()
                Else
                    strTest.Close()
                End If

                ' Started equals total minus not started. Both counters are reset for each node
                ' above, so values never carry over between checkpoints.
                Qloadpmaninfo = Allnbase - Nnpmaninfo
                DataGridView7.Rows.Add()
                Dim j As Integer = DataGridView7.Rows.Count - 1
                DataGridView7.Rows.Item(j).Cells(0).Value = CmbRoute.Text
                DataGridView7.Rows.Item(j).Cells(1).Value = str1
                DataGridView7.Rows.Item(j).Cells(2).Value = Allnbase
                DataGridView7.Rows.Item(j).Cells(3).Value = Qloadpmaninfo
                DataGridView7.Rows.Item(j).Cells(4).Value = Nnpmaninfo
            End If


        Next

    End Sub


    ''' <summary>
    ''' Empties TJHZ, then inserts one row of counts and percentages for each distinct planned
    ''' person in linshi1, and finally shows the table.
    ''' </summary>
    Public Sub Tjhz()
        Dim ADOrs As New ADODB.Recordset
        Dim AddCardNum As String
        '-------------------- 01---------------------
        Dim Linsql As New ADODB.Recordset
        Dim sqls As String
        Dim Llist As Integer
        Dim LLnum As Long
        Dim DPlan, JZPlan, WJZPlan, YFLPlan, QLplan As Long
        Dim TJZbs As String
        Dim HZcardname As String
        Dim Lid As Long
        Dim Allcs As Integer
        Allcs = 0


        If TreeViewRoute.Nodes.Count = 0 Then
            Exit Sub
        End If
        AddCardNum = GetAddCardNums()
        ' Deleting every row first means TJHZ holds only the results of this run.
        sqls = "delete from TJHZ  "
        conn.Execute(sqls)

        '第一步 算出有多少个保安员
        sqls = "select distinct pmaninfo.cardname ,linshi1.planmanid from linshi1,pmaninfo where pmaninfo.cardid= linshi1.planmanid "
        ' Joins linshi1 to pmaninfo on cardid = planmanid, so only people with at least one
        ' planned row appear.
        Linsql.Open(sqls, conn, 1, 1)
        If Linsql.RecordCount > 0 Then
            For Llist = 1 To Linsql.RecordCount
                Lid = Linsql.Fields("planmanid").Value
                HZcardname = Linsql.Fields("cardname").Value

                '第二步算出该保安员的计划巡更数
                sqls = "select addname  from linshi1 where planmanid=" & Lid & "" & AddCardNum & ""
                ADOrs.Open(sqls, conn, 1, 1)
                DPlan = ADOrs.RecordCount
                ADOrs.Close()

                '第三部算出该保安员的已巡更数
                sqls = "select addname  from linshi1 where pmanName<>'' and planmanid=" & Lid & "" & AddCardNum & ""
                ADOrs.Open(sqls, conn, 1, 1)
                JZPlan = ADOrs.RecordCount
                ADOrs.Close()

                ' Unpatrolled count: planned rows minus the rows whose pmanName is not empty.
                LLnum = DPlan - JZPlan

                '第四步算出未开始巡更人员
                sqls = "select addname  from linshi1 where status=1 and planmanid=" & Lid & "" & AddCardNum & ""
                ADOrs.Open(sqls, conn, 1, 1)
                WJZPlan = ADOrs.RecordCount
                ADOrs.Close()

                '第五步算出异常人员
                sqls = "select addname  from linshi1 where status<>1and status<>3 and planmanid=" & Lid & "" & AddCardNum & ""
                ADOrs.Open(sqls, conn, 1, 1)
                YFLPlan = ADOrs.RecordCount
                ADOrs.Close()

                ' Counts rows this person patrolled under someone else's plan, matched by name
                ' with a different planmanid.
                sqls = "select addname  from linshi1 where pmanName= '" & Replace(HZcardname, "'", "''") & "' and planmanid<>" & Lid & "" & AddCardNum & ""
                ADOrs.Open(sqls, conn, 1, 1)

                '找出其他人 巡测该点的人数
                QLplan = ADOrs.RecordCount
                ADOrs.Close()

                '-----------------------修正巡更完成率和已巡更数的关系----------------------------------
                '''已巡更数/计划巡更次数=已巡更率  Jzplan=已巡更数
                TJZbs = CRound(JZPlan / DPlan, 4) * 100 & "%"

                ' Each rate divides by DPlan. Example: 3 of 8 gives CRound(0.375, 4) = 0.375,
                ' shown as 37.5%. When every count is 0, 0/0 is NaN and CRound turns it into 0%.
                Dim dxgl As String
                dxgl = CRound(LLnum / DPlan, 4) * 100 & "%"
                Dim wjzl As String
                wjzl = CRound(WJZPlan / DPlan, 4) * 100 & "%"
                Dim ycl As String
                ycl = CRound(YFLPlan / DPlan, 4) * 100 & "%"
                '----------------------------------------------------------------------------

                sqls = "select addname  from linshi1"
                ADOrs.Open(sqls, conn, 1, 1)
                '这算出N个点
                Dim nls As String
                ' Unlike the other rates, this one divides by all linshi1 rows, without the card
                ' filter.
                nls = CRound(QLplan / ADOrs.RecordCount, 4) * 100 & "%"
                ADOrs.Close()

                ' Values go in by position, not by name. For example, QLplan is stored in the
                ' DPlan column, and Qualified holds the status=1 count.
                sqls = "insert into TJHZ (PlanMan,YPlan,SPlan,LPlan,Qualified,Abnormal,DPlan,SLPlan,LLPlan,DLPlan,QL,AL) values ('" & Replace(HZcardname, "'", "''") & "','" & DPlan & "','" & JZPlan & "','" & LLnum & "','" & WJZPlan & "', '" & YFLPlan & "','" & QLplan & "','" & TJZbs & "','" & dxgl & "','" & nls & "','" & wjzl & "','" & ycl & "')"

                conn.Execute(sqls)
                Linsql.MoveNext()
            Next
        End If
        Linsql.Close()
        ' Called last, so the grid shows the rows just inserted.
        tjhzOk()

    End Sub

    ''' <summary>
    ''' Binds TJHZ to DataGridView3 and sets its widths, read-only columns and localized headers.
    ''' Any error jumps to L0.
    ''' </summary>
    Sub tjhzOk()
        On Error GoTo L0
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        Dim str As String
        str = "select PlanMan,YPlan,SPlan,LPlan,Qualified,Abnormal,DPlan,SLPlan,LLPlan,DLPlan,QL,AL from TJHZ "
        rs.Open(str, conn, 1, 1)
        ' When the table is empty, the grid is left unchanged.
        If rs.RecordCount = 0 Then
            rs.Close()
            Exit Sub
        End If
        rs.Close()
        ' Mono fails to rebind a grid left on DisplayedCells auto-sizing, so it is reset first.
        DataGridView3.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        ' Removing the existing columns lets binding regenerate them from the DataTable's column
        ' order.
        DataGridView3.Columns.Clear()
        Dim oleCmd As New OleDbCommand
        Dim oleDa As New OleDbDataAdapter
        ' Opens a separate OleDbConnection from constr for the DataTable fill. The ADODB
        ' connection conn is not used for binding.
        Dim oleCon As New OleDbConnection(constr)
        Dim ds As New DataSet()
        Dim dt As DataTable
        oleCon.Open()
        oleCmd.CommandText = str
        oleCmd.Connection = oleCon
        oleDa = New OleDbDataAdapter(oleCmd)
        dt = New DataTable
        oleDa.Fill(dt)
        DataGridView3.DataSource = dt
        DataGridView3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView3.RowHeadersWidth = 20
        ' The column indexes follow the SELECT order: 0 is PlanMan through 11 is AL.
        DataGridView3.Columns(0).Width = 60
        DataGridView3.Columns(1).Width = 100
        DataGridView3.Columns(2).Width = 100
        DataGridView3.Columns(3).Width = 120
        DataGridView3.Columns(4).Width = 100
        DataGridView3.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView3.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        DataGridView3.Columns(4).Width = 100
        DataGridView3.Columns(5).Width = 100
        DataGridView3.Columns(6).Width = 100
        DataGridView3.Columns(7).Width = 100
        DataGridView3.Columns(8).Width = 100
        DataGridView3.Columns(9).Width = 100
        DataGridView3.Columns(6).ReadOnly = True

        DataGridView3.Columns(3).ReadOnly = True
        DataGridView3.Columns(2).ReadOnly = True
        DataGridView3.Columns(0).ReadOnly = True
        DataGridView3.Columns(1).ReadOnly = True '只读
        ' Resource strings str18 to str29 map one-to-one onto columns 0 to 11.
        DataGridView3.Columns(0).HeaderText = rm.getstring("str18")
        DataGridView3.Columns(1).HeaderText = rm.getstring("str19")
        DataGridView3.Columns(2).HeaderText = rm.getstring("str20")
        DataGridView3.Columns(3).HeaderText = rm.getstring("str21")
        DataGridView3.Columns(4).HeaderText = rm.getstring("str22")
        DataGridView3.Columns(5).HeaderText = rm.getstring("str23")
        DataGridView3.Columns(6).HeaderText = rm.getstring("str24")
        DataGridView3.Columns(7).HeaderText = rm.getstring("str25")
        DataGridView3.Columns(8).HeaderText = rm.getstring("str26")
        DataGridView3.Columns(9).HeaderText = rm.getstring("str27")
        DataGridView3.Columns(10).HeaderText = rm.getstring("str28")
        DataGridView3.Columns(11).HeaderText = rm.getstring("str29")

        oleCon.Close()
        Exit Sub
L0:
        ' Shows the error text in an information box titled with resource str30.
        MsgBox(Err.Description, MsgBoxStyle.Information, rm.getstring("str30"))
    End Sub
    '四舍五入
    Private Function CRound(ByVal MainNumber As Double, ByVal Number As Double) As Double
        ' Returns 0 for NaN, which is how a 0/0 rate ends up as 0%.
        If Double.IsNaN(MainNumber) Then Return 0
        ' Rounds half away from zero to Number decimals. Example: -0.12345 with 4 gives Int(1234.5
        ' + 0.5) = 1235, and the sign is restored to give -0.1235.
        CRound = (Math.Sign(MainNumber) * Int(Math.Sign(MainNumber) * MainNumber * 10 ^ Number + 0.5)) / 10 ^ Number
    End Function

End Class
