' Sets and reads back a serial device's 72 alarm slots, and fills a route drop-down from the
' database. On load the form formats the time pickers in GroupBox1 as 24-hour HH:mm spinners. It
' also builds two parallel lists, mDtp and mChk, whose index i stands for slot i+1 in both
' buttons' frames. Button1 writes every slot's enabled flag, hour and minute as CRC-terminated
' frames and waits for a reply after each; Button2 requests each slot in turn and copies valid
' replies into the matching checkbox and picker. Both need GetDevicePort to find a device and
' firmware to be V3, and both close the port and stop at the first reply shorter than five bytes.
Imports ADODB
Imports System.IO.Ports

Partial Public Class FrmAlarmClock
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DateTimePicker73 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Adds one item per route row to CmbRoute, pairing RouteId with routename, then shows the
    ''' first item's text; any error in the query or field reads jumps to Err1 and is shown in a
    ''' message box.
    ''' </summary>
    Public Sub LoadRoutename()

        On Error GoTo Err1
        Dim sql As String
        Dim rs As New Recordset
        sql = "select * from route"
        rs.Open(sql, conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim i As Integer
        If rs.RecordCount > 0 Then
            ' The loop counts by RecordCount rather than testing EOF, so it moves through exactly
            ' that many rows.
            For i = 0 To rs.RecordCount - 1
                CmbRoute.Items.Add(New ConnDB.item(rs.Fields("RouteId").Value, rs.Fields("routename").Value))
                rs.MoveNext()
            Next
        End If
        ' After a completed For loop i equals RecordCount, so three routes leave i at 3, while i =
        ' 0 means no rows were added and Item(0) below would not exist.
        If i = 0 Then
            Exit Sub
        End If
        ' TryCast yields Nothing instead of throwing if item 0 is not a ConnDB.item.
        Dim it As ConnDB.item = TryCast(CmbRoute.Items.Item(0), ConnDB.item)
        If Not it Is Nothing Then
            CmbRoute.Text = it.text
        End If

        rs.Close()
        Exit Sub
Err1:
        MsgBox(Err.Description)
        Exit Sub
    End Sub

    Private Sub FrmAlarmClock_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Centres the form: a 1080-pixel-high screen and a 600-pixel-high form give Top = 240.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        ' LoadRoutename handles its own errors, so a database failure shows a message but the
        ' pickers and lists below are still set up.
        LoadRoutename()

        Try
            ' Only direct children of GroupBox1 are changed; pickers placed in other containers
            ' keep their designer format and start time.
            For Each c As Control In GroupBox1.Controls
                Dim dtp As DateTimePicker = TryCast(c, DateTimePicker)
                If dtp IsNot Nothing Then
                    dtp.Format = DateTimePickerFormat.Custom
                    dtp.CustomFormat = "HH:mm"
                    dtp.ShowUpDown = True
                    dtp.Text = "00:00"
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Order matters: position i in mDtp must be the picker for slot i+1, because both buttons
        ' index these lists by slot number minus one.
        mDtp.Add(DateTimePicker1)
        mDtp.Add(DateTimePicker2)
        mDtp.Add(DateTimePicker3)
        mDtp.Add(DateTimePicker4)
        mDtp.Add(DateTimePicker5)
        mDtp.Add(DateTimePicker6)
        mDtp.Add(DateTimePicker7)
        mDtp.Add(DateTimePicker8)
        mDtp.Add(DateTimePicker9)
        mDtp.Add(DateTimePicker10)
        mDtp.Add(DateTimePicker11)
        mDtp.Add(DateTimePicker12)
        mDtp.Add(DateTimePicker13)
        mDtp.Add(DateTimePicker14)
        mDtp.Add(DateTimePicker15)
        mDtp.Add(DateTimePicker16)
        mDtp.Add(DateTimePicker17)
        mDtp.Add(DateTimePicker18)
        mDtp.Add(DateTimePicker19)
        mDtp.Add(DateTimePicker20)
        mDtp.Add(DateTimePicker21)
        mDtp.Add(DateTimePicker22)
        mDtp.Add(DateTimePicker23)
        mDtp.Add(DateTimePicker24)
        mDtp.Add(DateTimePicker25)
        mDtp.Add(DateTimePicker26)
        mDtp.Add(DateTimePicker27)
        mDtp.Add(DateTimePicker28)
        mDtp.Add(DateTimePicker29)
        mDtp.Add(DateTimePicker30)
        mDtp.Add(DateTimePicker31)
        mDtp.Add(DateTimePicker32)
        mDtp.Add(DateTimePicker33)
        mDtp.Add(DateTimePicker34)
        mDtp.Add(DateTimePicker35)
        mDtp.Add(DateTimePicker36)
        mDtp.Add(DateTimePicker37)
        mDtp.Add(DateTimePicker38)
        mDtp.Add(DateTimePicker39)
        mDtp.Add(DateTimePicker40)
        mDtp.Add(DateTimePicker41)
        mDtp.Add(DateTimePicker42)
        mDtp.Add(DateTimePicker43)
        mDtp.Add(DateTimePicker44)
        mDtp.Add(DateTimePicker45)
        mDtp.Add(DateTimePicker46)
        mDtp.Add(DateTimePicker47)
        mDtp.Add(DateTimePicker48)
        mDtp.Add(DateTimePicker49)
        mDtp.Add(DateTimePicker50)
        mDtp.Add(DateTimePicker51)
        mDtp.Add(DateTimePicker52)
        mDtp.Add(DateTimePicker53)
        mDtp.Add(DateTimePicker54)
        mDtp.Add(DateTimePicker55)
        mDtp.Add(DateTimePicker56)
        mDtp.Add(DateTimePicker57)
        mDtp.Add(DateTimePicker58)
        mDtp.Add(DateTimePicker59)
        mDtp.Add(DateTimePicker60)
        mDtp.Add(DateTimePicker61)
        mDtp.Add(DateTimePicker62)
        mDtp.Add(DateTimePicker63)
        mDtp.Add(DateTimePicker64)
        mDtp.Add(DateTimePicker65)
        mDtp.Add(DateTimePicker66)
        mDtp.Add(DateTimePicker67)
        mDtp.Add(DateTimePicker68)
        mDtp.Add(DateTimePicker69)
        mDtp.Add(DateTimePicker70)
        mDtp.Add(DateTimePicker71)
        mDtp.Add(DateTimePicker72)

        ' Built in the same 1-to-72 order as mDtp so the two lists stay aligned; a checkbox paired
        ' with the wrong picker would send or show the wrong slot's time.
        mChk.Add(CheckBox1)
        mChk.Add(CheckBox2)
        mChk.Add(CheckBox3)
        mChk.Add(CheckBox4)
        mChk.Add(CheckBox5)
        mChk.Add(CheckBox6)
        mChk.Add(CheckBox7)
        mChk.Add(CheckBox8)
        mChk.Add(CheckBox9)
        mChk.Add(CheckBox10)
        mChk.Add(CheckBox11)
        mChk.Add(CheckBox12)
        mChk.Add(CheckBox13)
        mChk.Add(CheckBox14)
        mChk.Add(CheckBox15)
        mChk.Add(CheckBox16)
        mChk.Add(CheckBox17)
        mChk.Add(CheckBox18)
        mChk.Add(CheckBox19)
        mChk.Add(CheckBox20)
        mChk.Add(CheckBox21)
        mChk.Add(CheckBox22)
        mChk.Add(CheckBox23)
        mChk.Add(CheckBox24)
        mChk.Add(CheckBox25)
        mChk.Add(CheckBox26)
        mChk.Add(CheckBox27)
        mChk.Add(CheckBox28)
        mChk.Add(CheckBox29)
        mChk.Add(CheckBox30)
        mChk.Add(CheckBox31)
        mChk.Add(CheckBox32)
        mChk.Add(CheckBox33)
        mChk.Add(CheckBox34)
        mChk.Add(CheckBox35)
        mChk.Add(CheckBox36)
        mChk.Add(CheckBox37)
        mChk.Add(CheckBox38)
        mChk.Add(CheckBox39)
        mChk.Add(CheckBox40)
        mChk.Add(CheckBox41)
        mChk.Add(CheckBox42)
        mChk.Add(CheckBox43)
        mChk.Add(CheckBox44)
        mChk.Add(CheckBox45)
        mChk.Add(CheckBox46)
        mChk.Add(CheckBox47)
        mChk.Add(CheckBox48)
        mChk.Add(CheckBox49)
        mChk.Add(CheckBox50)
        mChk.Add(CheckBox51)
        mChk.Add(CheckBox52)
        mChk.Add(CheckBox53)
        mChk.Add(CheckBox54)
        mChk.Add(CheckBox55)
        mChk.Add(CheckBox56)
        mChk.Add(CheckBox57)
        mChk.Add(CheckBox58)
        mChk.Add(CheckBox59)
        mChk.Add(CheckBox60)
        mChk.Add(CheckBox61)
        mChk.Add(CheckBox62)
        mChk.Add(CheckBox63)
        mChk.Add(CheckBox64)
        mChk.Add(CheckBox65)
        mChk.Add(CheckBox66)
        mChk.Add(CheckBox67)
        mChk.Add(CheckBox68)
        mChk.Add(CheckBox69)
        mChk.Add(CheckBox70)
        mChk.Add(CheckBox71)
        mChk.Add(CheckBox72)
    End Sub

    ''' <summary>
    ''' Pushes the state of all 72 rows on the form to the device, one frame and one reply per slot.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Ports As New SerialPort
        Dim device As String = GetDevicePort(Ports)
        ' An empty port name means no device was found; Device Manager is opened so the USB
        ' connection can be checked, and nothing is sent.
        If device = "" Then
            System.Windows.Forms.MessageBox.Show("连接失败，请检查USB数据线是否正常连接?", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Process.Start("devmgmt.msc")
            Exit Sub
        End If

        Dim frm As New FrmDownData
        ' Any firmware value other than V3 gets an error message and the port is never opened.
        If firmware = "V3" Then
            If Not OpenPortV3(Ports, device) Then
                MsgBox("端口打开失败")
                Exit Sub
            End If

            Dim j As Int64
            Dim dx As Byte
            Dim lx As Byte
            Dim i, n As Integer


            Dim strTime As String = 0
            Dim strLocalNo As String = 0
            Dim mArr(1) As String
            Dim strqty As String = ""
            Dim buff(0) As Byte
            ProgressBar1.Visible = True
            ' Maximum 71 matches the last loop index, so the bar is full when slot 72 is sent.
            ProgressBar1.Maximum = 71

            For i = 0 To 71

                ProgressBar1.Value = i
                ' Every slot is written on each click: checked slots get their time and unchecked
                ' ones are cleared, so the device ends up mirroring all 72 rows of the form.
                If mChk(i).Checked = True Then
                    ' Splitting "07:30" gives "07" and "30"; Hex turns each decimal string into
                    ' "7" and "1E", and CByte reads them back as 7 and 30, so hour and minute go
                    ' out as plain byte values.
                    mArr = Split(mDtp(i).text, ":")
                    ReDim sEnd(7)
                    ' Bytes 0 to 3 are the fixed header F0, address 01, command 05 and length 04,
                    ' followed by four data bytes: slot number i+1, enabled flag 1, hour and
                    ' minute.
                    sEnd(0) = &HF0
                    sEnd(1) = &H1
                    sEnd(2) = &H5
                    sEnd(3) = &H4
                    sEnd(4) = CByte(" &H" & Hex(i + 1))
                    sEnd(5) = &H1
                    sEnd(6) = CByte("&H" & Hex(mArr(0)))
                    sEnd(7) = CByte("&H" & Hex(mArr(1)))
                    ' The CRC covers only the eight bytes before it is appended. A CRC of &H1234
                    ' gives dx = &H12 and lx = &H34, so the frame ends 34 12, low byte first.
                    j = CRC_CCITT(sEnd)
                    dx = (j And &HFF00&) \ 256 And 255
                    lx = j And 255
                    ReDim Preserve sEnd(9)
                    sEnd(8) = CByte("&H" & Hex(lx))
                    sEnd(9) = CByte("&H" & Hex(dx))
                    Ports.Write(sEnd, 0, 10)
                    Dim time As Double = 100
                    ' The pause gives the device time to answer before BytesToRead is sampled; too
                    ' short a wait can see only part of a reply and trip the five-byte check.
                    TimeDelay(time)
                    n = Ports.BytesToRead
                    ' Fewer than five bytes is treated as a lost link: the port is closed and the
                    ' remaining slots are not written, so the device may be left with a mix of old
                    ' and new alarms.
                    If n < 5 Then
                        Ports.DiscardInBuffer()
                        Ports.Close()
                        MsgBox("通讯中断")
                        Exit Sub
                    End If
                    ReDim buff(n - 1)
                    Ports.Read(buff, 0, n)
                    ' The reply's CRC is computed with CRC_CCITT_YZ and compared with its last two
                    ' bytes in the same low-then-high order as the sent frame.
                    j = CRC_CCITT_YZ(buff)
                    dx = (j And &HFF00&) \ 256 And 255
                    lx = j And 255
                    If Hex(lx) = Hex(buff(n - 2)) And Hex(dx) = Hex(buff(n - 1)) Then
                    Else
                    End If
                    ' Leftover bytes are dropped so they cannot be read as part of the next slot's
                    ' reply.
                    Ports.DiscardInBuffer()
                Else
                    ReDim sEnd(7)
                    sEnd(0) = &HF0
                    sEnd(1) = &H1
                    sEnd(2) = &H5
                    sEnd(3) = &H4
                    sEnd(4) = CByte(" &H" & Hex(i + 1))
                    ' An unchecked slot is sent with flag, hour and minute all zero.
                    sEnd(5) = &H0
                    sEnd(6) = &H0
                    sEnd(7) = &H0
                    j = CRC_CCITT(sEnd)
                    dx = (j And &HFF00&) \ 256 And 255
                    lx = j And 255
                    ReDim Preserve sEnd(9)
                    sEnd(8) = CByte("&H" & Hex(lx))
                    sEnd(9) = CByte("&H" & Hex(dx))
                    Ports.DiscardInBuffer()
                    Ports.Write(sEnd, 0, 10)
                    Dim time As Double = 100
                    TimeDelay(time)
                    n = Ports.BytesToRead
                    If n < 5 Then
                        Ports.DiscardInBuffer()
                        Ports.Close()
                        MsgBox("通讯中断")
                        Exit Sub
                    End If
                    ReDim buff(n - 1)
                    Ports.Read(buff, 0, n)
                    j = CRC_CCITT_YZ(buff)
                    dx = (j And &HFF00&) \ 256 And 255
                    lx = j And 255
                    If Hex(lx) = Hex(buff(n - 2)) And Hex(dx) = Hex(buff(n - 1)) Then
                    Else
                    End If
                    Ports.DiscardInBuffer()
                End If
            Next
            ' Reaching here means every one of the 72 slots got a reply of at least five bytes.
            ProgressBar1.Visible = False
            Ports.DiscardInBuffer()
            Ports.Close()
            System.Windows.Forms.MessageBox.Show("设置完成", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            System.Windows.Forms.MessageBox.Show("当前设备不支持此功能?", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Reads the 72 alarm slots back from the device into the checkboxes and pickers, one request
    ''' and reply per slot.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Ports As New SerialPort
        Dim device As String = GetDevicePort(Ports)
        If device = "" Then
            System.Windows.Forms.MessageBox.Show("连接失败，请检查USB数据线是否正常连接?", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Process.Start("devmgmt.msc")
            Exit Sub
        End If

        Dim frm As New FrmDownData
        If firmware = "V3" Then
            If Not OpenPortV3(Ports, device) Then
                MsgBox("端口打开失败")
                Exit Sub
            End If
            Dim j As Int64
            Dim dx As Byte
            Dim lx As Byte
            Dim n As Integer

            Dim j1 As Integer = 0
            Dim strNum As String = ""
            Dim strLine As String = ""
            Dim strqty As String = ""
            Dim strtime As String = ""

            ProgressBar1.Visible = True
            ' Maximum is 72 because j1 is raised before the bar is set, so it runs from 1 to 72.
            ProgressBar1.Maximum = 72
            Do
                ' The request is F0, 01, command 04, length 1 and the slot number, seven bytes
                ' once the CRC is added; the array is re-sized each pass because it is grown to
                ' seven below.
                ReDim sEnd(4)
                j1 = j1 + 1
                ProgressBar1.Value = j1
                sEnd(0) = &HF0  '效验码
                sEnd(1) = &H1   '地址码
                sEnd(2) = &H4   '命令
                sEnd(3) = &H1   '数据长度
                ' Hex then CByte round-trips the slot number, so slot 12 becomes "C" and is sent
                ' as the byte 12.
                sEnd(4) = CByte("&H" & Hex(j1)) '数据
                j = CRC_CCITT(sEnd)
                dx = (j And &HFF00&) \ 256 And 255
                lx = j And 255
                ReDim Preserve sEnd(6)
                sEnd(5) = CByte("&H" & Hex(lx))
                sEnd(6) = CByte("&H" & Hex(dx))
                Ports.DiscardInBuffer()
                Ports.Write(sEnd, 0, 7)
                Dim time As Double = 50
                ' Replies to a read are given 50 here, half the wait used when writing.
                TimeDelay(time)
                n = Ports.BytesToRead
                If n < 5 Then
                    Ports.DiscardInBuffer()
                    Ports.Close()
                    MsgBox("通讯中断")
                    Exit Sub
                End If
                ' buff is declared inside the loop, so each reply gets a fresh array sized to
                ' exactly what arrived.
                Dim buff(n - 1) As Byte
                Ports.Read(buff, 0, n)
                j = CRC_CCITT_YZ(buff)
                dx = (j And &HFF00&) \ 256 And 255
                lx = j And 255
                If Hex(lx) = Hex(buff(n - 2)) And Hex(dx) = Hex(buff(n - 1)) Then

                    ' Reply bytes 4 to 7 hold slot number, line, hour and minute; each is written
                    ' as two hex digits, so the byte 7 becomes "07" before HexToDec.
                    strNum = IIf(Len(Hex(buff(4))) > 1, Hex(buff(4)), "0" & Hex(buff(4)))
                    strLine = IIf(Len(Hex(buff(5))) > 1, Hex(buff(5)), "0" & Hex(buff(5)))
                    strqty = IIf(Len(Hex(buff(6))) > 1, Hex(buff(6)), "0" & Hex(buff(6)))
                    strtime = IIf(Len(Hex(buff(7))) > 1, Hex(buff(7)), "0" & Hex(buff(7)))

                    ' Only replies whose line byte is 1 update the form; any other slot keeps its
                    ' checkbox and picker as they were, so earlier values are not cleared.
                    If HexToDec(strLine) = 1 Then      '第一设备
                        ' The slot number from the reply, not j1, picks the row, so slot 1 lands
                        ' at index 0.
                        mChk(HexToDec(strNum) - 1).Checked = True
                        ' Hour 13 and minute 45 give "13:45" for CDate.
                        ' The text is given in the pickers' own HH:mm format, the one Mono parses.
                        mDtp(HexToDec(strNum) - 1).text = Format(CDate(HexToDec(strqty) & ":" & HexToDec(strtime)), "HH:mm")
                    End If
                Else
                    ' A CRC mismatch is reported for that slot and the loop goes on to the next
                    ' one.
                    MsgBox("校验码错误")
                End If

                Ports.DiscardInBuffer()
            Loop Until j1 = 72
            ProgressBar1.Visible = False
            Ports.Close()
            System.Windows.Forms.MessageBox.Show("读取完成", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            System.Windows.Forms.MessageBox.Show("当前设备不支持此功能?", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
