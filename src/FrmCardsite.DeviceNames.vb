' Sends location-card commands to a serial-attached device from the card-site form. One handler
' writes each grid row's location name and code to the device, and the other asks the device to
' erase its stored location data. Both find the port with GetDevicePort and open it with
' OpenPortV3. Each builds a frame starting F0 01 plus a command byte, appends a CRC_CCITT checksum
' low byte first, and checks every reply with CRC_CCITT_YZ against the reply's last two bytes. The
' port is opened and closed inside each call, so nothing stays open between clicks.
Imports ADOX
Imports JRO
Imports ADODB
Imports System.Text
Imports System.Threading

Imports System.IO.Directory
Imports System.IO.DriveInfo
Imports System.IO.Path


Imports System.IO.Ports
Imports Microsoft.Win32


Partial Public Class FrmCardsite
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton18.Click
        Dim cc As Integer, idcardno As String, sex As String, bValue8() As Byte
        Dim ii As Byte, crc_val As Long, crch_ccitt As Byte
        Dim yanz As Boolean = False
        Dim backlen As Integer
        Dim kk As Long
        Dim i As Integer, rs As ADODB.Recordset
        Dim devport As String = ""
        Dim mySerialPort As System.IO.Ports.SerialPort
        Dim linkstr As Object

        rs = New ADODB.Recordset
        mySerialPort = New SerialPort
        ' An empty port means no device was found, so the user sees an error and Device Manager
        ' opens to let the connection be checked.
        devport = GetDevicePort(mySerialPort)
        If devport = "" Then
            MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Diagnostics.Process.Start("devmgmt.msc")
            Exit Sub
        End If
        usbport1.Tag = devport
        ' Mid from position 4 drops the first three characters, so a port of "COM3" shows as "3";
        ' the full name stays in Tag.
        usbport1.Text = Mid(devport, 4)


        idcardno = ""
        sex = ""
        Dim m As String
        Dim gh As String
        bValue8 = New Byte() {0}
        ' Only "V3" firmware gets frames; otherwise nothing is sent and no completion message
        ' shows.
        If firmware = "V3" Then
            ' Timer1 is stopped for the whole transfer, and Label1 restarts at 0 to count rows
            ' whose reply arrived.
            Timer1.Enabled = False
            Label1.Text = 0
            If OpenPortV3(mySerialPort, devport) = False Then
                MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Enabled = True
                Exit Sub
            End If
            Try
                ' One 42-byte frame goes out per grid row, and each row waits for its reply before
                ' the next is sent. Column 1 holds the location name and column 2 an eight-digit
                ' hex code.
                For cc = 0 To DataGridView1.Rows.Count - 1
                    idcardno = DataGridView1.Rows(cc).Cells(1).Value.ToString

                    gh = DataGridView1.Rows(cc).Cells(2).Value.ToString
                    'str8 地点名必需１６个字符32个字节
                    If Len(idcardno) > 16 Then
                        idcardno = Mid(idcardno, 1, 16)
                    End If
                    Dim nationBytes As Byte() = System.Text.Encoding.GetEncoding("gbk").GetBytes(idcardno)
                    Dim intA As Integer = UBound(nationBytes)
                    ' The frame is F0 01, command 17, and length 24 hex (36 = 32 name bytes + 4
                    ' code bytes), followed by the name, the code and two CRC bytes.
                    bValue8 = New Byte(39) {}
                    bValue8(0) = &HF0
                    bValue8(1) = &H1
                    bValue8(2) = &H17
                    bValue8(3) = &H24
                    For i = 0 To UBound(nationBytes)
                        bValue8(4 + i) = CByte("&H" + Hex(nationBytes(i)))
                    Next
                    ' After the copy loop, i equals the name's byte count, so padding runs from
                    ' there to index 35; a 2-byte name (intA 1) pads indices 6 through 35.
                    For kk = 0 To (32 - intA - 2)
                        bValue8(4 + i + kk) = 0
                    Next kk
                    'gh
                    bValue8(36) = CByte("&H" + Mid(gh, 1, 2))
                    ' With the line above, each two-character slice of the code becomes one byte,
                    ' so "0A1B2C3D" gives 0A 1B 2C 3D. A code shorter than eight hex digits leaves
                    ' an empty slice that CByte cannot convert.
                    bValue8(37) = CByte("&H" + Mid(gh, 3, 2))
                    bValue8(38) = CByte("&H" + Mid(gh, 5, 2))
                    bValue8(39) = CByte("&H" + Mid(gh, 7, 2))
                    ' The checksum covers all 40 bytes, with the low byte at index 40 and the high
                    ' byte at 41; a CRC of 1234 hex appends 34 12.
                    crc_val = CRC_CCITT(bValue8)
                    ii = ((crc_val And &HFF00) \ 256) And &HFF
                    crch_ccitt = crc_val And &HFF
                    ReDim Preserve bValue8(41)
                    bValue8(40) = CByte("&H" + Hex(crch_ccitt))
                    bValue8(41) = CByte("&H" + Hex(ii))

                    mySerialPort.DiscardInBuffer() '清空串口当前的数据
                    mySerialPort.Write(bValue8, 0, 42)
                    ' A fixed 100 ms pause is the only wait. A reply shorter than five bytes by
                    ' then aborts the whole upload and leaves later rows unsent.
                    TimeDelay(100)

                    backlen = mySerialPort.BytesToRead
                    If backlen < 5 Then
                        mySerialPort.DiscardInBuffer() '清空串口当前的数据
                        mySerialPort.Close()
                        MsgBox("通讯中断")
                        Me.Enabled = True

                        Exit Sub
                    End If

                    Dim recBuf(0 To backlen - 1) As Byte

                    mySerialPort.Read(recBuf, 0, backlen)
                    For kk = 0 To backlen - 1
                        m = Hex(recBuf(kk))
                        TextBox2.AppendText(IIf(Len(m) > 1, m, "0" & m) & " ")
                    Next
                    TextBox2.Text = TextBox2.Text + vbCrLf
                    Label1.Text = Label1.Text + 1
                    ' The reply is checked the same way the request was built, comparing the low
                    ' CRC byte with the second-to-last byte and the high byte with the last.
                    crc_val = CRC_CCITT_YZ(recBuf)
                    ii = ((crc_val And &HFF00) \ 256) And &HFF
                    crch_ccitt = crc_val And &HFF

                    TextBox2.Text = TextBox2.Text + "::" + Hex(crch_ccitt) + "-" + Hex(recBuf(backlen - 2)) : TextBox2.Text = TextBox2.Text + vbCrLf
                    TextBox2.Text = TextBox2.Text + "::" + Hex(ii) + "-" + Hex(recBuf(backlen - 1))
                    TextBox2.Text = TextBox2.Text + vbCrLf
                    If Hex(crch_ccitt) = Hex(recBuf(backlen - 2)) And Hex(ii) = Hex(recBuf(backlen - 1)) Then
                        linkstr = IIf(Len(Hex(recBuf(1))) > 1, Hex(recBuf(1)), "0" & Hex(recBuf(1))) & IIf(Len(Hex(recBuf(2))) > 1, Hex(recBuf(2)), "0" & Hex(recBuf(2)))
                        If linkstr = "0217" Then
                        End If
                    Else
                        ' A checksum mismatch is reported, but the loop still moves on to the next
                        ' row.
                        MsgBox("校验码错误")
                    End If
                Next cc

                mySerialPort.DiscardInBuffer() '清空串口当前的数据
                mySerialPort.Close()
            Finally
                ' Closes the port if an exception, such as one from a malformed grid cell, left it
                ' open.
                If mySerialPort.IsOpen Then mySerialPort.Close()
            End Try
        Else
            Me.Enabled = True
            Exit Sub
        End If


        Me.Enabled = True
        ' Reached only when every row got a reply of at least five bytes; checksum errors along
        ' the way do not prevent it.
        MsgBox("地点卡信息更新完成.", MsgBoxStyle.Information, "提示")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The result is ignored here, since delCardinfo1 shows its own messages.
        delCardinfo1()
    End Sub
    ''' <summary>
    ''' Sends the 6-byte erase command F0 01 19 00 plus CRC and polls for the acknowledgement,
    ''' returning True only when a checksummed reply reads 02 19.
    ''' </summary>
    Public Function delCardinfo1() As Boolean
        Dim cc As Integer, ii As Integer, updatecardsite As Boolean
        Dim bValue() As Byte, s As String
        Dim crc_val As Long, crch_ccitt As Byte
        Dim backstr As String, backlen As Integer
        Dim mySerialPort As New System.IO.Ports.SerialPort
        Dim devport As String
        Dim isdel As Boolean
        Dim cardtype As String = "3"
        Dim iii As Integer
        bValue = New Byte() {0}
        updatecardsite = False
        ' The loop body runs exactly once.
        For i = 1 To 1
            devport = GetDevicePort(mySerialPort)
            If OpenPortV3(mySerialPort, devport) = False Then
                MsgBox("端口打开失败")
                Return False
            End If

            bValue = New Byte(3) {}
            bValue(0) = &HF0
            bValue(1) = &H1
            bValue(2) = &H19
            bValue(3) = &H0

            crc_val = CRC_CCITT(bValue)
            ii = ((crc_val And &HFF00) \ 256) And &HFF
            crch_ccitt = crc_val And &HFF


            ReDim Preserve bValue(5)
            bValue(4) = CByte("&H" + Hex(crch_ccitt))
            bValue(5) = CByte("&H" + Hex(ii))

            mySerialPort.DiscardInBuffer() '清空串口当前的数据
            mySerialPort.Write(bValue, 0, 6)

            backstr = ""
            cc = 0
            ' The form stays disabled while polling and is re-enabled after the loop, whichever
            ' way the loop ends.
            Me.Enabled = False
            Do
                ' Each poll waits 100 ms, and only polls with fewer than five bytes count, so 300
                ' empty polls give up after about 30 seconds.
                TimeDelay(100)
                backlen = mySerialPort.BytesToRead

                If backlen < 5 Then
                    cc = cc + 1
                Else

                    Dim recBuf(0 To backlen - 1) As Byte
                    mySerialPort.Read(recBuf, 0, backlen)

                    For ii = 0 To backlen - 1
                        s = Hex(recBuf(ii))
                    Next

                    crc_val = CRC_CCITT_YZ(recBuf)

                    ii = ((crc_val And &HFF00) \ 256) And &HFF
                    crch_ccitt = crc_val And &HFF

                    ' Any reply with a valid checksum ends the wait: 0219 marks success, and
                    ' anything else is reported as a failure.
                    If Hex(crch_ccitt) = Hex(recBuf(backlen - 2)) And Hex(ii) = Hex(recBuf(backlen - 1)) Then
                        backstr = IIf(Len(Hex(recBuf(1))) > 1, Hex(recBuf(1)), "0" & Hex(recBuf(1))) & IIf(Len(Hex(recBuf(2))) > 1, Hex(recBuf(2)), "0" & Hex(recBuf(2)))
                        If backstr = "0219" Then
                            iii = iii + 1
                            isdel = True
                        Else
                            MsgBox("地点卡信息删除失败")

                        End If
                        Exit Do
                    Else
                        ' On a bad checksum the buffer is discarded and polling continues without
                        ' advancing cc.
                        MsgBox("校验码错误")
                        mySerialPort.DiscardInBuffer()
                    End If
                End If
            Loop While cc <> 300
            If cc = 300 Then
                MsgBox("地点卡信息删除失败")

            End If
            Me.Enabled = True

            ' sendED runs before the port closes, whether or not the erase succeeded.
            sendED(mySerialPort)

            mySerialPort.DiscardInBuffer() '清空串口当前的数据
            mySerialPort.Close()
        Next i
        Return isdel
    End Function
End Class
