' Imports patrol records downloaded from a device into the PatrolTime table and shows them in
' DataGridView1. Both loaders first look the device number up in MachineInfo, offer FrmMachineAdd
' if it is missing, then call LoadCardInfo and walk the shared rcdtime array, where row 0 holds
' card numbers and row 1 timestamps. Each card is classified through getCardInfo, and only model-1
' records are kept. LoadMFV3 inserts them and rebinds the grid to the rows it added; LoadMFV3_
' either buffers them in the grid for CmdSaveRecord or, for very large downloads, inserts them
' directly and lets LoadPtimetoDGVW show the newest ones. After saving,
' DownloadData.WriteReadCountNum reports the read count back to the device on the same port.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports ADODB
Imports System.ComponentModel
Imports System.IO.Ports
Imports System
Imports System.IO

Partial Public Class FrmDownData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load status flag; LoadMFV3 always sets it to 0 at the end, and LoadMFV3_ does so only on its
    ''' grid path.
    ''' </summary>
    Dim DFlag As Long

    ''' <summary>
    ''' Saves every model-1 record of rcdtime into PatrolTime, shows only the rows this call
    ''' created, and writes WriteRCout back on port when anything was saved; the device clock is
    ''' then set through SetDevecTimeV3 in every case.
    ''' </summary>
    Sub LoadMFV3(ByVal GetDeviceNO As String, ByVal port As String, ByVal WriteRCout As Long)
        Dim sql As String
        Dim rs As New Recordset
        Dim dvNO As String
        Dim myname As String
        Dim i As Integer
        Dim j As Integer
        Dim StartTime As String
        Dim ToFname As String
        Dim TimePL As String
        Dim AddCardNums As Long = 0
        Dim iret As String

        dvNO = ""

        ' Val turns the device number text into a number, so non-numeric text becomes 0 and the
        ' query stays numeric.
        sql = "select MachineName,grid from MachineInfo where MachineNumber =" & Val(GetDeviceNO)
        rs.Open(sql, conn, 1, 1)
        ' Unknown device: the add dialog opens prefilled with the number as both number and name,
        ' and MachineInfo is queried again after it closes, because the user may not have added
        ' it.
        If rs.RecordCount = 0 Then
            rs.Close()
            Dim FrmMachineAdd = New FrmMachineAdd
            FrmMachineAdd.btnAdd.Visible = True
            FrmMachineAdd.TxtMachineNumber.Text = GetDeviceNO
            FrmMachineAdd.TxtMachineName.Text = GetDeviceNO
            FrmMachineAdd.ShowDialog()

            sql = "select MachineName,grid from MachineInfo where MachineNumber =" & Val(GetDeviceNO)
            rs.Open(sql, conn, 1, 1)
            If rs.RecordCount > 0 Then
                dvNO = rs.Fields("MachineName").Value
                myname = GetDeviceNO
                ToFname = "grid=" & rs.Fields("Grid").Value
            Else
                ' If still no row exists, the raw device number is used as the name and the grid
                ' becomes -1.
                ToFname = "grid=-1"
                dvNO = GetDeviceNO
            End If
            rs.Close()
        Else
            ' Walks every matching row, so dvNO ends up holding the name from the last one.
            For i = 1 To rs.RecordCount
                dvNO = rs.Fields("MachineName").Value
                myname = GetDeviceNO
                If i = 1 Then

                ElseIf i > 1 Then

                End If
                rs.MoveNext()
            Next
            rs.Close()
        End If

        ' Called once, ahead of the first getCardInfo lookup in the loop.
        Call LoadCardInfo()

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' rcdtime is indexed (field, record), and the loop runs i from 0 to UBound - 1, so this
        ' maximum equals the last value. Example: UBound(rcdtime, 2) = 5 processes records 0..4
        ' with a maximum of 4.
        Me.ProgressBar1.Maximum = UBound(rcdtime, 2) - 1
        Me.ProgressBar1.Visible = True
        Me.Label7.Text = "数据分析处理中...,请稍等！"
        Me.Label7.Top = Me.ProgressBar1.Top
        Me.Label7.Left = ProgressBar1.Width / 2 + Me.GroupBox1.Width - Me.Label7.Width / 2

        Dim maxId As Long

        ' The highest id before any insert is kept so the grid query later selects only rows this
        ' call adds; on an empty table max(id) is Null, maxId stays 0 and every row qualifies.
        sql = "select max(id) as ida from PatrolTime"
        rs.Open(sql, conn, 1, 1)

        If rs.RecordCount > 0 Then
            If IsDBNull(rs.Fields("ida").Value) = False Then
                maxId = rs.Fields("ida").Value
            End If

        End If
        rs.Close()

        Dim cardname As String
        Dim pcnum As String
        Dim card, cardid As String
        Dim pname As String
        Dim pmanid As String
        Dim patroltime As String
        Dim result As Integer


        Dim iDevModel As Integer
        Dim GX As Integer

        For i = 0 To UBound(rcdtime, 2) - 1
            Me.ProgressBar1.Value = i
            TimeDelay(1)
            patroltime = rcdtime(1, i)
            card = rcdtime(0, i)
            ' getCardInfo fills cardname, iDevModel and pmanid by reference and reports whether
            ' the card is known; an unknown card is treated as model 1 with empty name and id.
            result = getCardInfo(card, _
                           cardname, iDevModel, pmanid)
            If result = False Then
                cardid = card
                cardname = ""
                pmanid = ""
                iDevModel = 1
            Else
                cardname = cardname
                cardid = card

                iDevModel = iDevModel
                pmanid = pmanid
                ' A model-2 card only sets pname and pcnum and is never saved; pname carries over,
                ' so later model-1 records get the name of the latest model-2 card before them.
                ' Example: A (model 2, named X), B, C (model 1) saves B and C with PmanName X.
                If iDevModel = 2 Then

                    pname = cardname
                    pcnum = pmanid

                End If

            End If

            If iDevModel = 1 Then  '综合模式定义的是初始化工号
                iret = rm.getstring("str20")
                pmanid = 0
                StartTime = 0
                ' Values match columns by position: Addcardid gets pmanid (0), Pmanid gets
                ' StartTime (0), StatusNameId gets 1, and Routeid gets GX, which this method never
                ' assigns and so is 0. Text values have single quotes doubled to stay inside their
                ' SQL literals.
                sql = "insert into patroltime " _
                           & "([patroltime],[addcardNum],[PmanName],[MachineNumber],[Addcardid],[Pmanid],StatusNameId,Routeid)" _
                           & " " _
                           & "values(" & "' " & Replace(patroltime, "'", "''") & "','" & Replace(card, "'", "''") _
                           & "','" & Replace(pname, "'", "''") & "'," & Val(GetDeviceNO) & "," & pmanid & "," & StartTime & "," & 1 & "," & GX & ")"

                conn.Execute(sql)
                AddCardNums = AddCardNums + 1
            End If

        Next
        Me.ProgressBar1.Visible = False
        ' The count is shown even when zero; the message, grid rebind and device write-back below
        ' run only when something was saved.
        TextBox3.Text = AddCardNums
        If AddCardNums > 0 Then
            MsgBox("共保存" & AddCardNums & "条记录", MsgBoxStyle.Information, "提示")

            '====================================================绑定记录
            sql = "SELECT distinct '' as [No] ,(select cardinfo.cardname as cardname  from cardinfo where patroltime.addcardnum=cardinfo.cardnum  ) as cardname  ,  patroltime.addcardnum, format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss')as patroltime,patroltime.PmanName as pmancardname,patroltime.machinenumber as machinenumber,patroltime.id  From  patroltime   where  patroltime.id> " & maxId & "  order by patroltime.id"
            ' The empty [No] column is filled with 1-based row numbers after binding, and id >
            ' maxId limits the grid to rows inserted by this call. The text is also kept in
            ' TextBox1 and myReportStr1.
            Me.TextBox1.Text = sql
            myReportStr1 = sql
            Me.DataGridView1.Columns.Clear()
            Dim Command As New OleDbCommand
            Dim Adapter As New OleDbDataAdapter
            Dim MyDataSet As New DataSet
            ' Binding uses its own OleDb connection from constr, separate from the ADODB conn used
            ' for lookups and inserts, and closes it once the columns are set up.
            Dim Connection As New OleDbConnection(constr)
            Connection.Open()
            Command.CommandText = sql
            Command.Connection = Connection
            Me.DataGridView1.DataSource = Nothing
            Adapter = New OleDbDataAdapter(Command)
            Dim dt As New DataTable
            Adapter.Fill(dt)
            DataGridView1.DataSource = dt

            DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Indexes follow the select list: 0 No, 1 card name, 2 card number, 3 time, 4
            ' PmanName, 5 machine, 6 id, which is hidden.
            DataGridView1.Columns(0).Width = 40
            DataGridView1.Columns(1).Width = 100
            DataGridView1.Columns(2).Width = 90
            DataGridView1.Columns(3).Width = 130
            DataGridView1.Columns(4).Width = 80
            DataGridView1.Columns(5).Width = 80
            DataGridView1.Columns(6).Visible = False
            DataGridView1.Columns(3).ReadOnly = True
            DataGridView1.Columns(2).ReadOnly = True

            DataGridView1.Columns(0).ReadOnly = True

            DataGridView1.Columns(0).HeaderText = rm.getstring("str9")
            DataGridView1.Columns(1).HeaderText = rm.getstring("str10")
            DataGridView1.Columns(2).HeaderText = rm.getstring("str11")
            DataGridView1.Columns(3).HeaderText = rm.getstring("str12")
            DataGridView1.Columns(4).HeaderText = rm.getstring("str13")
            DataGridView1.Columns(5).HeaderText = rm.getstring("str14")
            DataGridView1.Columns(6).HeaderText = "Rid"
            Connection.Close()

            DataGridView1.Refresh()
            Dim j1 As Integer
            ' Rows are numbered in id order, matching the query's ordering.
            For j1 = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(j1).Cells(0).Value = j1 + 1
            Next
            ' Written back only after at least one record was saved, so an empty download does not
            ' call it.
            DownloadData.WriteReadCountNum(WriteRCout, port)

        End If

        ' Runs on every path, including when nothing was saved.
        iret = DownloadData.SetDevecTimeV3(port)
        DFlag = 0
    End Sub

    ''' <summary>
    ''' Same device lookup and card classification as LoadMFV3, but it first passes the device
    ''' number to SaveTxtV3 and then picks a path by size: small downloads fill DataGridView1 for
    ''' CmdSaveRecord, large ones are inserted row by row and only the newest rows are shown.
    ''' </summary>
    Sub LoadMFV3_(ByVal GetDeviceNO As String, ByVal port As String, ByVal WriteRCout As Long)
        Dim sql As String
        Dim rs As New Recordset
        Dim dvNO As String
        Dim myname As String
        Dim i As Integer
        Dim j As Integer
        Dim StartTime As String
        Dim totalDataRecordCount As Long
        Dim ToFname As String
        Dim TimePL As String
        Dim iret As String

        dvNO = ""

        sql = "select MachineName,grid from MachineInfo where MachineNumber =" & Val(GetDeviceNO)
        rs.Open(sql, conn, 1, 1)
        If rs.RecordCount = 0 Then
            rs.Close()
            Dim FrmMachineAdd = New FrmMachineAdd
            FrmMachineAdd.btnAdd.Visible = True
            FrmMachineAdd.TxtMachineNumber.Text = GetDeviceNO
            FrmMachineAdd.TxtMachineName.Text = GetDeviceNO
            FrmMachineAdd.ShowDialog()

            sql = "select MachineName,grid from MachineInfo where MachineNumber =" & Val(GetDeviceNO)
            rs.Open(sql, conn, 1, 1)
            If rs.RecordCount > 0 Then
                dvNO = rs.Fields("MachineName").Value
                myname = GetDeviceNO
                ToFname = "grid=" & rs.Fields("Grid").Value
            Else
                ToFname = "grid=-1"
                dvNO = GetDeviceNO
            End If
            rs.Close()
        Else
            For i = 1 To rs.RecordCount
                dvNO = rs.Fields("MachineName").Value
                myname = GetDeviceNO
                If i = 1 Then

                ElseIf i > 1 Then

                End If
                rs.MoveNext()
            Next
            rs.Close()
        End If

        Call LoadCardInfo()

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.ProgressBar1.Maximum = UBound(rcdtime, 2) - 1
        Me.ProgressBar1.Visible = True
        SaveTxtV3(GetDeviceNO)
        Me.Label7.Text = rm.getstring("str48")
        Me.Label7.Top = Me.ProgressBar1.Top
        Me.Label7.Left = ProgressBar1.Width / 2 + Me.GroupBox1.Width - Me.Label7.Width / 2


        Dim cardname As String
        Dim pcnum As String
        Dim card, cardid As String
        Dim pname As String
        Dim pmanid As String
        Dim patroltime As String
        Dim result As Integer


        Dim iDevModel As Integer
        Dim GX As Integer

        Dim nums As Long
        Dim MyCount As Long

        nums = 0

        ' nums is the last index processed, one less than UBound(rcdtime, 2); e.g. UBound 300000
        ' gives nums 299999, which takes the direct-insert branch.
        nums = UBound(rcdtime, 2) - 1

        ' A last index up to 239999 sends records through the grid; anything larger goes straight
        ' to the database.
        If nums < 240000 Then

            For i = 0 To nums

                Me.ProgressBar1.Value = i
                patroltime = rcdtime(1, i)
                card = rcdtime(0, i)
                result = getCardInfo(card, _
                               cardname, iDevModel, pmanid)

                If result = False Then
                    cardid = card
                    cardname = ""
                    pmanid = ""
                    iDevModel = 1

                Else

                    cardname = cardname
                    cardid = card

                    iDevModel = iDevModel
                    pmanid = pmanid

                    If iDevModel = 2 Then

                        pname = cardname
                        pcnum = pmanid

                    End If

                End If

                If iDevModel = 1 Then  '综合模式定义的是初始化工号
                    Dim pmanName As String = rm.getstring("str20")

                    ' Cells mirror what LoadMFV3 binds: running number, card name, card number,
                    ' time, pname, raw device number and GX. TotalDataRecordCount is the same
                    ' variable as totalDataRecordCount, since names are case-insensitive, and
                    ' starts at 0.
                    Me.DataGridView1.Rows.Add()
                    TotalDataRecordCount = TotalDataRecordCount + 1

                    j = Me.DataGridView1.Rows.Count - 1
                    Me.DataGridView1.Rows(j).Cells(0).Value = TotalDataRecordCount
                    Me.DataGridView1.Rows(j).Cells(1).Value = cardname
                    Me.DataGridView1.Rows(j).Cells(2).Value = card
                    Me.DataGridView1.Rows(j).Cells(3).Value = patroltime
                    Me.DataGridView1.Rows(j).Cells(4).Value = pname
                    Me.DataGridView1.Rows(j).Cells(5).Value = GetDeviceNO
                    Me.DataGridView1.Rows(j).Cells(6).Value = GX
                End If

            Next
            Me.DataGridView1.Refresh()
            Me.ProgressBar1.Visible = False

            ' CmdSaveRecord and the write-back run only when at least one row was added.
            If TotalDataRecordCount > 0 Then

                CmdSaveRecord()
                DownloadData.WriteReadCountNum(WriteRCout, port)

            End If

            ' DFlag is cleared only on this path; the direct-insert branch leaves it as it was.
            DFlag = 0
        Else
            'Begin (1)Save the records to system DB
            For i = 0 To nums

                Me.ProgressBar1.Value = i
                patroltime = rcdtime(1, i)
                card = rcdtime(0, i)
                result = getCardInfo(card, _
                               cardname, iDevModel, pmanid)

                If result = False Then
                    cardid = card
                    cardname = ""
                    pmanid = ""
                    iDevModel = 1

                Else

                    cardname = cardname
                    cardid = card

                    iDevModel = iDevModel
                    pmanid = pmanid

                    If iDevModel = 2 Then

                        pname = cardname
                        pcnum = pmanid

                    End If

                End If

                If iDevModel = 1 Then  '综合模式定义的是初始化工号

                    pmanid = 0
                    StartTime = 0

                    TotalDataRecordCount = TotalDataRecordCount + 1

                    Dim iInsertResult As Integer
                    Dim sql1 As String

                    ' Unlike LoadMFV3, MachineNumber is inserted as the quoted raw device number
                    ' text rather than its Val.
                    sql1 = "insert into patroltime " _
                           & "([patroltime],[addcardNum],[PmanName],[MachineNumber],[Addcardid],[Pmanid],StatusNameId,Routeid)" _
                           & " " _
                           & "values(" & "' " & Replace(patroltime, "'", "''") & "','" & Replace(card, "'", "''") & "','" & Replace(pname, "'", "''") & "','" & Replace(GetDeviceNO, "'", "''") & "'," & pmanid & "," & StartTime & "," & 1 & "," & GX & ")"

                    conn.Execute(sql1)
                    MyCount = MyCount + 1


                End If

            Next

            ' Here the read count is written back even when MyCount is 0.
            DownloadData.WriteReadCountNum(WriteRCout, port)
            Me.ProgressBar1.Visible = False
            Me.ProgressBar1.Visible = False
            Me.ProgressBar1.Value = 0
            ' MyCount tells LoadPtimetoDGVW how many of the newest rows to show.
            LoadPtimetoDGVW(MyCount)

            MsgBox(rm.getstring("str23") & rm.getstring("str24") & ":" & MyCount, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, rm.getstring("str15"))
        End If

    End Sub

    ''' <summary>
    ''' Shows PatrolTime rows whose ids lie within nums of the current max(id), with nums capped at
    ''' 20000. Example: max id 150000 and nums 25000 become a cap of 20000 and the filter id &gt;
    ''' 130000; gaps in ids mean fewer rows.
    ''' </summary>
    Sub LoadPtimetoDGVW(ByVal nums As Long)
        Dim rs As New Recordset
        Dim mydatestr As String
        Dim sPtime As String
        Dim ptime2 As String
        Dim TemStr As Object
        Dim maxNum As Long
        Dim mpNum As Long

        If nums > 20000 Then
            nums = 20000
        End If
        sPtime = "select max(id) as ida from PatrolTime"
        rs.Open(sPtime, conn, 1, 1)

        If rs.RecordCount > 0 Then
            maxNum = rs.Fields("ida").Value

        End If
        mpNum = maxNum - nums
        rs.Close()

        Dim dsql1 As String
        Dim BrnName As String

        TemStr = rm.getstring("str20")

        ' The same query goes into TextBox1, which the next steps execute, and into myReportStr1.
        Me.TextBox1.Text = " SELECT  patroltime.id ,   patroltime.addcardnum, format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss'), patroltime.PmanName as pmancardname,patroltime.machinenumber as machinenumber  From  patroltime   where     patroltime.id> " & mpNum & " order by patroltime.id"
        myReportStr1 = " SELECT  patroltime.id ,   patroltime.addcardnum, format(patroltime.patroltime,'yyyy-MM-dd HH:mm:ss'), patroltime.PmanName as pmancardname,patroltime.machinenumber as machinenumber  From  patroltime   where     patroltime.id> " & mpNum & " order by patroltime.id"
        rs.Open(Me.TextBox1.Text, conn, 1, 1)
        ' An empty result only shows a notice; the grid is still cleared and rebound to the empty
        ' table.
        If rs.RecordCount = 0 Then
            MsgBox(rm.getstring("str51"), MsgBoxStyle.Information, rm.getstring("str30"))
        End If
        rs.Close()
        Me.DataGridView1.Columns.Clear()
        Dim Command As New OleDbCommand
        Dim Adapter As New OleDbDataAdapter
        Dim MyDataSet As New DataSet
        Dim Connection As New OleDbConnection(constr)
        Connection.Open()
        Command.CommandText = Me.TextBox1.Text
        Command.Connection = Connection
        Me.DataGridView1.DataSource = Nothing
        Adapter = New OleDbDataAdapter(Command)
        Dim dt As New DataTable
        Adapter.Fill(dt)
        DataGridView1.DataSource = dt


        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.RowHeadersWidth = 20
        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).Width = 120
        DataGridView1.Columns(2).Width = 120
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).Width = 100
        DataGridView1.Columns(3).ReadOnly = True
        DataGridView1.Columns(2).ReadOnly = True

        DataGridView1.Columns(0).ReadOnly = True

        ' Column 0 holds patroltime.id until the loop below replaces each cell with its 1-based
        ' row number.
        DataGridView1.Columns(0).HeaderText = rm.getstring("str9")
        DataGridView1.Columns(1).HeaderText = rm.getstring("str11")
        DataGridView1.Columns(2).HeaderText = rm.getstring("str12")
        DataGridView1.Columns(3).HeaderText = rm.getstring("str13")
        DataGridView1.Columns(4).HeaderText = rm.getstring("str14")

        ' Columns then resize to their displayed cells, which can override the widths set above.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        Connection.Close()

        Dim j1 As Integer
        For j1 = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(j1).Cells(0).Value = j1 + 1


        Next
    End Sub

    ''' <summary>
    ''' Writes v(0) through v(UBound(v) - 1), one per line, to R plus a yyMMddHHmmss stamp and .txt
    ''' in the startup folder; the file opens in append mode, so two calls in the same second add to
    ''' one file.
    ''' </summary>
    Private Sub SaveTxtV31(ByVal v() As String)
        '获取当前执行路径
        Dim sFileContent As String = ""
        Dim fileName As String
        Dim sPath As String = Application.StartupPath
        fileName = sPath & "\R" + Format(Now, "yyMMddHHmmss") + ".txt"

        '保存文件
        If (Not String.IsNullOrEmpty(fileName)) Then
            Dim sW As StreamWriter = New StreamWriter(fileName, True)

            For i = 0 To UBound(v) - 1
                sW.WriteLine(v(i))
            Next
            sW.Close()
        End If
    End Sub


End Class
