' Loads patrol records exported from a device into a grid and writes them to the patroltime table,
' and clears the record store on a device over a serial port. Readtxt parses the chosen file,
' resolves the device through OpenMachineInfo, looks up each card and fills DataGridView1, then
' hands off to CmdSaveRecord. CmdSaveRecord reads the rows back by column position, so the seven
' columns (sequence, name, card number, time, user, device, card id) are the contract between the
' two. Button2_Click finds the device port and picks DeleteDeviceRcd or Dellog by the firmware
' value. All database work goes through the shared conn connection with ADODB recordsets.
Imports System.Data.OleDb
Imports System.IO
Imports ADODB
Imports System.IO.Ports
Imports System.Threading
Partial Public Class FrmDownData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared as Object, so each getstring call is late-bound; it supplies the localized message
    ''' texts such as str15, str25 and str26.
    ''' </summary>
    Dim rm As Object = New System.Resources.ResourceManager("quadano.FrmDownData", System.Reflection.Assembly.GetExecutingAssembly())

    ''' <summary>
    ''' The file is split on CRLF. Entry 0 is not read, entry 1 gives the device number, and entries
    ''' 2 onward are records whose first 19 characters are the timestamp and whose rest is the card
    ''' number. A file with no CRLF gives j1 = 0, and nothing is done.
    ''' </summary>
    Private Sub Readtxt()

        Dim j As Integer

        Dim icount As Integer = 0
        Dim strSaveInf As String
        Dim sz As Integer
        Dim stDate, stCardID, stBooth, stCardName As String
        Dim j1 As Integer
        Dim sqlsite As String

        Dim str20, DeviceId, GateNumber As String
        Dim cardname As String
        Dim CardType As Integer
        Dim s As String = ""

        Dim names As New OpenFileDialog
        names.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        names.Filter = "(*.rcd)|*.rcd| (*.txt)|*.txt| All file(*.*)|*.*"
        names.InitialDirectory = Application.StartupPath

        ' Cancelling the dialog leaves s empty, which returns before any file is read.
        If names.ShowDialog(Me) = DialogResult.OK Then
            str20 = names.FileName()
            s = str20
        End If
        If s = "" Then
            Return
        End If
        TextBox2.Text = s

        Dim read As New StreamReader(s)
        Dim Text As String = read.ReadToEnd()
        read.Close()
        Dim DBARR() As String = Split(Text, vbCrLf)
        j1 = UBound(DBARR)
        Dim rd As New Recordset
        Dim slin As String

        If j1 = 0 Then
            Exit Sub
        End If


        Dim admin As Object
        Dim stUserID As String
        stUserID = "admin"
        ' admin starts as the cardid of the card named Admin and stUserID as "admin". Both are
        ' replaced whenever a later record hits a card of type 2.
        sqlsite = "select cardid from pmaninfo where cardname='Admin'"

        rd.Open(sqlsite, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        If rd.RecordCount > 0 Then

            admin = rd.Fields("cardid").Value

        End If
        rd.Close()

        Dim sDeviceID As String
        sz = 0
        sDeviceID = ""
        Dim grid As Integer
        sDeviceID = Chan((DBARR(1)), False)
        OpenMachineInfo(rd, sDeviceID)
        If rd.RecordCount = 0 Then      '如果设备编号在数据库不存在，则归入默认设备，名称以设备编号命名
            rd.Close()
            ' An unknown device number opens the machine-add dialog with the number prefilled as
            ' both number and name. The lookup is repeated afterwards, and if the device still is
            ' not there, GateNumber becomes grid=-1.
            Dim FrmMachineAdd1 As New FrmMachineAdd
            FrmMachineAdd1.btnAdd.Visible = True
            FrmMachineAdd1.TxtMachineNumber.Text = sDeviceID
            FrmMachineAdd1.TxtMachineName.Text = sDeviceID
            FrmMachineAdd1.ShowDialog()
            OpenMachineInfo(rd, sDeviceID)
            If rd.RecordCount > 0 Then

                DeviceId = sDeviceID
                GateNumber = "grid=" & rd.Fields("Grid").Value.ToString()
            Else
                GateNumber = "grid=-1"
            End If
            rd.Close()
        Else
            For r = 1 To rd.RecordCount
                cardname = rd.Fields("MachineName").Value
                DeviceId = sDeviceID
                Select Case r
                    Case 1

                    Case Is > 1

                End Select
                rd.MoveNext()
            Next
            rd.Close()
        End If


        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        sz = 0
        stDate = ""
        strSaveInf = ""
        ProgressBar1.Maximum = j1
        ProgressBar1.Visible = True


        ' The form stays disabled while records are processed and saved, and is re-enabled at the
        ' end.
        Me.Enabled = False
        For j = 2 To j1
            Thread.Sleep(1)
            ProgressBar1.Value = j
            slin = Chan((DBARR(j)), False)
            ' Example: a line of 19 timestamp characters followed by 12345678 gives stDate the
            ' timestamp and strSaveInf "12345678". Mid from 20 takes everything after, so trailing
            ' characters stay in the card number.
            stDate = Strings.Left(slin, 19)
            strSaveInf = Strings.Mid(slin, 20)

            ' The card number is looked up in both cardinfo and pmaninfo. Doubling single quotes
            ' keeps a quote in the card number from ending the literal.
            sqlsite = "select CardNum ,cardName,CardType ,cardId,GRID  from cardinfo where cardnum='" & Replace(strSaveInf, "'", "''") & "' " & _
                      "   union select CardNum ,cardName,CardType ,cardId,GRID  from pmaninfo where cardnum='" & Replace(strSaveInf, "'", "''") & "' "

            rd.Open(sqlsite, conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            If rd.RecordCount = 0 Then
                stCardID = strSaveInf
                stCardName = ""
                stBooth = "0"
                CardType = 1

                ' An unknown card counts as an ordinary record (type 1, booth "0") unless its
                ' number is not exactly 8 characters or is all zeros. In that case it becomes type
                ' 3 and is left out of the grid, so an unknown "1234567" is dropped while an
                ' unknown "12345678" is listed.
                If Strings.Len(strSaveInf) <> 8 Or strSaveInf = "00000000" Then
                    stCardName = ""
                    stBooth = ""
                    CardType = 3
                End If
                rd.Close()
            Else

                stCardName = rd.Fields("cardname").Value.ToString()
                stCardID = strSaveInf
                CardType = rd.Fields("CardType").Value
                stBooth = CStr(rd.Fields("cardid").Value)
                grid = rd.Fields("Grid").Value
                ' A type 2 card is not listed itself. It sets the user name written on every
                ' following type 1 row until the next type 2 card.
                If CardType = 2 Then
                    stUserID = rd.Fields("cardname").Value
                    admin = rd.Fields("cardid").Value
                End If
                rd.Close()

            End If

            ' Only type 1 rows reach the grid, numbered from 1 through icount. Cell 6 holds the
            ' cardid, which CmdSaveRecord stores as Routeid.
            If CardType = 1 Then
                str20 = rm.getstring("str20")

                DataGridView1.Rows.Add()
                icount = icount + 1
                Dim adding As Integer = DataGridView1.Rows.Count - 1

                DataGridView1.Rows(adding).Cells(0).Value = icount
                DataGridView1.Rows(adding).Cells(1).Value = stCardName
                DataGridView1.Rows(adding).Cells(2).Value = strSaveInf
                DataGridView1.Rows(adding).Cells(3).Value = stDate
                DataGridView1.Rows(adding).Cells(4).Value = stUserID
                DataGridView1.Rows(adding).Cells(5).Value = sDeviceID
                DataGridView1.Rows(adding).Cells(6).Value = stBooth

            End If
        Next

        ProgressBar1.Visible = False
        ' Saving runs only when at least one row was added.
        If icount > 0 Then
            txtDeviceNumber.Text = sDeviceID
            txtRecordNumber.Text = icount
            DataGridView1.Refresh()

            CmdSaveRecord()
        End If
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Recordset is a reference type, so the ByVal rd still opens the caller's recordset, which the
    ''' caller must close. The parameter size is kept at least 1 so that an empty machine number
    ''' still gets a valid parameter.
    ''' </summary>
    Private Sub OpenMachineInfo(ByVal rd As Recordset, ByVal machineNumber As String)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = conn
        cmd.CommandText = "select MachineName,grid from MachineInfo where MachineNumber = ?"
        cmd.Parameters.Append(cmd.CreateParameter("MachineNumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(machineNumber)), machineNumber))
        rd.Open(cmd, Type.Missing, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
    End Sub

    ''' <summary>
    ''' Reads every grid row back by column position, inserts it into patroltime, and reports how
    ''' many inserts succeeded.
    ''' </summary>
    Private Sub CmdSaveRecord()
        Dim id As String = ""
        Dim i As Long
        ' A failing statement is skipped and the loop goes on with the next row. rds counts every
        ' insert that succeeded.
        On Error Resume Next
        Dim state As String
        Dim CardNumber, Cardname, stcardid, updName As String
        Dim CardTime As Date
        Dim DeviceNameee As Long
        Dim Grid As Integer
        Dim rds As Integer = 0
        Dim sqltext As String
        Dim rd As New Recordset
        Dim sqlDate As String
        ProgressBar1.Visible = True
        ProgressBar1.Maximum = DataGridView1.Rows.Count
        If MySql = "SQL" Then
            sqlDate = "select patroltime from patroltime where patroltime = ' "
            updName = " '  and"
        Else
            sqlDate = "select patroltime from patroltime where patroltime = # "
            updName = " #  and"
        End If

        For i = 0 To DataGridView1.Rows.Count - 1
            Dim lngCreateTime As Double = 0
            TimeDelay(lngCreateTime)
            ' Maximum is the row count and i stops one below it, so Value stays in range.
            ProgressBar1.Value = i
            ' Clearing here keeps an error from an earlier row from blocking this one.
            Err.Clear()
            CardNumber = DataGridView1.Rows(i).Cells(2).Value
            CardTime = DataGridView1.Rows(i).Cells(3).Value
            Cardname = DataGridView1.Rows(i).Cells(4).Value
            ' The device value must convert to Long. A non-numeric value raises an error, which
            ' Resume Next passes over, and the check below then skips the insert for that row.
            DeviceNameee = DataGridView1.Rows(i).Cells(5).Value
            stcardid = CStr(0)

            Grid = 0
            state = DataGridView1.Rows(i).Cells(6).Value
            ' stcardid is set to "0" just above, so this branch runs for every row.
            If stcardid <> "" Then
                Dim State2 As Integer = 1
                ' The time is written as yyyy-MM-dd HH:mm:ss text, and the card number and user
                ' name have their quotes doubled. Device number, Grid 0, status 1 and the cell 6
                ' value go in unquoted.
                sqltext = "insert into patroltime ([patroltime],[addcardNum],[PmanName],[MachineNumber],[Addcardid],[Pmanid],StatusNameId,Routeid) values('" & Format(CardTime, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(CardNumber, "'", "''") & "','" & Replace(Cardname, "'", "''") & "'," & DeviceNameee & "," & stcardid & _
                    "," & Grid & "," & _
                                             State2 & "," & state & ")"
                ' The first check skips the insert when reading the row failed. The second counts
                ' the row only if Execute raised no error.
                If Err.Number = 0 Then conn.Execute(sqltext)
                If Err.Number = 0 Then rds += 1
            End If
        Next
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        MsgBox(rm.getstring("str23") & rm.getstring("str24") & ":" & rds, MsgBoxStyle.Information, rm.getstring("str15"))
    End Sub

    ''' <summary>
    ''' Example: at width 800 with DataGridView1.Left at 200, the grid and the progress bar both
    ''' become 580 pixels wide, leaving a 20-pixel margin. Label7 sits on the progress bar's row,
    ''' offset past the group box by half the bar's width.
    ''' </summary>
    Private Sub FrmDownData_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        DataGridView1.Width = Me.Width - DataGridView1.Left - 20
        DataGridView1.Height = Me.Height - 60

        GroupBox1.Height = Me.Height - 50
        ProgressBar1.Width = Me.Width - DataGridView1.Left - 20
        ProgressBar1.Top = Me.Height - 55
        Label7.Top = ProgressBar1.Top
        Label7.Left = ProgressBar1.Width / 2 + GroupBox1.Width
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '  下载操作记录     

        Me.Focus()       ''' 强制刷新界面
        Dim sp As New System.IO.Ports.SerialPort
        Dim TestUsbPort1 As String

        ' After the user confirms, the port search runs. The port name is shown from its fourth
        ' character, so "COM3" shows as "3", while the full name is kept in usbport.Tag.
        If MsgBox(rm.getstring("str40"), MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "") = MsgBoxResult.No Then
            Exit Sub
        End If
        TestUsbPort1 = ""
        Me.Enabled = False
        TestUsbPort1 = GetDevicePort(sp)
        If TestUsbPort1 = "" Then
            System.Windows.Forms.MessageBox.Show(rm.getstring("str18"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Enabled = True
            Exit Sub
        Else
            usbport.Tag = TestUsbPort1
            usbport.Text = Strings.Mid(TestUsbPort1, 4)
        End If
        Dim delstatus As Boolean
        ' V3 firmware is cleared with DeleteDeviceRcd and other firmware with Dellog. Either way,
        ' str25 is shown on success and str26 on failure.
        If firmware = "V3" Then
            delstatus = DeleteDeviceRcd(TestUsbPort1)
            If delstatus = False Then
                MsgBox(rm.getstring("str26"), 48, rm.getstring("str15"))
            Else
                MsgBox(rm.getstring("str25"), 48, rm.getstring("str15"))
            End If

        Else

            If Dellog(sp, usbport.Tag) Then

                MsgBox(rm.getstring("str25"), MsgBoxStyle.Information, rm.getstring("str15"))
            Else
                MsgBox(rm.getstring("str26"), MsgBoxStyle.Exclamation, rm.getstring("str15"))
            End If

        End If
        ' This also re-enables the form when DeleteDeviceRcd returned early with it disabled.
        Me.Enabled = True
    End Sub


    ''' <summary>
    ''' Sends one delete command frame and returns True only when a reply arrives with a valid CRC
    ''' and the code 02 07. An open failure, a timeout, a bad CRC or any other code returns False,
    ''' with the port closed in each case after it was opened.
    ''' </summary>
    Public Function DeleteDeviceRcd(ByVal testusbport As String) As Boolean
        Dim sp As New System.IO.Ports.SerialPort

        Dim ret As Boolean
        Dim usbport As String
        Dim byte_readS() As Byte
        Dim Crc0 As Byte
        Dim i, j As Integer
        Dim CRCValue As Long
        Dim Crc1 As Byte
        Dim sReadFlag As String
        Dim tempc As Integer

        Dim bytestr As String
        Dim ibytestr As Integer
        ret = False

        usbport = testusbport
        For ii = 1 To 1
            If OpenPortV3(sp, usbport) = False Then
                Return False
            End If
            ' sEnd is not local, so the frame is rebuilt here on every call.
            ReDim sEnd(3)

            sEnd(0) = &HF0
            sEnd(1) = 1
            sEnd(2) = &H7
            sEnd(3) = 0
            ' The CRC is split into high byte Crc0 and low byte Crc1 and appended low byte first.
            ' For example, a CRC of &H1234 gives &H34 then &H12. The CByte/Hex round trip returns
            ' the same byte value.
            CRCValue = CRC_CCITT(sEnd)
            Crc0 = (CRCValue And &HFF00&) \ &H100 And 255
            Crc1 = CRCValue And 255

            ReDim Preserve sEnd(5)

            sEnd(4) = CByte("&H" & Hex(Crc1))
            sEnd(5) = CByte("&H" & Hex(Crc0))

            ' Discarding first keeps leftover input from mixing with the reply read below.
            sp.DiscardInBuffer()
            sp.Write(sEnd, 0, 6)

            tempc = 0            '用来记下循环次数
            sReadFlag = ""
            Me.Enabled = False
ReWait:
            ' Polls after each TimeDelay(100) until at least 5 bytes are waiting. Reaching 200
            ' polls with fewer bytes counts as no response.
            TimeDelay(100)

            ibytestr = sp.BytesToRead()
            If ibytestr < 5 Then
                tempc = tempc + 1           '计到200，表示蓝牙没反映
                If tempc <> 200 Then
                    GoTo ReWait
                End If
            Else
                ReDim byte_readS(ibytestr - 1)
                sp.Read(byte_readS, 0, ibytestr)
                TextBox1.Text = TextBox1.Text & "接收内容:"
                For i = 0 To ibytestr - 1
                    bytestr = Hex(byte_readS(i))

                    ' Each received byte is logged as two hex digits.
                    TextBox1.AppendText(IIf(Len(bytestr) > 1, bytestr, "0" & bytestr) & " ")
                Next
                ' The CRC_CCITT_YZ result over the received buffer must match the buffer's last
                ' two bytes, low byte then high.
                CRCValue = CRC_CCITT_YZ(byte_readS)
                Crc0 = (CRCValue And &HFF00&) \ &H100 And 255
                Crc1 = CRCValue And 255

                If Hex(Crc1) = Hex(byte_readS(ibytestr - 2)) _
                        And Hex(Crc0) = Hex(byte_readS(ibytestr - 1)) Then

                    ' Bytes 1 and 2 are padded to two hex digits each, so &H2 and &H7 become
                    ' "0207".
                    sReadFlag = IIf(Len(Hex(byte_readS(1))) > 1, Hex(byte_readS(1)), "0" & Hex(byte_readS(1))) & _
                                IIf(Len(Hex(byte_readS(2))) > 1, Hex(byte_readS(2)), "0" & Hex(byte_readS(2)))
                    If sReadFlag = "0207" Then     ''' 0207表示正确信息

                        j = j + 1

                    Else
                        sp.DiscardInBuffer()
                        sp.Close()
                        Return False
                    End If

                Else
                    sp.DiscardInBuffer()
                    sp.Close()
                    Return False
                End If
            End If
            ' Timeout path: the loop above ended without enough bytes, so the port is closed and
            ' the call fails.
            If tempc = 200 Then
                sp.DiscardInBuffer()
                sp.Close()
                Return False
            End If
            Me.Enabled = True
            sp.DiscardInBuffer()
            sp.Close()
        Next
        Return True
    End Function
End Class
