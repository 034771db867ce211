' Sends settings to a device on a serial port. Each command frame starts with F0 01 and a command
' code, and ends with a CRC_CCITT value written low byte first. Each reply is accepted only when
' CRC_CCITT_YZ matches its last two bytes and its bytes 1–2 echo 02 plus the command code. The
' first handler writes one frame per DataGridView1 row, and the second runs delCardinfo for a
' single command. Both find the port with GetDevicePort, open it with OpenPortV3, send sendED
' before closing, keep the form disabled during the exchange, and log progress to listStatus using
' rm resource strings.
Imports ADODB
Imports System.IO.Ports

Partial Public Class FrmCardsite
    Inherits System.Windows.Forms.Form

    '设置设备地点

    Private Sub 删除设备地点信息ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除设备地点信息ToolStripMenuItem.Click

        ' Writes one 42-byte frame per grid row and counts in k the rows whose reply passes the
        ' CRC check and echoes 02 17. The final message depends on k, so when firmware is not "V3"
        ' nothing is sent and str74 is shown.
        Dim i As Int32, k As Int32, m As Int32, j As Int32
        Dim m_CodeStr As String, m_SiteStr As String
        Dim ByteCodes() As Byte, ByteSites() As Byte
        Dim crcVaules As Int64
        Dim crcH As Byte, crcL As Byte
        Dim errbit As Boolean = False
        Dim n As Int64, i1 As Int64
        Dim ss As Integer
        Dim pds As New Recordset
        Dim cmdByte() As Byte
        Dim sp1 As System.IO.Ports.SerialPort
        Dim str1 As String, str2 As String
        Dim usb As String = ""

        '获取计算机串口
        sp1 = New System.IO.Ports.SerialPort
        ' The form stays disabled while the port is in use, and every exit path below sets Enabled
        ' back to True.
        Enabled = False

        listStatus.Items.Clear()

        usb = GetDevicePort(sp1)

        If usb = "" Then
            MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Opens Device Manager when no device port was found.
            Process.Start("devmgmt.msc")

            Enabled = True
            Exit Sub
        Else
            usbport1.Tag = usb
            usbport1.Text = Mid(usb, 4)

        End If

        '----------------------------------------------
        m_CodeStr = ""
        m_SiteStr = ""
        str2 = ""

        ReDim cmdByte(0)

        '串口打开不成功，直接结束程序的运行
        If firmware = "V3" Then

            Timer1.Enabled = False
            ' Label1 counts the replies read in the loop below, starting again from 0 on each run.
            Label1.Text = 0

            If Not OpenPortV3(sp1, usb) Then

                listStatus.Items.Add(rm.getstring("str69") & usb)
                listStatus.Items.Add(rm.getstring("str71"))
                listStatus.Items.Add("- - - - - - - ")
                listStatus.SelectedIndex = listStatus.Items.Count - 1

                MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information)

                Enabled = True
                Exit Sub
            End If

            listStatus.Items.Add(rm.getstring("str69") & usb)
            listStatus.Items.Add("- - - - - - - ")
            listStatus.SelectedIndex = listStatus.Items.Count - 1


            Try
                For j = 0 To DataGridView1.Rows.Count - 1
                    '地点， 编号
                    m_CodeStr = DataGridView1.Rows(j).Cells(1).Value.ToString
                    m_SiteStr = DataGridView1.Rows(j).Cells(2).Value.ToString

                    ' Truncation counts characters, and GBK stores each Chinese character in two
                    ' bytes, so 16 characters fit the 32-byte name field at indices 4 to 35.
                    If Len(m_CodeStr) > 16 Then
                        m_CodeStr = Mid(m_CodeStr, 1, 16)
                    End If

                    Dim fscode As System.Text.Encoding
                    fscode = System.Text.Encoding.GetEncoding("gbk")


                    ByteCodes = fscode.GetBytes(m_CodeStr)

                    ReDim cmdByte(40 - 1)

                    ' The third header byte, 0x17, is the command code the reply must echo in its
                    ' bytes 1–2.
                    cmdByte(0) = 240
                    cmdByte(1) = 1
                    cmdByte(2) = 23
                    cmdByte(3) = 36

                    Dim sz1 As Integer = UBound(ByteCodes)

                    For i = 0 To UBound(ByteCodes)
                        ' The byte passes through its hex text and back, so the stored value
                        ' equals the GBK byte.
                        cmdByte(4 + i) = CStr("&H" & Hex(ByteCodes(i)))
                    Next i

                    '保存32位的数据，不足的补0操作
                    For i1 = 0 To 32 - sz1 - 2
                        cmdByte(4 + i + i1) = 0
                    Next i1

                    '保存设备号 4个字节
                    cmdByte(36) = CStr("&H" & Mid(m_SiteStr, 1, 2))
                    cmdByte(37) = CStr("&H" & Mid(m_SiteStr, 3, 2))

                    cmdByte(38) = CStr("&H" & Mid(m_SiteStr, 5, 2))
                    cmdByte(39) = CStr("&H" & Mid(m_SiteStr, 7, 2))


                    ' The CRC covers bytes 0–39, and the split stores low then high, so 0x1234
                    ' puts 34 at index 40 and 12 at index 41.
                    crcVaules = CRC_CCITT(cmdByte)

                    crcH = (crcVaules And &HFF00) \ &H100& And &HFF
                    crcL = crcVaules And &HFF

                    ReDim Preserve cmdByte(42 - 1)

                    cmdByte(40) = CStr("&H" & Hex(crcL))
                    cmdByte(41) = CStr("&H" & Hex(crcH))

                    ' Clearing old input first means the bytes read after the delay belong to this
                    ' frame's reply.
                    sp1.DiscardInBuffer()
                    sp1.Write(cmdByte, 0, 42)

                    TimeDelay(100)

                    ss = sp1.BytesToRead

                    '如果返回的值大于5则正常工作
                    If ss < 5 Then
                        ' A reply shorter than 5 bytes aborts the whole run: rows already written
                        ' stay written, and the summary message below is skipped because the sub
                        ' exits inside the Try.
                        sp1.DiscardInBuffer()
                        sp1.Close()

                        listStatus.Items.Add(rm.getstring("str71"))
                        MsgBox(rm.getstring("str71"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, rm.getstring("str11"))

                        Enabled = True

                        Exit Sub
                    End If

                    Dim b1(ss - 1) As Byte
                    sp1.Read(b1, 0, ss)

                    For i = 0 To ss - 1
                        str1 = Hex(b1(i))

                        ' Each reply byte is logged as two hex digits followed by a space.
                        TextBox2.AppendText(IIf(Len(str1) > 1, str1, "0" + str1) & " ")

                    Next i

                    TextBox2.Text = TextBox2.Text & vbCrLf
                    Label1.Text = Label1.Text + 1

                    ' The reply's last two bytes carry its CRC, low then high, and they are
                    ' compared as hex text. A mismatch shows a message, and the loop moves on to
                    ' the next row without counting this one.
                    crcVaules = CRC_CCITT_YZ(b1)

                    crcH = (crcVaules And &HFF00) \ &H100& And &HFF
                    crcL = crcVaules And &HFF

                    TextBox2.Text = TextBox2.Text & "::" & Hex(crcL) & "-" & Hex(b1(ss - 2))
                    TextBox2.Text = TextBox2.Text & vbCrLf
                    TextBox2.Text = TextBox2.Text & "::" & Hex(crcH) & "-" & Hex(b1(ss - 1))
                    TextBox2.Text = TextBox2.Text & vbCrLf

                    If Hex(crcL) = Hex(b1(ss - 2)) And Hex(crcH) = Hex(b1(ss - 1)) Then

                        ' Bytes 1 and 2 are padded to two digits, so 0x02 and 0x17 give "0217",
                        ' the echo of cmdByte(2).
                        str2 = IIf(Len(Hex(b1(1))) > 1, Hex(b1(1)), "0" + Hex(b1(1))) & IIf(Len(Hex(b1(2))) > 1, Hex(b1(2)), "0" + Hex(b1(2)))

                        If str2 = "0217" Then
                            '操作成功
                            listStatus.Items.Add(j + 1 & ":" & m_CodeStr & "-OK.")
                            listStatus.SelectedIndex = listStatus.Items.Count - 1

                            k = k + 1
                        End If

                    Else
                        MsgBox("CRC error", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, rm.getstring("str11"))
                    End If

                Next j

                ' sendED is sent once after all rows, before the port is closed.
                sendED(sp1)

                sp1.DiscardInBuffer()
                sp1.Close()
            Catch ex As Exception
                ' Any exception ends the loop for the remaining rows, for example an empty cell
                ' whose Value is Nothing failing at ToString. The Finally block then closes the
                ' port and re-enables the form.
                listStatus.Items.Add(ex.Message)
                listStatus.SelectedIndex = listStatus.Items.Count - 1
            Finally
                If sp1.IsOpen Then sp1.Close()
                Enabled = True
            End Try

        End If

        Enabled = True

        If k > 0 Then
            listStatus.Items.Add(rm.getstring("str73"))
            listStatus.SelectedIndex = listStatus.Items.Count - 1

            MsgBox(rm.getstring("str73"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, rm.getstring("str11"))
        Else
            MsgBox(rm.getstring("str74"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, rm.getstring("str11"))
        End If

    End Sub

    Private Sub 名称更新至设备ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 名称更新至设备ToolStripMenuItem.Click
        ' The Boolean returned by delCardinfo is not used here.
        delCardinfo()

    End Sub

    ''' <summary>
    ''' Sends the 6-byte frame F0 01 19 00 plus CRC and waits for the device's answer. It returns
    ''' False when OpenPortV3 fails.
    ''' </summary>
    Function delCardinfo() As Boolean

        Dim i As Integer
        Dim delok As Integer
        Dim k As Integer
        Dim bFlag As Boolean
        Dim str1 As String, str2 As String
        Dim b1() As Byte, sp1 As New System.IO.Ports.SerialPort
        Dim ByteCodes() As Byte
        Dim crcH As Byte, crcL As Byte
        Dim n As Int64
        Dim ss As Integer
        Dim add As String
        Dim tet As Integer
        Dim usb As String

        ReDim ByteCodes(0)

        Enabled = False

        bFlag = False
        str2 = "3"

        ' The loop body runs exactly once.
        For i = 1 To 1
            listStatus.Items.Clear()

            usb = GetDevicePort(sp1)

            '打开串口
            If Not OpenPortV3(sp1, usb) Then

                listStatus.Items.Add(rm.getstring("str69") & usb)
                listStatus.Items.Add(rm.getstring("str71"))
                listStatus.Items.Add("- - - - - - - ")
                listStatus.SelectedIndex = listStatus.Items.Count - 1

                MsgBox(rm.getstring("str71"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, rm.getstring("str11"))

                Enabled = True
                delCardinfo = False

                Exit Function
            End If

            listStatus.Items.Add(rm.getstring("str69") & usb)
            listStatus.Items.Add(rm.getstring("str72"))
            listStatus.Items.Add("- - - - - - - ")
            listStatus.SelectedIndex = listStatus.Items.Count - 1

            ' This frame has the same layout as the grid command, but with command code 0x19 and
            ' no data; the CRC is appended low byte then high byte.
            ReDim ByteCodes(4 - 1)

            ByteCodes(0) = 240
            ByteCodes(1) = 1
            ByteCodes(2) = 25
            ByteCodes(3) = 0

            n = CRC_CCITT(ByteCodes)

            crcH = (n And &HFF00) \ &H100& And &HFF
            crcL = n And &HFF

            ReDim Preserve ByteCodes(6 - 1)

            ByteCodes(4) = CStr("&H" & Hex(crcL))
            ByteCodes(5) = CStr("&H" & Hex(crcH))

            sp1.DiscardInBuffer()
            sp1.Write(ByteCodes, 0, 6)

            tet = 0
            add = ""

            Enabled = False

            ' Each poll that finds fewer than 5 bytes adds one to tet. A CRC-valid reply ends the
            ' loop through Exit Do. A CRC mismatch discards the input and keeps polling without
            ' adding to tet.
            Do
                TimeDelay(100)

                ss = sp1.BytesToRead

                If ss < 5 Then
                    tet = tet + 1

                Else

                    ReDim b1(ss - 1)
                    sp1.Read(b1, 0, ss)

                    For k = 0 To ss - 1
                        str1 = Hex(b1(k))

                    Next k

                    n = CRC_CCITT_YZ(b1)

                    crcH = (n And &HFF00) \ &H100& And &HFF
                    crcL = n And &HFF

                    If Hex(crcL) = Hex(b1(ss - 2)) And Hex(crcH) = Hex(b1(ss - 1)) Then

                        add = IIf(Len(Hex(b1(1))) > 1, Hex(b1(1)), "0" + Hex(b1(1))) & IIf(Len(Hex(b1(2))) > 1, Hex(b1(2)), "0" + Hex(b1(2)))

                        ' "0219" is the echo of command 0x19 from ByteCodes(2); any other code in
                        ' a CRC-valid reply gives str76.
                        If add = "0219" Then

                            listStatus.Items.Add(rm.getstring("str75"))
                            listStatus.SelectedIndex = listStatus.Items.Count - 1

                            MsgBox(rm.getstring("str75"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, rm.getstring("str11"))

                            delok += 1

                        Else
                            MsgBox(rm.getstring("str76"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, rm.getstring("str11"))
                        End If

                        Exit Do

                    Else
                        MsgBox("CRC error", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, rm.getstring("str11"))
                        sp1.DiscardInBuffer()
                    End If
                End If

            Loop Until tet = 300

            ' tet reaches 300 only after 300 polls that each found fewer than 5 bytes, which is
            ' the timeout case.
            If tet = 300 Then
                MsgBox(rm.getstring("str76"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, rm.getstring("str11"))
            End If

            ' sendED goes out whether the command succeeded, failed or timed out.
            sendED(sp1)

            sp1.DiscardInBuffer()
            sp1.Close()

        Next i

        ' This is the only point after a successful open where the form is re-enabled.
        Enabled = True

    End Function

End Class
