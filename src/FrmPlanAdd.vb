' Lets the user build time-slot plans for the grid in ConnDB.myGrid and writes them to the
' database. On the first tab, DMadd and Shunxu fill DataGridView1 with slots. On the second tab,
' WeekTimeSlot fills DataGridView2, and btnLeft copies its ticked rows under the checked day nodes
' of TreeView2. btnPlanOk then calls PlanDay, PlanJH or PlanWeek, which update Paset, delete the
' grid's existing rows and insert one row per slot, handing the people listed in TreeView1 out to
' slots in turn. The resource text str23 is both a column header and the cross-midnight marker
' kept in grid cells and node tooltips, so every generator and writer compares against that same
' string.
Imports System.Globalization
Imports ADODB
Imports quadano.ConnDB
Imports System.Resources.ResourceManager
Imports System.Reflection
Imports System.Data.OleDb
Imports System.Threading

Public Class FrmPlanAdd
    ''' <summary>
    ''' Declared As Object, so each rm.getstring call binds late at run time; the strings come from
    ''' the FrmPlanAdd resources, looked up in the thread's current UI culture.
    ''' </summary>
    Dim rm As Object = New Resources.ResourceManager("quadano.FrmPlanAdd", System.Reflection.Assembly.GetExecutingAssembly())
    ''' <summary>
    ''' Row and column of DataGridView1's current cell, kept by DataGridView1_SelectionChanged and
    ''' read by btnDel_Click; both fall back to 0 when there is no current cell.
    ''' </summary>
    Dim mySelRow, mySelCol As Int32
    ''' <summary>
    ''' Replaced by the FrmPlan passed to InitForm.
    ''' </summary>
    Dim fMain As New FrmPlan
    ''' <summary>
    ''' Builds the controls and then stores the calling FrmPlan, so the form's controls exist before
    ''' any handler runs.
    ''' </summary>
    Public Sub InitForm(ByVal f As FrmPlan)
        InitializeComponent()
        fMain = f
    End Sub

    ''' <summary>
    ''' Plan mode uses the selected tab to choose between single-day and weekly slot generation,
    ''' while sequence mode uses Shunxu; the two check boxes clear each other, so normally only one
    ''' branch runs.
    ''' </summary>
    Private Sub ABtnAddtime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABtnAddtime.Click
        If ChkPlanD.Checked Then
            Select Case TabControl1.SelectedIndex
                Case 0
                    DMadd()   '单日添加
                Case 1
                    WeekTimeSlot()  '按周添加时间段
            End Select
        End If
        If ChkShunxu.Checked Then Shunxu() ''顺序添加
    End Sub
    '按周添加时间段
    Sub WeekTimeSlot()
        ' Adds weekly slots to DataGridView2, either one row spanning the start and end pickers
        ' or, with ChkAllAdd, a run of work-plus-rest slots filling that span.
        Dim myKTime As String
        Dim ABDate, ENDDate, STime, kstime As DateTime
        Dim e, s As Date
        Dim Dgindex, i As Int32
        If Not (ChkPlanD.Checked) Then
            MsgBox(rm.getstring("str21"), 64, rm.getstring("str22"))
            Exit Sub
        End If
        If ChkPlanD.Checked = True Then
        End If
        If ChkKua0.Checked = True Then
            myKTime = rm.getstring("str23")
        End If
        '设置起始时间;添加第一行时分钟不重复，若上一个结束时间为23:59(跨零0分未勾选），下一条开始时间则加1分钟，否则结束时间加1分钟
        If Format(DTPSTime.Value, "HH:mm") = "00:00" Then
            ' A start of midnight becomes 00:01 and an end of midnight becomes 23:59, and both are
            ' written back to the pickers so the user sees the change.
            DTPSTime.Value = Format(Now(), "yyyy-MM-dd") & Space(1) & "00:01"
        End If
        If Format(DTPETime.Value, "HH:mm") = "00:00" Then
            DTPETime.Value = Format(Now(), "yyyy-MM-dd") & Space(1) & "23:59"
        End If
        ' Today's date is used only as an anchor so the times can be compared and stepped; only
        ' the HH:mm part reaches the grid.
        kstime = Format(Now(), "yyyy-MM-dd") & Space(1) & Format(DTPSTime.Value, "HH:mm")
        ' With cross-midnight ticked, the end is placed on tomorrow, so a 22:00 start with a 02:00
        ' end spans 240 minutes instead of going backwards.
        If ChkKua0.Checked Then   '周计划小于均为第二天
            s = DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & Format(DTPETime.Value, "HH:mm")
        Else
            s = Format(Now(), "yyyy-MM-dd") & Space(1) & Format(DTPETime.Value, "HH:mm")
        End If

        If Not (ChkAllAdd.Checked) Then    '不是全部添加（第一行一条记录）
            ' Rows.Add appends at the end, so the old row count is the index of the new row.
            Dgindex = DataGridView2.Rows.Count
            DataGridView2.Rows.Add()
            DataGridView2.Rows(Dgindex).Cells(0).Value = Format(kstime, "HH:mm")
            DataGridView2.Rows(Dgindex).Cells(1).Value = Format(s, "HH:mm")
            '跨零0分处理，结束时间大于第二天零时一分
            Dim ch3 As New DataGridViewCheckBoxCell
            ' Column 3 is given a check box cell per row; chkSelAll and btnLeft read it as the
            ' row's tick.
            DataGridView2.Rows(Dgindex).Cells(3) = ch3
            ' The marker is set only when the end falls after tomorrow 00:01, which can happen
            ' only when cross-midnight put the end on tomorrow; myKTime is set only in that case.
            If s > DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & "00:01" Then
                DataGridView2.Rows(Dgindex).Cells(2).Value = myKTime

            End If
        Else   '全部添加
            Dim rc, RepTime As Int32
            RepTime = 0
            ' Number of whole work-plus-rest cycles in the span, less one, since k starts at 0.
            ' For example, 08:00 to 12:00 with 50 work and 10 rest gives 240/60 = 4, so rc = 3 and
            ' four rows: 08:00-08:50, 09:00-09:50, 10:00-10:50, 11:00-11:50. The text boxes must
            ' hold integer minutes for CInt.
            rc = Int(Math.Abs(DateDiff("n", kstime, s)) / (CInt(TxtPlanTime.Text) + CInt(TxtRestTime.Text))) - 1
            For k As Int32 = RepTime To rc
                ' The first slot starts at the picker time; each later one starts a rest period
                ' after the previous end, which e carries between iterations.
                If k = 0 Then
                    STime = kstime  '第一行
                    e = DateAdd("n", CInt(TxtPlanTime.Text), kstime)
                    Dgindex = DataGridView2.Rows.Count
                    DataGridView2.Rows.Add()
                    DataGridView2.Rows(Dgindex).Cells(0).Value = Format(STime, "HH:mm")
                    DataGridView2.Rows(Dgindex).Cells(1).Value = Format(e, "HH:mm")
                    '跨零0分处理，结束时间大于第二天零时一分
                    Dim ch3 As New DataGridViewCheckBoxCell
                    DataGridView2.Rows(Dgindex).Cells(3) = ch3
                    If e > DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & "00:01" Then
                        DataGridView2.Rows(Dgindex).Cells(2).Value = myKTime

                    End If
                Else
                    ' Dgindex was set on the first pass and then follows each appended row. Across
                    ' midnight, 22:00 to tomorrow 02:00 with 50/10 gives 00:00-00:50 and
                    ' 01:00-01:50 as marked rows, because their ends pass tomorrow 00:01.
                    STime = DateAdd("n", CInt(TxtRestTime.Text), e)
                    e = DateAdd("n", CInt(TxtPlanTime.Text), STime)
                    Dgindex += 1
                    DataGridView2.Rows.Add()
                    DataGridView2.Rows(Dgindex).Cells(0).Value = Format(STime, "HH:mm")
                    DataGridView2.Rows(Dgindex).Cells(1).Value = Format(e, "HH:mm")
                    '跨零0分处理，结束时间大于第二天零时一分
                    Dim ch3 As New DataGridViewCheckBoxCell
                    DataGridView2.Rows(Dgindex).Cells(3) = ch3
                    If e > DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & "00:01" Then
                        DataGridView2.Rows(Dgindex).Cells(2).Value = myKTime

                    End If
                End If
            Next
        End If
        ' Clearing and then setting the box always raises CheckedChanged, which ticks every row,
        ' including the ones just added.
        chkSelAll.Checked = False
        chkSelAll.Checked = True
    End Sub
    '单日添加
    Sub DMadd()
        ' Adds single-day slots to DataGridView1 with a 1-based number in column 0, start and end
        ' in columns 1 and 2, and the cross-midnight marker in column 3.
        Dim myKTime As String
        Dim ABDate, ENDDate, STime, kstime As DateTime
        Dim e, s As Date
        Dim Dgindex, i As Int32
        If Not (ChkPlanD.Checked) Then   '按日添加时
            MsgBox(rm.getstring("str21"), 64, rm.getstring("str22"))
            Exit Sub
        End If
        If ChkPlanD.Checked = True Then
        End If
        '设置起始时间;添加第一行时分钟不重复，若上一个结束时间为23:59(跨零0分未勾选），下一条开始时间则加1分钟，否则结束时间加1分钟
        If Format(DTPSTime.Value, "HH:mm") = "00:00" Then
            DTPSTime.Value = Format(Now(), "yyyy-MM-dd") & Space(1) & "00:01"
        End If
        If Format(DTPETime.Value, "HH:mm") = "00:00" Then
            DTPETime.Value = Format(Now(), "yyyy-MM-dd") & Space(1) & "23:59"
        End If
        If ChkKua0.Checked = True Then   '跨零0分,明天
            myKTime = rm.getstring("str23")
        End If
        kstime = Format(Now(), "yyyy-MM-dd") & Space(1) & Format(DTPSTime.Value, "HH:mm")
        If ChkKua0.Checked Then   '周计划小于均为第二天
            s = DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & Format(DTPETime.Value, "HH:mm")
        Else
            s = Format(Now(), "yyyy-MM-dd") & Space(1) & Format(DTPETime.Value, "HH:mm")
        End If
        If Format(kstime, "HH:mm") = "00:00" Then kstime = "00:01"
        If Format(s, "HH:mm") = "00:00" Then s = "23:59"
        If Not (ChkAllAdd.Checked) Then    '不是全部添加（第一行一条记录）

            ' The old row count is the new row's index, and that index plus one is its displayed
            ' number.
            Dgindex = DataGridView1.Rows.Count
            DataGridView1.Rows.Add()
            DataGridView1.Rows(Dgindex).Cells(0).Value = Dgindex + 1
            DataGridView1.Rows(Dgindex).Cells(1).Value = Format(kstime, "HH:mm")
            DataGridView1.Rows(Dgindex).Cells(2).Value = Format(s, "HH:mm")
            '跨零0分处理，结束时间大于第二天零时一分
            If s > DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & "00:01" Then
                ' Only ends placed on tomorrow by cross-midnight can pass tomorrow 00:01, so only
                ' those rows get the marker.
                DataGridView1.Rows(Dgindex).Cells(3).Value = myKTime

            End If
        Else   '全部添加
            Dim rc, RepTime As Int32
            RepTime = 0
            ' Same cycle count as in WeekTimeSlot. For example, 13:00 to 14:30 with 25 work and 5
            ' rest gives 90/30 = 3, so rc = 2 and rows 13:00-13:25, 13:30-13:55, 14:00-14:25.
            rc = Int(Math.Abs(DateDiff("n", kstime, s)) / (CInt(TxtPlanTime.Text) + CInt(TxtRestTime.Text))) - 1
            For k As Int32 = RepTime To rc
                If k = 0 Then
                    STime = kstime  '第一行
                    e = DateAdd("n", CInt(TxtPlanTime.Text), kstime)
                    ' Here Dgindex holds the 1-based number, and the row index is Dgindex - 1.
                    Dgindex = DataGridView1.Rows.Count + 1
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(Dgindex - 1).Cells(0).Value = Dgindex
                    DataGridView1.Rows(Dgindex - 1).Cells(1).Value = Format(STime, "HH:mm")
                    DataGridView1.Rows(Dgindex - 1).Cells(2).Value = Format(e, "HH:mm")
                    '跨零0分处理，结束时间大于第二天零时一分
                    If e > DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & "00:01" Then
                        DataGridView1.Rows(Dgindex - 1).Cells(3).Value = myKTime
                    End If


                Else
                    ' Each later slot begins TxtRestTime minutes after the previous end and lasts
                    ' TxtPlanTime minutes.
                    STime = DateAdd("n", CInt(TxtRestTime.Text), e)
                    e = DateAdd("n", CInt(TxtPlanTime.Text), STime)
                    Dgindex += 1
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(Dgindex - 1).Cells(0).Value = Dgindex
                    DataGridView1.Rows(Dgindex - 1).Cells(1).Value = Format(STime, "HH:mm")
                    DataGridView1.Rows(Dgindex - 1).Cells(2).Value = Format(e, "HH:mm")

                    '跨零0分处理，结束时间大于第二天零时一分
                    If e > DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & " " & "00:01" Then
                        DataGridView1.Rows(Dgindex - 1).Cells(3).Value = myKTime
                    End If
                End If
            Next
        End If
    End Sub
    ''顺序添加
    Sub Shunxu()
        ' Appends one sequence-plan start time to DataGridView1, refusing starts that come before
        ' the first row or too soon after it for the grid's card spacing.
        On Error GoTo err
        Dim STime, ETime, kstime As DateTime
        Dim rs As New ADODB.Recordset
        Dim carid As Integer
        Dim gridId As Integer
        Dim spacetime As Integer
        Dim f1 As New FrmPlan
        Dim mmm As Long

        ' CInt raises an error on a blank or non-numeric grid id; On Error sends it to the message
        ' at err.
        gridId = CInt(ConnDB.myGrid)

        ' Lists the grid's cards in their [order]. With the keyset cursor, RecordCount is the
        ' number of matching cards.
        Dim SqlCmd As String = "select cardid  from cardinfo where [Grid]= " & gridId & " order by [order] "
        rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)


        ' With more than one card, spacetime is the sum of Spacetime over cards whose cardid is
        ' below the last listed card's cardid. With one card or none, it is 0.
        If rs.RecordCount > 1 Then
            rs.MoveLast()
            carid = rs.Fields("cardid").Value
            rs.Close()
            SqlCmd = "select sum( Spacetime) as Spacetime1  from cardinfo where [grid]= " & gridId & " and cardid< " & carid & " "
            rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            spacetime = CInt(rs.Fields("Spacetime1").Value)
            rs.Close()
        Else
            spacetime = 0
            rs.Close()
        End If
        If ChkPlanD.Checked = True Then

        End If
        kstime = CDate(Format(Now(), "yyyy-MM-dd") & Space(1) & Format(DTPSTime.Value, "HH:mm"))
        If ChkKua0.Checked Then
            ' With cross-midnight ticked, the new start is placed on tomorrow so it compares after
            ' today's first row.
            kstime = CDate(DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & Space(1) & Format(DTPSTime.Value, "HH:mm"))
        Else
            kstime = CDate(Format(Now(), "yyyy-MM-dd") & Space(1) & Format(DTPSTime.Value, "HH:mm"))
        End If

        ' The checks run only when the grid holds more than one row; otherwise the row is added
        ' without checks.
        If DataGridView1.Rows.Count - 1 > 0 Then
            ' The first row's start is read as tomorrow when the last row carries the
            ' cross-midnight marker, so both times use the same day.
            If DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = rm.getstring("str23") Then
                STime = CDate(DateAdd("d", 1, Format(Now(), "yyyy-MM-dd")) & Space(1) & DataGridView1.Rows(0).Cells(1).Value)
            Else
                STime = CDate(Format(Now(), "yyyy-MM-dd") & Space(1) & DataGridView1.Rows(0).Cells(1).Value)
            End If
            ' A new start earlier than the first row's start is refused with the str24 message.
            If STime > kstime Then
                MsgBox(rm.getstring("str24"), 64, rm.getstring("str22"))
                Exit Sub
            Else
                ' Minutes from the first start to the new one. For example, a first row at 08:00
                ' with spacetime 30: a start at 08:20 gives 20 < 30 and is refused, naming 08:30
                ' as ETime, while 08:45 gives 45 and is added.
                mmm = DateDiff("n", STime, kstime)

                ETime = DateAdd("n", spacetime, STime)
                If spacetime > mmm Then
                    MsgBox(rm.getstring("str25") & spacetime & rm.getstring("str26") & ETime & rm.getstring("str27"), 64, rm.getstring("str22"))
                    Exit Sub
                End If
            End If

        End If

        ' The new row's number is the row count after the add, so numbering stays 1-based.
        DataGridView1.Rows.Add()
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = DataGridView1.Rows.Count
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = Format(kstime, "HH:mm")
        If ChkKua0.Checked Then
            ' The marker is what PlanJH reads to store nextday = 1.
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = rm.getstring("str23")
        Else
        End If

        Exit Sub
err:
        ' Any database or conversion error ends up here and leaves the grid unchanged when it
        ' happens before the add.
        MsgBox(Err.Description, 48, rm.getstring("str22"))
    End Sub
    ''' <summary>
    ''' Centres the form, picks up the main form's icon, applies the configured language, then
    ''' localises all captions and builds both grids' columns before loading people.
    ''' </summary>
    Private Sub FrmPlanAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        Dim typeId, LanguageType As String
        typeId = ""
        ' Reads the language name from myconfig.xml; CultureInfo raises an error if the name is
        ' not a known culture.
        LanguageType = GetConfigInfo("system", "Language", typeId, "myconfig.xml")
        ' The culture must be set before the getstring calls below, because ResourceManager uses
        ' the current UI culture when none is passed.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LanguageType)

        Me.Text = rm.getstring("str0")
        Me.GroupBox1.Text = rm.getstring("str1")
        Me.GroupBox2.Text = rm.getstring("str2")
        Me.Label1.Text = rm.getstring("str3")
        Me.Label2.Text = rm.getstring("str4")
        Me.Label3.Text = rm.getstring("str5")
        Me.Label4.Text = rm.getstring("str6")
        Me.Label5.Text = rm.getstring("str42")
        Me.Label6.Text = rm.getstring("str42")
        Me.ChkAllAdd.Text = rm.getstring("str7")
        Me.ChkKua0.Text = rm.getstring("str8")
        Me.ABtnAddtime.Text = rm.getstring("str9")

        Me.TabControl1.TabPages.Item(0).Text = rm.getstring("str10")
        Me.TabControl1.TabPages.Item(1).Text = rm.getstring("str11")
        Me.GroupBox4.Text = rm.getstring("str12")
        Me.Label7.Text = rm.getstring("str13")
        Me.btnAddpan.Text = rm.getstring("str14")
        Me.btnDel.Text = rm.getstring("str15")
        Me.btnDelAll.Text = rm.getstring("str16")
        Me.Button1.Text = rm.getstring("str17")
        Me.ChkPman.Text = rm.getstring("str18")
        Me.ChkPcard.Text = rm.getstring("str19")
        Me.btnPlanOk.Text = rm.getstring("str20")

        ' Columns of DataGridView1, in the order the other methods index them: number, start, end,
        ' and cross-midnight marker.
        Me.DataGridView1.Columns.Add("1", rm.getstring("str28"))
        Me.DataGridView1.Columns.Add("2", rm.getstring("str29"))
        Me.DataGridView1.Columns.Add("3", rm.getstring("str30"))
        Me.DataGridView1.Columns.Add("4", rm.getstring("str23"))

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns.Item(0).Width = 40
        DataGridView1.Columns.Item(1).Width = 80
        DataGridView1.Columns.Item(2).Width = 80
        DataGridView1.Columns.Item(3).Width = 60

        DataGridView2.RowHeadersVisible = False
        ' DataGridView2 has no number column, so start, end and marker sit at indexes 0, 1 and 2.
        Me.DataGridView2.Columns.Add("1", rm.getstring("str29"))
        Me.DataGridView2.Columns.Add("2", rm.getstring("str30"))
        Me.DataGridView2.Columns.Add("3", rm.getstring("str23"))
        ' Unnamed column 3 receives the per-row check box cells set in WeekTimeSlot.
        DataGridView2.Columns.Add("4", "")
        DataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns.Item(0).Width = 80
        DataGridView2.Columns.Item(1).Width = 80
        DataGridView2.Columns.Item(2).Width = 35
        DataGridView2.Columns.Item(3).Width = 35
        ' Fills TreeViewKXcard so people can be picked when the people option is used.
        loadPman()
    End Sub

    Sub loadPman()
        Dim i As Int32
        Dim Rs As New Recordset
        Dim Sqlstr As String
        Dim n As TreeNode
        On Error GoTo err
        ' Rebuilds the list of pickable people under a single root node, so repeated calls do not
        ' duplicate entries.
        TreeViewKXcard.Nodes.Clear()  '清空节点
        TreeViewKXcard.Nodes.Add(rm.getstring("str31"))

        TreeViewKXcard.ImageIndex = 0   '折叠节点图标
        TreeViewKXcard.SelectedImageIndex = 0  '展开节点图标

        ' Only CardType 2 cards are loaded, the Admin card number is left out, and the list is
        ' ordered by cardid.
        Sqlstr = " select *  from pmaninfo where CardType=2  and CardNum<>'Admin' order by [cardid]"

        Rs = New Recordset
        Rs.Open(Sqlstr, conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Rs.RecordCount > 0 Then
            For i = 1 To Rs.RecordCount
                n = New TreeNode
                n.Text = CStr(Rs.Fields("Cardname").Value)
                n.ImageIndex = 1
                n.SelectedImageIndex = 1
                ' The cardid is kept in ToolTipText; btnAddpan copies it and the plan writers
                ' parse it back as pmanid.
                n.ToolTipText = Rs.Fields("cardid").Value
                TreeViewKXcard.Nodes(0).Nodes.Add(n)  '新增子节点
                Rs.MoveNext()
                n = Nothing
            Next
        End If
        Rs.Close()
        Rs = Nothing
        TreeViewKXcard.ExpandAll()
        Exit Sub
err:
        MsgBox(Err.Description, 48, rm.getstring("str22"))
    End Sub
   
    ''' <summary>
    ''' Tab 0 removes the remembered grid row; tab 1 removes checked slot nodes under every day. On
    ''' Error Resume Next hides any removal failure.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        On Error Resume Next
        Select Case TabControl1.SelectedIndex
            Case 0
                ' Row 0 is never removed here, because 0 is also the fallback mySelRow takes when
                ' there is no current cell.
                If mySelRow = 0 Then Exit Sub
                DataGridView1.Rows.RemoveAt(mySelRow)
            Case 1
                For i As Int32 = 0 To TreeView2.Nodes.Count - 1
                    ' Walks children from the end so removing a node does not shift the indexes
                    ' still to visit.
                    For j As Int32 = TreeView2.Nodes(i).Nodes.Count - 1 To 0 Step -1
                        If TreeView2.Nodes(i).Nodes(j).Checked = True Then
                            TreeView2.Nodes(i).Nodes(j).Remove()
                        End If
                    Next
                Next
        End Select

    End Sub

    ''' <summary>
    ''' Tab 0 empties DataGridView1; tab 1 removes every slot node but keeps the seven day nodes.
    ''' </summary>
    Private Sub btnDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAll.Click
        On Error Resume Next
        Select Case TabControl1.SelectedIndex
            Case 0
                DataGridView1.Rows.Clear()
            Case 1
                For i As Int32 = 0 To TreeView2.Nodes.Count - 1
                    For j As Int32 = TreeView2.Nodes(i).Nodes.Count - 1 To 0 Step -1
                        TreeView2.Nodes(i).Nodes(j).Remove()
                    Next
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Sequence mode needs only a start time, so the end picker, durations and fill-all are
    ''' disabled and plan mode is unticked.
    ''' </summary>
    Private Sub ChkShunxu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkShunxu.CheckedChanged
        If ChkShunxu.Checked = True Then
            DTPETime.Enabled = False
            TxtPlanTime.Enabled = False
            TxtRestTime.Enabled = False
            ChkAllAdd.Enabled = False
            ChkPlanD.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Plan mode re-enables the duration inputs and unticks sequence mode, keeping the two modes
    ''' exclusive.
    ''' </summary>
    Private Sub ChkPlanD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPlanD.CheckedChanged
        If ChkPlanD.Checked = True Then
            DTPETime.Enabled = True
            TxtPlanTime.Enabled = True
            TxtRestTime.Enabled = True
            ChkAllAdd.Enabled = True
            ChkShunxu.Checked = False
        End If
    End Sub

    '完成计划
    Private Sub btnPlanOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanOk.Click
        ' A grid must be chosen before anything is written, because every writer converts myGrid
        ' to the route id.
        If myGrid = "" Then
            MsgBox(rm.getstring("str32"), 48, rm.getstring("str22"))
            Exit Sub
        End If
        Select Case TabControl1.SelectedIndex
            Case 0   '单日计划下载
                If DataGridView1.Rows.Count = 0 Then
                    MessageBox.Show(rm.getstring("str45"), rm.getstring("str22"), MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                Else
                    ' Plan mode writes to [plan] and sequence mode writes to [sequencePlan]; with
                    ' neither ticked, nothing is written and the form still closes.
                    If ChkPlanD.Checked Then PlanDay()
                    If ChkShunxu.Checked Then PlanJH()
                End If

            Case 1
                ' myleft is 88 only after btnLeft has moved at least one slot into the week tree
                ' since tab 1 was opened.
                If Not myleft = 88 Then
                    MessageBox.Show(rm.getstring("str45"), rm.getstring("str22"), MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                End If
                PlanWeek()  '周计划下载
                myleft = 0
        End Select
        ' The form closes after a successful write and also after the writers return early with
        ' their own messages.
        Me.Close()
    End Sub
    '周计划下载
    Sub PlanWeek()

        ' Writes the week tree to [plan], one row per slot node, with fortype W and fortypenum set
        ' to the day node's ToolTipText number.
        Dim Ktime As String
        Dim SqlCmd As String
        Dim j, k, i, v As Int32
        Dim Jtime, Etime, Wtype As String
        Dim Rs As New Recordset
        Dim pmanid As Integer, fortype As String, myiii As Integer
        Dim myi As Int32
        Dim pmseltype As String
        myiii = 0
        k = 0
        '0 普通 1 Admin
        If ChkPcard.Checked = True Then  ''按个人
            ' With the card option, every slot is assigned to the cardid of the pmaninfo row named
            ' Admin, and the method stops if there is none.
            SqlCmd = "select cardid from pmaninfo where cardname='Admin'"
            Rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Rs.RecordCount > 0 Then
                pmanid = Rs.Fields("cardid").Value
                Rs.Close()
            Else
                MsgBox(rm.getstring("str33"), 64, rm.getstring("str22"))
                Rs.Close()
                Exit Sub
            End If
            fortype = "Admin"
            pmseltype = "Admin"
        Else
            If ChkPman.Checked = True Then
                ' With the people option, at least one person must be listed in TreeView1 to share
                ' the slots among.
                If TreeView1.Nodes(0).Nodes.Count = 0 Then
                    MsgBox(rm.getstring("str34"), 48, rm.getstring("str22"))
                    Exit Sub
                Else
                    myiii = 1
                    pmseltype = "Pman"
                End If
            End If
        End If
        ' Records in Paset whether plans were made for Admin or for people; the UPDATE runs
        ' through Recordset.Open.
        SqlCmd = "update Paset set PmanOrAdmin ='" & pmseltype & "'"
        Rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Dim gridId As Integer
        gridId = CInt(ConnDB.myGrid)
        ' The grid's existing [plan] rows are deleted first, so the inserts below replace rather
        ' than add to the current plan.
        Ktime = "delete  from [plan] where [RouteId]=" & gridId & ""
        conn.Execute(Ktime)

        With TreeView2
            ' Exactly seven day nodes are read, which matches the seven that
            ' TabControl1_SelectedIndexChanged builds.
            For i = 0 To 7 - 1   ''增加星期判断
                For j = 0 To .Nodes(i).Nodes.Count - 1
                    '开始时间
                    Jtime = Strings.Left(.Nodes(i).Nodes(j).Text, 5)
                    '结束时间
                    Etime = Strings.Right(.Nodes(i).Nodes(j).Text, 5)
                    ' Node text is "HH:mm-HH:mm", so the left and right five characters are the
                    ' start and end; Wtype is the day's number from the parent node.
                    Wtype = .Nodes(i).ToolTipText   'W plan类型
                    ' Midnight values are written as 00:01 and 23:59, matching the slot
                    ' generators.
                    If Jtime = "00:00" Then Jtime = "00:01"
                    If Etime = "00:00" Then Etime = "23:59"

                    pmseltype = "W"
                    '计划类型
                    If .Nodes(i).Nodes(j).ToolTipText = rm.getstring("str23") Then
                        ' A slot node whose ToolTipText is the marker is stored as nextday = 1.
                        v = 1  '跨零0
                    Else
                        v = 0
                    End If
                    If ChkPman.Checked = True Then
                        ' The loop only reads the person at index k, so slots go to people in
                        ' turn. With three people, k runs 0, 1, 2, 0 and carries across days
                        ' rather than restarting each day.
                        For myi = k To TreeView1.Nodes(0).Nodes.Count - 1
                            pmanid = CInt(TreeView1.Nodes(0).Nodes(myi).ToolTipText)  'pmanid
                            Exit For
                        Next
                        ' k wraps to 0 after the last person, so the assignment cycles.
                        If k = TreeView1.Nodes(0).Nodes.Count - 1 Then k = 0 Else k = k + 1
                    Else
                        '人员卡
                    End If
                    ' The SQL branch sends times as quoted strings; the other branch uses # date
                    ' literals.
                    If MySql = "SQL" Then
                        SqlCmd = "insert into [plan]([stime],[etime],[routeid],[pmanid],[fortype],[fortypenum],[nextday]) values('" & Jtime & "','" & Etime & "'," & gridId & "," & pmanid & ",'" & pmseltype & "'," & Wtype & "," & v & ")"
                    Else
                        SqlCmd = "insert into [plan]([stime],[etime],[routeid],[pmanid],[fortype],[fortypenum],[nextday]) values(# " & CDate(Jtime) & "#,#" & CDate(Etime) & "#," & gridId & "," & pmanid & ",'" & pmseltype & "'," & Wtype & "," & v & ")"
                    End If
                    conn.Execute(SqlCmd)
                Next

            Next
        End With
    End Sub
  ''单日计划下载
    Sub PlanDay()
        ' Writes DataGridView1 to [plan] with fortype D, one row per grid row, after replacing the
        ' grid's existing rows.
        Dim Ktime As String
        Dim SqlCmd As String
        Dim j, k, i, v As Int32
        Dim Jtime, Etime, Wtype As String
        Dim rs As New Recordset
        Dim pmanid As Integer, fortype As String, myiii As Integer
        Dim myi As Int32
        Dim pmseltype As String
        myiii = 0
        k = 0
        '0 普通 1 Admin
        If ChkPcard.Checked = True Then  ''按个人
            SqlCmd = "select cardid from pmaninfo where cardname='Admin'"
            rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                pmanid = rs.Fields("cardid").Value
                rs.Close()
            Else
                MsgBox(rm.getstring("str33"), 64, rm.getstring("str22"))
                rs.Close()
                Exit Sub
            End If
            fortype = "Admin"
            pmseltype = "Admin"
        Else
            If ChkPman.Checked = True Then
                If TreeView1.Nodes(0).Nodes.Count = 0 Then
                    MsgBox(rm.getstring("str34"), 48, rm.getstring("str22"))
                    Exit Sub
                Else
                    myiii = 1
                    pmseltype = "Pman"
                End If
            End If
        End If
        SqlCmd = "update Paset set PmanOrAdmin ='" & pmseltype & "'"
        rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Dim gridId As Integer
        gridId = CInt(ConnDB.myGrid)
        Ktime = "delete  from [plan] where [RouteId]=" & gridId & ""
        conn.Execute(Ktime)

        With DataGridView1 '天



            For i = 0 To .Rows.Count - 1

                ' The grid holds HH:mm strings, so they go to the insert unchanged apart from the
                ' midnight substitutions below.
                Jtime = .Rows(i).Cells(1).Value
                Etime = .Rows(i).Cells(2).Value
                Wtype = "D"
                If Jtime = "00:00" Then Jtime = "00:01"
                If Etime = "00:00" Then Etime = "23:59"

                If .Rows(i).Cells(3).Value = rm.getstring("str23") Then
                    v = 1  '跨零0
                Else
                    v = 0
                End If
                If ChkPman.Checked = True Then
                    For myi = k To TreeView1.Nodes(0).Nodes.Count - 1
                        pmanid = CInt(TreeView1.Nodes(0).Nodes(myi).ToolTipText)  'pmanid
                        Exit For
                    Next
                    If k = TreeView1.Nodes(0).Nodes.Count - 1 Then k = 0 Else k = k + 1
                Else
                    '人员卡

                End If
                ' A row whose start and end cells are both empty is skipped; in VB an empty cell
                ' compares equal to "".
                If Jtime <> "" Or Etime <> "" Then

                    If MySql = "SQL" Then
                        SqlCmd = "insert into [plan]([stime],[etime],[routeid],[pmanid],[fortype],[fortypenum],[nextday]) values('" & Jtime & "','" & Etime & "'," & gridId & "," & pmanid & ",'" & Wtype & "'," & j & "," & v & ")"
                    Else
                        SqlCmd = "insert into [plan]([stime],[etime],[routeid],[pmanid],[fortype],[fortypenum],[nextday]) values(# " & CDate(Jtime) & "#,#" & CDate(Etime) & "#," & gridId & "," & pmanid & ",'" & Wtype & "'," & j & "," & v & ")"
                    End If
                    conn.Execute(SqlCmd)
                End If
            Next


        End With


    End Sub
    '顺序计划下载
    Sub PlanJH()
        ' Writes DataGridView1's start times to [sequencePlan] with fortype D, after deleting the
        ' grid's existing sequence rows; the end column is not used.
        Dim Ktime As String
        Dim SqlCmd As String
        Dim j, k, i, v As Int32
        Dim Etime As DateTime
        Dim Wtype As String
        Dim Rs As New Recordset
        Dim pmanid As Integer, fortype As String, myiii As Integer
        Dim myi As Int32
        Dim pmseltype As String
        myiii = 0
        k = 0
        '0 普通 1 Admin
        If ChkPcard.Checked = True Then  ''按个人
            SqlCmd = "select cardid from pmaninfo where cardname='Admin'"
            Rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If Rs.RecordCount > 0 Then
                pmanid = Rs.Fields("cardid").Value
                Rs.Close()
            Else
                MsgBox(rm.getstring("str33"), 64, rm.getstring("str22"))
                Rs.Close()
                Exit Sub
            End If
            fortype = "Admin"
            pmseltype = "Admin"
        Else
            If ChkPman.Checked = True Then
                If TreeView1.Nodes(0).Nodes.Count = 0 Then
                    MsgBox(rm.getstring("str34"), 48, rm.getstring("str22"))
                    Exit Sub
                Else
                    myiii = 1
                    pmseltype = "Pman"
                End If
            End If
        End If
        SqlCmd = "update Paset set PmanOrAdmin ='" & pmseltype & "'"
        Rs.Open(SqlCmd, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Dim gridId As Integer
        gridId = CInt(ConnDB.myGrid)
        ' Only the sequence table is cleared for this route; [plan] rows are left as they are.
        Ktime = "delete  from [sequencePlan] where [RouteId]=" & gridId & ""
        conn.Execute(Ktime)

        With DataGridView1 '天



            For i = 0 To .Rows.Count - 1

                ' The HH:mm text is parsed with CDate, and the resulting value is what gets placed
                ' into the SQL text.
                Etime = CDate(.Rows(i).Cells(1).Value)

                Wtype = "D"

                If .Rows(i).Cells(3).Value = rm.getstring("str23") Then
                    v = 1  '跨零0
                Else
                    v = 0
                End If
                If ChkPman.Checked = True Then
                    For myi = k To TreeView1.Nodes(0).Nodes.Count - 1
                        pmanid = CInt(TreeView1.Nodes(0).Nodes(myi).ToolTipText)  'pmanid
                        Exit For
                    Next
                    If k = TreeView1.Nodes(0).Nodes.Count - 1 Then k = 0 Else k = k + 1
                Else
                    '人员卡

                End If

                If MySql = "SQL" Then
                    SqlCmd = "insert into sequencePlan ([stime],[routeid],[pmanid],[fortype],[fortypenum],[nextday]) values(' " & Etime & "'," & gridId & "," & pmanid & ",'" & Wtype & "'," & j & "," & v & ")"
                Else
                    SqlCmd = "insert into sequencePlan ([stime],[routeid],[pmanid],[fortype],[fortypenum],[nextday]) values(# " & Etime & "#," & gridId & "," & pmanid & ",'" & Wtype & "'," & j & "," & v & ")"
                End If

                ' The recordset returned by Execute is assigned to Rs but not read.
                Rs = conn.Execute(SqlCmd)
            Next


        End With
    End Sub
    ''' <summary>
    ''' Ticking shows the people picker, adds a fresh root to TreeView1 and reloads the candidates.
    ''' Unticking hides the picker and ticks the card option instead.
    ''' </summary>
    Private Sub ChkPman_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPman.CheckedChanged
        If ChkPman.Checked = True Then
            TreeViewKXcard.Enabled = True
            btnAddpan.Enabled = True
            ChkPcard.Checked = False
            Label7.Visible = True
            TreeViewKXcard.Visible = True
            ' Every tick adds a root, but ChkPcard clears TreeView1 whenever it becomes ticked, so
            ' one untick-and-tick cycle leaves a single root.
            TreeView1.Nodes.Add(rm.getstring("str31"))

            TreeView1.ImageIndex = 0   '折叠节点图标
            TreeView1.SelectedImageIndex = 0  '展开节点图标
            loadPman()
        Else
            TreeViewKXcard.Enabled = False
            btnAddpan.Enabled = False
            ' Ticking ChkPcard here runs its handler, which clears TreeView1, so the chosen people
            ' are discarded.
            ChkPcard.Checked = True
            Label7.Visible = False
            btnUp.Enabled = False
            btnDown.Enabled = False

            TreeViewKXcard.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the card and people options mutually exclusive; setting either box raises the other's
    ''' handler, and that handler sets this box to the value it already has.
    ''' </summary>
    Private Sub ChkPcard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPcard.CheckedChanged
        If ChkPcard.Checked = True Then
            ChkPman.Checked = False
            TreeView1.Nodes.Clear()
        Else
            ChkPman.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Moves each checked candidate into TreeView1, copying its name and cardid, then removes the
    ''' moved nodes from the candidate list.
    ''' </summary>
    Private Sub btnAddpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddpan.Click
        Dim k As String
        Dim index As Integer
        For i As Int32 = 0 To TreeViewKXcard.Nodes(0).Nodes.Count - 1
            If TreeViewKXcard.Nodes(0).Nodes(i).Checked = True Then
                k = CStr(TreeViewKXcard.Nodes(0).Nodes(i).ToolTipText)

                index = TreeView1.Nodes(0).Nodes.Count
                TreeView1.Nodes(0).Nodes.Add(TreeViewKXcard.Nodes(0).Nodes(i).Text)
                TreeView1.Nodes(0).Nodes(index).ToolTipText = TreeViewKXcard.Nodes(0).Nodes(i).ToolTipText
                TreeView1.Nodes(0).Nodes(index).ImageIndex = 1
                TreeView1.Nodes(0).Nodes(index).SelectedImageIndex = 1
            End If
        Next
        ' Removes nodes from the last index down so earlier indexes stay valid; this has to run
        ' after the copy loop above has read them.
        For i As Int32 = TreeViewKXcard.Nodes(0).Nodes.Count - 1 To 0 Step -1
            If TreeViewKXcard.Nodes(0).Nodes(i).Checked = True Then
                TreeViewKXcard.Nodes(0).Nodes(i).Remove()

            End If
        Next
        TreeView1.ExpandAll()

    End Sub

    ''' <summary>
    ''' Moves the selected person up by swapping name and cardid with the node above, rather than
    ''' moving nodes, then selects and highlights that node.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim addcardid As String
        Dim addName As String
        Dim selcardid As String
        Dim selName As String
        Dim addNum, index As Integer
        selcardid = TreeView1.SelectedNode.ToolTipText
        selName = TreeView1.SelectedNode.Text
        index = TreeView1.SelectedNode.Index
        ' The first child cannot move up. The root also has index 0, so selecting it exits here.
        If index = 0 Then Exit Sub
        addcardid = TreeView1.Nodes(0).Nodes(index - 1).ToolTipText
        addName = TreeView1.Nodes(0).Nodes(index - 1).Text
        addNum = TreeView1.Nodes(0).Nodes(index - 1).Index
        ' Both text and ToolTipText are swapped, because the writers take the order of the names
        ' and the cardid from the same node.
        TreeView1.SelectedNode.ToolTipText = addcardid
        TreeView1.SelectedNode.Text = addName
        TreeView1.Nodes(0).Nodes(index - 1).ToolTipText = CStr(selcardid)
        TreeView1.Nodes(0).Nodes(index - 1).Text = CStr(selName)
        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(index - 1)
        TreeView1.Nodes(0).Nodes(index - 1).BackColor = Color.CadetBlue
        TreeView1.Nodes(0).Nodes(index - 1).ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Clears the highlight from the node losing the selection, so only the moved node stays
    ''' coloured.
    ''' </summary>
    Private Sub TreeView1_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeSelect
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        TreeView1.SelectedNode.BackColor = Color.Empty
        TreeView1.SelectedNode.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Mirror of btnUp: swaps the selected person with the node below, then selects and highlights
    ''' it.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim addcardid As String
        Dim addName As String
        Dim selcardid As String
        Dim selName As String
        Dim addNum, index As Integer
        selcardid = TreeView1.SelectedNode.ToolTipText
        selName = TreeView1.SelectedNode.Text
        index = TreeView1.SelectedNode.Index

        ' The root carries no cardid and is not moved.
        If selcardid = "" Then Exit Sub
        If index = TreeView1.Nodes(0).Nodes.Count - 1 Then Exit Sub
        addcardid = TreeView1.Nodes(0).Nodes(index + 1).ToolTipText
        addName = TreeView1.Nodes(0).Nodes(index + 1).Text
        addNum = TreeView1.Nodes(0).Nodes(index + 1).Index
        TreeView1.SelectedNode.ToolTipText = addcardid
        TreeView1.SelectedNode.Text = addName
        TreeView1.Nodes(0).Nodes(index + 1).ToolTipText = CStr(selcardid)
        TreeView1.Nodes(0).Nodes(index + 1).Text = CStr(selName)
        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(index + 1)
        TreeView1.Nodes(0).Nodes(index + 1).BackColor = Color.CadetBlue
        TreeView1.Nodes(0).Nodes(index + 1).ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Checking a node checks all of its children; each child's change raises this handler again,
    ''' so the cascade reaches every level.
    ''' </summary>
    Private Sub TreeViewKXcard_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewKXcard.AfterCheck
        If e.Node.Checked = True Then    'Check changed,and new state is checked
            For Each tn As TreeNode In e.Node.Nodes  'Get child treenodes
                tn.Checked = True  'If current node checked ,then check all child nodes
            Next
            e.Node.Expand()

        Else   'Check changed, and new state is unchecked
            For Each tn As TreeNode In e.Node.Nodes  'Get child treenodes
                tn.Checked = False  'If current node unchecked,then uncheck all child nodes
            Next
            e.Node.Collapse(False)
        End If
        TreeViewKXcard.ExpandAll()
    End Sub

    ''' <summary>
    ''' Tab 0 allows sequence mode. Tab 1 disallows it, resets myleft and rebuilds seven checked day
    ''' nodes, so any slots already in the week tree are dropped.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            Case 0
                ChkShunxu.Enabled = True   '单日添加计划才能设置顺序计划 
                ChkKua0.Enabled = True
            Case 1
                myleft = 0
                ChkShunxu.Enabled = False
                TreeView2.Nodes.Clear()
                TreeView2.Nodes.Add(rm.getstring("str35"))
                TreeView2.ImageIndex = 2
                TreeView2.SelectedImageIndex = 2
                ' Each day node's ToolTipText number is what PlanWeek stores as fortypenum.
                TreeView2.Nodes(0).ToolTipText = CStr(2)
                TreeView2.Nodes.Add(rm.getstring("str36"))
                TreeView2.Nodes(1).ToolTipText = CStr(3)
                TreeView2.Nodes.Add(rm.getstring("str37"))
                TreeView2.Nodes(2).ToolTipText = CStr(4)
                TreeView2.Nodes.Add(rm.getstring("str38"))
                TreeView2.Nodes(3).ToolTipText = CStr(5)
                TreeView2.Nodes.Add(rm.getstring("str39"))
                TreeView2.Nodes(4).ToolTipText = CStr(6)
                TreeView2.Nodes.Add(rm.getstring("str40"))
                TreeView2.Nodes(5).ToolTipText = CStr(7)
                TreeView2.Nodes.Add(rm.getstring("str41"))
                TreeView2.Nodes(6).ToolTipText = CStr(1)

                ' All days start checked, so btnLeft copies the ticked slots to every day unless
                ' some are unticked first.
                TreeView2.Nodes(0).Checked = True
                TreeView2.Nodes(1).Checked = True
                TreeView2.Nodes(2).Checked = True
                TreeView2.Nodes(3).Checked = True
                TreeView2.Nodes(4).Checked = True
                TreeView2.Nodes(5).Checked = True
                TreeView2.Nodes(6).Checked = True


                TreeView2.ExpandAll()
        End Select
    End Sub

    ''' <summary>
    ''' With a handler attached, DataGridView2 no longer shows its default error dialog when a cell
    ''' value cannot be displayed.
    ''' </summary>
    Private Sub DataGridView2_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError

    End Sub

    ''' <summary>
    ''' Sets the column 3 tick on every row of DataGridView2.
    ''' </summary>
    Private Sub chkSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelAll.CheckedChanged
        If chkSelAll.Checked = True Then
            For i As Int32 = 0 To DataGridView2.Rows.Count - 1
                DataGridView2.Rows(i).Cells(3).Value = True
            Next

        Else
            For i As Int32 = 0 To DataGridView2.Rows.Count - 1
                DataGridView2.Rows(i).Cells(3).Value = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Set to 88 by btnLeft once a slot has been moved; btnPlanOk and the tab change reset it to 0.
    ''' </summary>
    Dim myleft As Int32
    ''' <summary>
    ''' Copies every ticked DataGridView2 row under each checked day as a "start-end" node, with the
    ''' marker in ToolTipText and the start in Tag, then removes the ticked rows from the grid.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click

        Dim Index As Int32
        Dim D_stime, D_etime, D_sf As String

        For i As Int32 = 0 To TreeView2.Nodes.Count - 1
            If TreeView2.Nodes(i).Checked = True Then   '增加星期
                ' Taken before the inner loop so each new child's index is known without
                ' searching; it increases by one per added node.
                Index = TreeView2.Nodes(i).Nodes.Count
                For j As Int32 = 0 To DataGridView2.Rows.Count - 1

                    If DataGridView2.Rows(j).Cells(3).Value = True Then
                        D_stime = DataGridView2.Rows(j).Cells(0).Value
                        D_etime = DataGridView2.Rows(j).Cells(1).Value
                        D_sf = DataGridView2.Rows(j).Cells(2).Value '跨零0
                        TreeView2.Nodes(i).Nodes.Add(D_stime & "-" & D_etime)
                        ' The marker cell is kept as the node's ToolTipText; PlanWeek compares it
                        ' with str23 to set nextday.
                        TreeView2.Nodes(i).Nodes(Index).ToolTipText = D_sf
                        TreeView2.Nodes(i).Nodes(Index).Tag = D_stime
                        TreeView2.Nodes(i).Nodes(Index).SelectedImageIndex = 3
                        TreeView2.Nodes(i).Nodes(Index).ImageIndex = 3
                        Index = Index + 1
                        myleft = 88
                    End If
                    ' The day node is unticked once it has been processed, so a later click does
                    ' not copy slots to it again unless it is ticked again.
                    TreeView2.Nodes(i).Checked = False
                Next

            End If
        Next
        ' Runs after all days are done, so each ticked row has already been copied to every
        ' checked day; removal goes from the end so indexes stay valid.
        For j As Int32 = DataGridView2.Rows.Count - 1 To 0 Step -1
            If DataGridView2.Rows(j).Cells(3).Value = True Then
                DataGridView2.Rows.RemoveAt(j)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same cascade as TreeViewKXcard_AfterCheck, applied to the week tree: a day's check state
    ''' passes to its slot nodes.
    ''' </summary>
    Private Sub TreeView2_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

        If e.Node.Checked = True Then    'Check changed,and new state is checked
            For Each tn As TreeNode In e.Node.Nodes  'Get child treenodes
                tn.Checked = True  'If current node checked ,then check all child nodes
            Next
            e.Node.Expand()

        Else   'Check changed, and new state is unchecked
            For Each tn As TreeNode In e.Node.Nodes  'Get child treenodes
                tn.Checked = False  'If current node unchecked,then uncheck all child nodes
            Next
            e.Node.Collapse(False)
        End If
    End Sub

    ''' <summary>
    ''' Whatever node is expanding, the first day node is expanded.
    ''' </summary>
    Private Sub TreeView2_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        TreeView2.Nodes.Item(0).Expand()
    End Sub


    ''' <summary>
    ''' Deletes the ticked rows of DataGridView2 without copying them anywhere, from the last row
    ''' down.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For j As Int32 = DataGridView2.Rows.Count - 1 To 0 Step -1
            If DataGridView2.Rows(j).Cells(3).Value = True Then
                DataGridView2.Rows.RemoveAt(j)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reading CurrentCell raises an error when there is none, for example after the rows are
    ''' cleared; the err path then resets both positions.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        On Error GoTo err
        mySelRow = DataGridView1.CurrentCell.RowIndex
        mySelCol = DataGridView1.CurrentCell.ColumnIndex
        Exit Sub
err:
        ' Zero doubles as "no selection", which is why btnDel_Click refuses to remove row 0.
        mySelCol = 0
        mySelRow = 0
    End Sub

End Class
