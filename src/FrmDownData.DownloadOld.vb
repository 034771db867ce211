' Downloads the record log from a wand over a serial port, matches each record against the card
' tables in the database and lists the matches in DataGridView1. SerialPortdownLogFromDevice runs
' first and fills the shared Jla buffer and DFlag. downData_md or downData_md_xt then reads Jla
' from slot 4 on, finds the wand's MachineInfo row (opening FrmMachineAdd when there is none),
' fills the grid, can delete the device log and saves through CmdSaveRecord. Each run ends by
' resetting DFlag and Jla. SaveTxt writes the raw buffer to a .rcd file, with every line shifted
' by Chan.
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Data
Imports System.Data.OleDb
Imports System.Threading
Imports System.ComponentModel

Partial Public Class FrmDownData
    Inherits System.Windows.Forms.Form

    Private SerialPort1 As SerialPort
    Private machnums As String
    ''' <summary>
    ''' Counts every reply to command 32, including skipped empty slots, and drives ProgressBar1
    ''' during the download.
    ''' </summary>
    Private cslng1 As Long
    ''' <summary>
    ''' Download buffer, filled by SerialPortdownLogFromDevice. Slot 0 holds the record count the
    ''' wand reports and slot 1 its machine number. Records start at slot 4, and slots 2 and 3 are
    ''' not written here. It is re-dimensioned to 60001 empty slots after each download.
    ''' </summary>
    Private Jla(60000) As String

    Friend WithEvents Label6 As System.Windows.Forms.Label

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DataGridView1.Rows.Clear()
        Readtxt()
    End Sub
    ''' <summary>
    ''' Variant for 8-character card numbers. Every card lookup covers the whole of cardinfo and
    ''' pmaninfo, with no grid filter.
    ''' </summary>
    Public Sub downData_md_xt()


        Dim maxNum As Integer
        Dim MI As Long
        Dim strObjMachinename, strObjMachinenumber As String
        Dim CardId As Object
        Dim Par, strCardname, strCardIn, strcardId, StrMinuteInfo, StrSql1 As String
        Dim StrHour, StrMinute As String
        Dim IpLen, intGRID, rowIndex As Integer
        Dim i As Integer
        Dim rs As New ADODB.RecordsetClass
        DataGridView1.Rows.Clear()
        Me.Enabled = False
        recordNumj = 0
        On Error Resume Next
        If usbport.Text = "" Then
            Exit Sub
        End If
        ' IpLen comes back as the number of filled Jla slots (4 header slots plus the stored
        ' records), and DFlag is left at the same count. A DFlag of 0 means the download never
        ' reached the record loop.
        SerialPortdownLogFromDevice(SerialPort1, usbport.Tag.Trim, IpLen)
        If DFlag = 0 Then Exit Sub
        strCardname = ""    '仅管理员为保留区cardnam
        CardId = 0
        Dim strSqlM = ""

        Dim strNum As String = ""
        ' A wand reporting 0000 is numbered here first, so every later use of Jla(1) sees the new
        ' number.
        SetDeviecNum(Jla(1), strNum)

        If strNum <> "" Then
            Jla(1) = strNum
        End If
        machnums = strNum
        OpenMachineInfo(rs, Jla(1))

        ' An unknown wand gets the add dialog, and the table is queried again afterwards. If the
        ' user adds nothing, the grid falls back to -1.
        If rs.RecordCount = 0 Then
            rs.Close()
            Dim f As New FrmMachineAdd
            f.btnAdd.Visible = True
            f.TxtMachineNumber.Text = Jla(1)
            f.TxtMachineName.Text = Jla(1)
            f.ShowDialog()
            OpenMachineInfo(rs, Jla(1))

            If rs.RecordCount > 0 Then
                strObjMachinename = rs.Fields("MachineName").Value
                strObjMachinenumber = Jla(0)
                StrSql1 = "grid=" & rs.Fields("Grid").Value
            Else
                StrSql1 = "grid=-1"
                strObjMachinename = Jla(0)
            End If
            rs.Close()
        Else
            ' With several matching rows, the values of the last row are the ones kept.
            For i = 1 To rs.RecordCount


                strObjMachinename = rs.Fields("MachineName").Value
                strObjMachinenumber = Jla(1)

                rs.MoveNext()
            Next
            rs.Close()

        End If

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The bar runs over the Jla indices. The loop starts at 4 to skip the header slots.
        ProgressBar1.Maximum = IpLen - 1
        ProgressBar1.Visible = True
        For MI = 4 To IpLen - 1
            ProgressBar1.Value = MI
            ' A record is a 19-character timestamp followed by the card number. For a 27-character
            ' record, characters 1–19 become StrHour and characters 20–27 become StrMinute.
            StrHour = Strings.Left(Jla(MI), 19)
            StrMinute = Mid(Jla(MI), 20)
            ' Single quotes are doubled so that a quote in the card number stays inside the SQL
            ' literal.
            StrSql1 = "select CardNum ,cardName,CardType ,cardId,GRID  from cardinfo where cardnum='" & Replace(StrMinute, "'", "''") & "'    union select CardNum ,cardName,CardType ,cardId,GRID  from pmaninfo where cardnum='" & Replace(StrMinute, "'", "''") & "' "
            rs.Open(StrSql1, conn, 1, 1)

            If rs.RecordCount = 0 Then
                StrMinuteInfo = StrMinute
                strCardIn = ""
                strcardId = ""
                maxNum = 1
                intGRID = 0

                ' An unknown card stays type 1 and is listed with an empty name. A number that is
                ' not 8 characters long, or is all zeros, becomes type 3 and is dropped.
                If Len(StrMinute) <> 8 Or StrMinute = "00000000" Then
                    strCardIn = ""
                    strcardId = ""
                    maxNum = 3
                End If
                rs.Close()
            Else
                strCardIn = rs.Fields("cardname").Value.ToString
                StrMinuteInfo = StrMinute
                maxNum = rs.Fields("CardType").Value
                strcardId = rs.Fields("cardid").Value
                intGRID = rs.Fields("Grid").Value
                ' A type-2 card is not listed. Its name and id stay in strCardname and CardId and
                ' go into column 4 of every later row, until the next type-2 record.
                If maxNum = 2 Then
                    strCardname = rs.Fields("cardname").Value
                    CardId = rs.Fields("cardid").Value
                End If
                rs.Close()
            End If

            ' Only type-1 records reach the grid. recordNumj numbers them from 1 and also decides
            ' below whether anything is saved.
            If maxNum = 1 Then
                Par = rm.getstring("str20")
                DataGridView1.Rows.Add()
                recordNumj = recordNumj + 1
                rowIndex = DataGridView1.Rows.Count - 1
                DataGridView1.Rows(rowIndex).Cells(0).Value = recordNumj
                DataGridView1.Rows(rowIndex).Cells(1).Value = strCardIn
                DataGridView1.Rows(rowIndex).Cells(2).Value = StrMinute
                DataGridView1.Rows(rowIndex).Cells(3).Value = StrHour
                DataGridView1.Rows(rowIndex).Cells(4).Value = strCardname
                DataGridView1.Rows(rowIndex).Cells(5).Value = Jla(1)
                DataGridView1.Rows(rowIndex).Cells(6).Value = intGRID
            End If

        Next

        ProgressBar1.Visible = False
        If CheckdeviceTime() = False Then
            MessageBox.Show(rm.getstring("str29"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' The device log is deleted only after the whole buffer has been read and matched.
        If check1.Checked Then
            Dellog(SerialPort1, CStr(usbport.Tag))
        End If
        ' DFlag above 4 means at least one record was stored beyond the four header slots.
        If DFlag > 4 Then
            Call SaveTxt(IpLen)
        End If

        If recordNumj > 0 Then
            Call CmdSaveRecord()
            txtRecordNumber.Text = recordNumj

        End If
        txtDeviceNumber.Text = Jla(1)
        DFlag = 0
        ' Clearing Jla and DFlag keeps records from this run out of the next download.
        ReDim Jla(60000)
    End Sub
    ''' <summary>
    ''' Flog is the number of Jla slots to write, starting from slot 0.
    ''' </summary>
    Private Sub SaveTxt(ByVal Flog As Long)
        Dim strpath As String = ""
        Dim ii As Long
        On Error GoTo err_Program
        ' With no configured path, files go to the data folder under the program directory.
        Dim strPathson As String = GetConfigInfo("system", "DownloadDataFileSavePath", strpath, "myconfig.xml")
        If strPathson = Nothing Then
            strPathson = Application.StartupPath & "\data"
        End If
        ' One file per download, named R plus a timestamp to the second. StreamWriter is opened in
        ' append mode, so two saves within the same second land in the same file.
        strPathson = strPathson & "\R" & Format(Now, "yyMMddHHmmss") & ".rcd"
        If Not String.IsNullOrEmpty(strPathson) Then
            Dim DestFile1 As New System.IO.StreamWriter(strPathson, True)
            DestFile1.NewLine = vbCrLf
            For ii = 0 To Flog - 1
                ' Each line is shifted up by Chan, so a reader must call Chan with False to
                ' restore the text.
                DestFile1.WriteLine(Chan(Jla(ii), True))
            Next ii
            DestFile1.Close()
        End If
        Exit Sub
' Any error while building the path or writing is shown to the user and ends the save.
err_Program:
        MessageBox.Show(Err.Description, rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    ''' <summary>
    ''' Variant for 12-character card numbers. cardinfo lookups are limited to the grids of the
    ''' wand's MachineInfo rows, while pmaninfo is always searched in full.
    ''' </summary>
    Public Sub downData_md()


        Dim maxNum As Integer
        Dim MI As Long
        Dim strObjMachinename, strObjMachinenumber As String
        Dim CardId As Object
        Dim Par, strCardname, strCardIn, strcardId, StrMinuteInfo, StrSql1, strcalssgrid As String
        Dim StrHour, StrMinute As String
        Dim IpLen, intGridInt, rowIndex As Integer
        Dim i As Integer
        Dim rs As New ADODB.RecordsetClass
        DataGridView1.Rows.Clear()
        Me.Enabled = False
        recordNumj = 0
        If usbport.Text = "" Then
            Exit Sub
        End If
        SerialPortdownLogFromDevice(SerialPort1, usbport.Tag.Trim, IpLen)
        If DFlag = 0 Then Exit Sub
        ' strCardname fills column 4 until a type-2 record replaces it.
        strCardname = "admin"    '仅管理员为保留区cardnam
        StrSql1 = "select cardid from pmaninfo where cardname='Admin'"
        rs.Open(StrSql1, conn, 1, 1)
        If rs.RecordCount > 0 Then
            CardId = rs.Fields("cardid").Value
        End If

        rs.Close()

        CardId = "" '仅管理员为保留区cardid
        strcalssgrid = ""
        Dim strSqlM = ""

        Dim strNum As String = ""
        SetDeviecNum(Jla(1), strNum)

        If strNum <> "" Then
            Jla(1) = strNum
        End If

        OpenMachineInfo(rs, Jla(1))

        If rs.RecordCount = 0 Then
            rs.Close()
            Dim f As New FrmMachineAdd
            f.btnAdd.Visible = True
            f.TxtMachineNumber.Text = Jla(1)
            f.TxtMachineName.Text = Jla(1)
            f.ShowDialog()
            OpenMachineInfo(rs, Jla(1))

            If rs.RecordCount > 0 Then

                strObjMachinenumber = Jla(0)
                strcalssgrid = "grid=" & rs.Fields("Grid").Value
            Else
                strcalssgrid = "grid=-1"
            End If

            rs.Close()

        Else
            ' Every matching row adds its grid, giving a filter such as "grid=3 or grid=7" for two
            ' rows.
            For i = 1 To rs.RecordCount


                strObjMachinename = rs.Fields("MachineName").Value
                strObjMachinenumber = Jla(1)
                machnums = Jla(1)
                If i = 1 Then
                    strcalssgrid = "grid=" & rs.Fields("Grid").Value
                ElseIf i > 1 Then
                    strcalssgrid &= " or " & "grid=" & rs.Fields("Grid").Value
                End If

                rs.MoveNext()
            Next
            rs.Close()

        End If

        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ProgressBar1.Maximum = IpLen - 1
        ProgressBar1.Visible = True
        For MI = 4 To IpLen - 1
            ProgressBar1.Value = MI
            StrHour = Strings.Left(Jla(MI), 19)
            StrMinute = Mid(Jla(MI), 20)
            ' The grid filter is put in parentheses so its "or" terms stay bound to the cardnum
            ' condition.
            StrSql1 = "select CardNum ,cardName,CardType ,cardId,GRID  from cardinfo where cardnum='" & Replace(StrMinute, "'", "''") & "'  and  (" & strcalssgrid & ")  union select CardNum ,cardName,CardType ,cardId,GRID  from pmaninfo where cardnum='" & Replace(StrMinute, "'", "''") & "' "
            rs.Open(StrSql1, conn, 1, 1)

            If rs.RecordCount = 0 Then
                StrMinuteInfo = StrMinute
                strCardIn = ""
                strcardId = ""
                maxNum = 1
                intGridInt = 0

                ' The length check differs from downData_md_xt: only 12-character, non-zero
                ' numbers stay as unknown type-1 cards.
                If Len(StrMinute) <> 12 Or StrMinute = "000000000000" Then
                    strCardIn = ""
                    strcardId = ""
                    maxNum = 3
                End If
                rs.Close()
            Else
                strCardIn = rs.Fields("cardname").Value.ToString
                StrMinuteInfo = StrMinute
                maxNum = rs.Fields("CardType").Value
                strcardId = rs.Fields("cardid").Value
                intGridInt = rs.Fields("Grid").Value
                If maxNum = 2 Then
                    strCardname = rs.Fields("cardname").Value
                    CardId = rs.Fields("cardid").Value
                End If
                rs.Close()
            End If

            If maxNum = 1 Then
                Par = rm.getstring("str20")
                DataGridView1.Rows.Add()
                recordNumj = recordNumj + 1
                rowIndex = DataGridView1.Rows.Count - 1
                DataGridView1.Rows(rowIndex).Cells(0).Value = recordNumj
                DataGridView1.Rows(rowIndex).Cells(1).Value = strCardIn
                DataGridView1.Rows(rowIndex).Cells(2).Value = StrMinute
                DataGridView1.Rows(rowIndex).Cells(3).Value = StrHour
                ' This layout has nine columns: cardid, CardId and the grid come after the machine
                ' number.
                DataGridView1.Rows(rowIndex).Cells(4).Value = strCardname
                DataGridView1.Rows(rowIndex).Cells(5).Value = Jla(1)
                DataGridView1.Rows(rowIndex).Cells(6).Value = strcardId
                DataGridView1.Rows(rowIndex).Cells(7).Value = CardId
                DataGridView1.Rows(rowIndex).Cells(8).Value = intGridInt
            End If

        Next

        ProgressBar1.Visible = False
        If CheckdeviceTime() = False Then
            MessageBox.Show(rm.getstring("str29"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        If check1.Checked Then
            Dellog(SerialPort1, CStr(usbport.Tag))
        End If

        If recordNumj > 0 Then
            Call CmdSaveRecord()
            txtDeviceNumber.Text = Jla(1)
            txtRecordNumber.Text = recordNumj

        End If
        ' DeviceRecort is set at the start of every download that connects, so this saves whenever
        ' the download got that far.
        If DeviceRecort <> "" Then
            SaveTxt(IpLen)
        End If
        DFlag = 0
        ReDim Jla(60000)
    End Sub


    ''' <summary>
    ''' Sends command bytes one at a time and waits a fixed delay before each reply is read. A reply
    ''' shorter than expected is reported, and the port is closed.
    ''' </summary>
    Public Function SerialPortdownLogFromDevice(ByVal SerialPort1 As SerialPort, ByVal usbport As String, ByRef Flog As Integer) As Boolean

        Dim OneByte(0) As Byte
        ReDim OneByte(0)
        Dim n, NJ As Long
        Dim strMachineNunber As String
        Dim Responses() As Byte
        Dim jiml As Integer
        n = 0
        jiml = 0
        strMachineNunber = ""
        On Error Resume Next
        cslng1 = 0
        If ConnectDivce(SerialPort1, usbport) = False Then
            MessageBox.Show(rm.getstring("str18"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        DFlag = 0 : NJ = 0 : DeviceRecort = ""
        ' Characters 7–10 of the reply text are parsed as a hexadecimal count.
        OneByte(0) = 24 '读取最大数
        SerialPort1.Write(OneByte, 0, 1)
        TimeDelay(150)
        Dim lnginput As Integer = SerialPort1.BytesToRead
        If lnginput < 2 Then
            MessageBox.Show(rm.getstring("str21"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return False
        End If
        ReDim Responses(lnginput - 1)
        SerialPort1.Read(Responses, 0, lnginput)
        jiml = CLng("&H" & Mid(Bar1(Responses), 7, 4))
        SerialPort1.DiscardInBuffer()
        OneByte(0) = 20 '读序号
        SerialPort1.Write(OneByte, 0, 1)
        TimeDelay(150)
        lnginput = SerialPort1.BytesToRead
        If lnginput < 5 Then
            MessageBox.Show(rm.getstring("str22"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ReDim Responses(lnginput - 1)
            SerialPort1.Read(Responses, 0, lnginput)

            ' The machine number is taken in one of two layouts. If characters 3–6 equal "1122",
            ' it is characters 9–16. Otherwise it is characters 10, 12, 14 and 16 joined.
            If Mid(Bar1(Responses), 3, 4) = "1122" Then
                strMachineNunber = Mid(Bar1(Responses), 9, 8)
            Else
                strMachineNunber = Mid(Bar1(Responses), 10, 1) & Mid(Bar1(Responses), 12, 1) & Mid(Bar1(Responses), 14, 1) & Mid(Bar1(Responses), 16, 1)
            End If
        End If
        SerialPort1.DiscardInBuffer()
        Jla(0) = jiml : Jla(1) = strMachineNunber '记忆数
        NJ = 4
        ' DeviceRecort collects the encoded count and machine number, with the same shift that
        ' SaveTxt uses.
        DeviceRecort = Chan(jiml, True) & vbCrLf & Chan(strMachineNunber, True) & vbCrLf
        ProgressBar1.Maximum = jiml   '设置最大数
        ProgressBar1.Visible = True : Label6.Visible = True


        ' Each pass sends byte 32 and reads one reply. The loop stops at the "3D" reply, so the
        ' number of passes is set by the wand and not by jiml.
        Do
            cslng1 = cslng1 + 1
            SerialPort1.DiscardInBuffer()
            OneByte(0) = 32
            SerialPort1.Write(OneByte, 0, 1)
            System.Threading.Thread.Sleep(80)
            lnginput = SerialPort1.BytesToRead
            If lnginput < 2 Then
                MessageBox.Show(rm.getstring("str21"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return False
            End If

            ReDim Responses(lnginput - 1)
            SerialPort1.Read(Responses, 0, lnginput)
            ' Replies with "FF" at characters 5–6 are empty slots. They, and the "3D" end reply,
            ' are not stored and do not advance NJ.
            If Not Mid(Bar1(Responses), 5, 2) = "FF" And Not Bar1(Responses) = "3D" Then ' 1 2 3  0D 0A FF ,FF开头为空记录
                Jla(NJ) = Rec1(Responses)
                NJ = NJ + 1
            End If
            SerialPort1.DiscardInBuffer()
            ProgressBar1.Value = cslng1

        Loop Until Bar1(Responses) = "3D" '3D
        ' NJ is now 4 plus the stored records. It is returned both through DFlag and through Flog.
        DFlag = NJ  'FLAG控制数量
        OneByte(0) = 237  '离线
        ' Byte 237 is sent before the port closes, once the last reply has been read.
        SerialPort1.Write(OneByte, 0, 1)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Close()
        Flog = NJ
        ProgressBar1.Visible = False : Label6.Visible = False
        Return True
    End Function

    ''' <summary>
    ''' A wand that reports number 0000 has none yet: it is given the next number after the highest
    ''' in MachineInfo (command 37), and newNum returns it. Any other number leaves newNum "".
    ''' </summary>
    Private Sub SetDeviecNum(ByVal deviceNum As String, ByRef newNum As String)
        newNum = ""
        If deviceNum <> "0000" Then Exit Sub
        Dim rs As New ADODB.Recordset
        Dim num As Long = 1
        rs.Open("select max(MachineNumber) as mn from MachineInfo", conn, 1, 1)
        If rs.RecordCount > 0 Then
            ' An empty table or a Null maximum leaves num at 1. A highest number of 41 gives 42.
            If Not IsDBNull(rs.Fields("mn").Value) Then num = rs.Fields("mn").Value + 1
        End If
        rs.Close()
        ' Numbers above 9999 are not assigned, and newNum stays "", so the wand keeps 0000.
        If num > 9999 Then Exit Sub
        If SetDevicenum(SerialPort1, CStr(usbport.Tag), CStr(num)) Then newNum = CStr(num)
    End Sub

    ''' <summary>
    ''' Sets the wand clock to the PC time, then reads it back: True when the two are within
    ''' 120 seconds (gettimeS).
    ''' </summary>
    Private Function CheckdeviceTime() As Boolean
        Dim deviceTime As String = ""
        If Not setTime(SerialPort1, CStr(usbport.Tag)) Then Return False
        Return gettimeS(SerialPort1, CStr(usbport.Tag), deviceTime)
    End Function

    ''' <summary>
    ''' Fills the caller's recordset with the MachineInfo rows for one machine number. The number is
    ''' passed as a parameter instead of being joined into the SQL.
    ''' </summary>
    Private Sub OpenMachineInfo(ByVal rs As ADODB.RecordsetClass, ByVal machineNumber As String)
        Dim value As String = If(machineNumber, "")
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = conn
        cmd.CommandText = "select MachineName,grid from MachineInfo where MachineNumber = ?"
        ' A Nothing number is sent as "". The parameter size is kept at least 1, so the empty
        ' string still has a positive size.
        cmd.Parameters.Append(cmd.CreateParameter("MachineNumber", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, value.Length), value))
        ' Cursor type 1 (keyset) and lock type 1 (read-only) are used, so RecordCount gives the
        ' real row count that the callers test.
        rs.Open(cmd, Type.Missing, 1, 1)
    End Sub

    ''' <summary>
    ''' Shifts every character code by 2: up when jm is True, down when it is False. "AB" becomes
    ''' "CD" with True, and "CD" becomes "AB" with False. An empty string returns "".
    ''' </summary>
    Private Function Chan(ByVal str As String, ByVal jm As Boolean) As String
        Dim AskOne As Long
        Dim YF As Byte
        YF = 2
        Chan = ""
        If Len(str) > 0 Then
            For AskOne = 1 To Len(str)
                If IsNothing(jm) Or jm = False Then
                    Chan = Chan & ChrW(AscW(Mid(str, AskOne, 1)) - YF)
                Else
                    Chan = Chan & ChrW(AscW(Mid(str, AskOne, 1)) + YF)
                End If

            Next
            Return Chan
        Else
            Chan = ""
            Return Chan
        End If
    End Function

End Class
