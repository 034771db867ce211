' Talks to a serial-attached device over two protocols and turns its replies into counts, serial
' numbers, times and log records. The framed protocol (OpenPortV3 at 115200 baud) sends F0 01, an
' opcode, a length and a payload, followed by a CRC-CCITT pair. It then waits a fixed delay and
' checks the reply's CRC and header bytes before decoding big-endian fields through HexToDec. The
' single-byte protocol at 9600 baud starts each exchange with ConnectDivce, which stores the
' reply-derived divceVersion that Dellog, setTime and setTime_9 branch on, and ends it by writing
' &HED and closing the port. Module-level state (sEnd, divceVersion, JLm, DeviceRecort, firmware)
' is shared across calls and overwritten by each exchange that uses it.
Imports System.Resources.ResourceManager
Imports System.Globalization.CultureInfo

Module DownloadData

    '定义全局变量
    Public DFlag As Long           '记录日志数量
    ''' <summary>
    ''' Reset to 0 at the start of each downLogFromDevice and incremented once per stored record, so
    ''' it is the plain record count without the four header slots.
    ''' </summary>
    Public cslng As Int32
    ''' <summary>
    ''' GetDevicePort sets this to "V3" when a port answers the framed count request, and to ""
    ''' otherwise.
    ''' </summary>
    Public firmware As String
    Dim cardinfo(,) As String           '卡片信息
    ''' <summary>
    ''' Text form of the last download: a count line, a device-number line, then one Rec1 line per
    ''' record, each ending in vbNewLine.
    ''' </summary>
    Public DeviceRecort As String = ""   '设备内所有卡信息
    ''' <summary>
    ''' Send buffer resized with ReDim by GetRfCountV3, GetDeviceNO, SetDevecTimeV3, ConnectDivce
    ''' and the single-byte commands. GetCompletedCountV3, WriteReadCountNum, sendED and GetMachNum
    ''' declare their own local sEnd instead.
    ''' </summary>
    Dim sEnd(0) As Byte '发送流
    ''' <summary>
    ''' Written by VerC1 during every ConnectDivce handshake; Dellog, setTime and setTime_9 compare
    ''' it with "668899" and "668898" to pick timings and frame layouts.
    ''' </summary>
    Public divceVersion As String '设备版本
    ''' <summary>
    ''' Supplies localized messages by key; downLogFromDevice shows "str27" from it on each
    ''' communication failure.
    ''' </summary>
    Private rm As Object = New System.Resources.ResourceManager("quadano.FrmPmanset", System.Reflection.Assembly.GetExecutingAssembly())
    Dim ShuJu(90000) As String
    ''' <summary>
    ''' Holds the last count decoded by GetRfCountV3; the failure paths return a negative code
    ''' without assigning it.
    ''' </summary>
    Public RfCountV3 As Long = 0
    ''' <summary>
    ''' Filled by downLogFromDevice: slot 0 holds the header count, slot 1 the device number, and
    ''' records start at slot 4. Slots 2 and 3 are not written there.
    ''' </summary>
    Public JLm(60000) As String

    '读取串口
    Public Function GetDevicePort(ByVal SerialPort1 As System.IO.Ports.SerialPort) As String
        Dim ssub As String
        Dim allPort() As String = IO.Ports.SerialPort.GetPortNames
        Dim temp(0) As Byte

        For Each ssub In allPort
            ' GetRfCountV3 opens and closes its own port object, so SerialPort1 is not used in
            ' this pass; any result of 0 or more marks the port as V3.
            If GetRfCountV3(ssub) > -1 Then
                firmware = "V3"
                WriteConfigInfo("system", "USBPort", Mid(ssub, 4), "myconfig.xml")
                Return ssub
            End If
        Next
        ' Cleared before the second pass, so a device found only by the handshake leaves firmware
        ' as "".
        firmware = ""
        For Each ssub In allPort
            If ConnectDivce(SerialPort1, ssub) Then
                temp(0) = &HED
                SerialPort1.Write(temp, 0, 1)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                WriteConfigInfo("system", "USBPort", Mid(ssub, 4), "myconfig.xml") '保存到配置文件中
                Return ssub
            End If
            SerialPort1.Close()
        Next
        Return ""   'USB口不存在
    End Function

    ''' <summary>
    ''' Sets 115200 baud, 8 data bits, one stop bit and no parity, then opens the port. Any
    ''' exception (missing port, port in use, port already open) yields False instead of
    ''' propagating.
    ''' </summary>
    Public Function OpenPortV3(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal port As String) As Boolean
        Dim Stream As Boolean = False
        Try
            SerialPort1.BaudRate = Val(115200)
            SerialPort1.PortName = port
            SerialPort1.DataBits = 8
            SerialPort1.StopBits = IO.Ports.StopBits.One
            SerialPort1.Parity = IO.Ports.Parity.None
            SerialPort1.Open()
            Stream = SerialPort1.IsOpen
            Return Stream
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the framed request F0 01 09 00 plus CRC, waits 550 ms and reads whatever has arrived
    ''' as one reply. It returns the decoded count on success. It returns -1 when the port won't
    ''' open, the reply is under 5 bytes or anything throws; -2 when the CRC pair differs; and -3
    ''' when bytes 1 and 2 are not 02 09. The port it creates is closed on every path.
    ''' </summary>
    Public Function GetRfCountV3(ByVal port As String) As Long
        Dim RecBuf() As Byte      '设备返回的数据
        Dim RetScriData As Integer  '串口返回的数据长度
        Dim SerialPort1 As New System.IO.Ports.SerialPort

        Dim CRC As Long
        Dim Bcrc As Byte
        Dim bcrc1 As Byte
        Dim connBoo As Boolean = False    '判断是否能连接上设备，连接上后再发送指令

        Try
            If Not OpenPortV3(SerialPort1, port) Then
                Return -1
            End If

            ' ReDim clears the shared buffer to four zero bytes before the header is filled in.
            ReDim sEnd(3)
            sEnd(0) = &HF0
            sEnd(1) = &H1
            sEnd(2) = &H9
            sEnd(3) = &H0
            ' Example: traced through CRC_CCITT, the single byte &H01 gives &H1021, which makes
            ' Bcrc &H10 and bcrc1 &H21.
            CRC = CRC_CCITT(sEnd)   '计算CRC
            Bcrc = ((CRC And &HFF00) \ 256) And &HFF
            bcrc1 = CRC And &HFF
            ReDim Preserve sEnd(5)
            ' The low CRC byte goes first. The "&H.." string is converted to its byte value on
            ' assignment, so the example above would send &H21 then &H10.
            sEnd(4) = "&H" & Hex(bcrc1)
            sEnd(5) = "&H" & Hex(Bcrc)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Write(sEnd, 0, 6)

            ' There is no read loop: the whole reply must arrive within this fixed wait, and
            ' BytesToRead is taken as its length.
            TimeDelay(550.0)

            RetScriData = SerialPort1.BytesToRead
            If RetScriData < 5 Then  '通信超时提示重新选择指令
                Try
                    SerialPort1.DiscardInBuffer()
                    SerialPort1.Close()
                    Return -1
                Catch ex As Exception
                    Return -1
                End Try
            End If

            ReDim RecBuf(RetScriData - 1)
            SerialPort1.Read(RecBuf, 0, RetScriData)
            ' CRC_CCITT_YZ leaves out the last two received bytes, which are then compared against
            ' the computed low and high bytes in that order.
            CRC = CRC_CCITT_YZ(RecBuf)
            Bcrc = ((CRC And &HFF00) \ 256) And &HFF
            bcrc1 = CRC And &HFF

            If (Hex(bcrc1) = Hex(RecBuf(RetScriData - 2)) And Hex(Bcrc) = Hex(RecBuf(RetScriData - 1))) Then
                ' Each byte is padded to two hex digits, so this check reads bytes 1 and 2 as
                ' "0209"; byte 0 is not examined here, unlike in GetCompletedCountV3.
                Dim str As Object = IIf(Len(Hex(RecBuf(1))) > 1, Hex(RecBuf(1)), "0" & Hex(RecBuf(1))) & IIf(Len(Hex(RecBuf(2))) > 1, Hex(RecBuf(2)), "0" & Hex(RecBuf(2)))
                If str = "0209" Then
                    ' Bytes 4 to 7 form a big-endian 32-bit value: 00 00 01 2C becomes "0000012C",
                    ' which HexToDec turns into 300. A reply with a valid CRC but fewer than 8
                    ' bytes throws on indexing and ends in the Catch as -1.
                    str = IIf(Len(Hex(RecBuf(4))) > 1, Hex(RecBuf(4)), "0" & Hex(RecBuf(4))) & IIf(Len(Hex(RecBuf(5))) > 1, Hex(RecBuf(5)), "0" & Hex(RecBuf(5))) & IIf(Len(Hex(RecBuf(6))) > 1, Hex(RecBuf(6)), "0" & Hex(RecBuf(6))) & IIf(Len(Hex(RecBuf(7))) > 1, Hex(RecBuf(7)), "0" & Hex(RecBuf(7)))

                    SerialPort1.DiscardInBuffer()
                    SerialPort1.Close()
                    RfCountV3 = HexToDec(str)
                    Return RfCountV3
                End If
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return -3 'RF_GetInfoRC底板返回的数据非03信息类型，是错误数据
            End If
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return -2 'RF_GetInfoRC：检验和不正确

        Catch ex As Exception
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch
            End Try
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Parses the text as a base-16 Int32. Eight digits with the top bit set come out negative
    ''' (FFFFFFFF gives -1). Text that is not hex, or longer than eight digits, returns -1 through
    ''' the error handler.
    ''' </summary>
    Public Function HexToDec(ByVal strHex As String) As Long
        On Error GoTo L0
        Return Convert.ToInt32(strHex, 16)
L0:
        Return -1
    End Function

    '校验算法2
    Public Function CRC_CCITT_YZ(ByVal Data() As Byte) As Long
        Dim CRCINT As Long
        Dim temp As Long

        CRCINT = &H0
        For i = LBound(Data) To UBound(Data) - 2
            temp = Data(i) * 256
            For j = 8 To 1 Step -1
                ' Tests the incoming data bit against the top CRC bit; when their XOR is set, the
                ' CRC is shifted left and the polynomial folded in. The Mod 65536 lines drop any
                ' bit shifted past 16.
                If (temp Xor CRCINT) And &H8000 Then
                    CRCINT = CRCINT * 2
                    CRCINT = CRCINT Xor 4129
                Else
                    CRCINT = CRCINT * 2
                End If
                temp = temp * 2
                CRCINT = CRCINT Mod 65536
                temp = temp Mod 65536
            Next
        Next

        Return CRCINT

    End Function

    ''' <summary>
    ''' MSB-first CRC-16 with polynomial &amp;H1021 and start 0 over the whole array. Trace for
    ''' {&amp;H01}: temp starts at &amp;H0100 and shifts left each step, reaching &amp;H8000 only on
    ''' the eighth step, so the CRC becomes 0 * 2 Xor &amp;H1021 = &amp;H1021.
    ''' </summary>
    Public Function CRC_CCITT(ByVal Data() As Byte) As Long
        Dim CRCINT As Long
        Dim temp As Long

        CRCINT = &H0
        For i = LBound(Data) To UBound(Data)
            temp = Data(i) * 256
            For j = 8 To 1 Step -1
                If (temp Xor CRCINT) And &H8000 Then
                    CRCINT = CRCINT * 2
                    CRCINT = CRCINT Xor 4129
                Else
                    CRCINT = CRCINT * 2
                End If
                temp = temp * 2
                CRCINT = CRCINT Mod 65536
                temp = temp Mod 65536
            Next
        Next

        Return CRCINT

    End Function

    ''' <summary>
    ''' Same exchange as GetRfCountV3 with opcode &amp;H0B, but it checks reply bytes 0 to 2 against
    ''' F0 02 0B and has no exception handler. Port errors, and short replies with a valid CRC,
    ''' therefore propagate to the caller. It returns the count from bytes 4 to 7, or -1, -2 and -3
    ''' with the same meanings.
    ''' </summary>
    Public Function GetCompletedCountV3(ByVal port As String) As Long

        Dim RecBuf() As Byte      '设备返回的数据
        Dim sEnd() As Byte       '发送的指令流
        Dim RetScriData As Integer  '串口返回的数据长度
        Dim SerialPort1 As New System.IO.Ports.SerialPort

        Dim CRC As Long
        Dim Bcrc As Byte
        Dim bcrc1 As Byte
        Dim connBoo As Boolean = False    '判断是否能连接上设备，连接上后再发送指令

        If Not OpenPortV3(SerialPort1, port) Then
            Return -1
        End If

        ReDim sEnd(3)
        sEnd(0) = &HF0
        sEnd(1) = &H1
        sEnd(2) = &HB
        sEnd(3) = &H0
        CRC = CRC_CCITT(sEnd)   '计算CRC
        Bcrc = ((CRC And &HFF00) \ 256) And &HFF
        bcrc1 = CRC And &HFF
        ReDim Preserve sEnd(5)
        sEnd(4) = "&H" & Hex(bcrc1)
        sEnd(5) = "&H" & Hex(Bcrc)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Write(sEnd, 0, 6)


        TimeDelay(550.0)
        Dim SrcibyToStr As String = ""    '已录入数量
        RetScriData = SerialPort1.BytesToRead
        If RetScriData < 5 Then  '通信超时提示重新选择指令
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return -1

        End If

        ReDim RecBuf(RetScriData - 1)
        SerialPort1.Read(RecBuf, 0, RetScriData)
        CRC = CRC_CCITT_YZ(RecBuf)
        Bcrc = ((CRC And &HFF00) \ 256) And &HFF
        bcrc1 = CRC And &HFF

        If (Hex(bcrc1) = Hex(RecBuf(RetScriData - 2)) And Hex(Bcrc) = Hex(RecBuf(RetScriData - 1))) Then
            Dim i As Integer = 0
            Dim str As Object
            str = IIf(Len(Hex(RecBuf(i))) > 1, Hex(RecBuf(i)), "0" & Hex(RecBuf(i))) & IIf(Len(Hex(RecBuf(i + 1))) > 1, Hex(RecBuf(i + 1)), "0" & Hex(RecBuf(i + 1))) & IIf(Len(Hex(RecBuf(i + 2))) > 1, Hex(RecBuf(i + 2)), "0" & Hex(RecBuf(i + 2)))

            If str = "F0020B" Then
                i = 4
                str = IIf(Len(Hex(RecBuf(i))) > 1, Hex(RecBuf(i)), "0" & Hex(RecBuf(i))) & IIf(Len(Hex(RecBuf(i + 1))) > 1, Hex(RecBuf(i + 1)), "0" & Hex(RecBuf(i + 1))) & IIf(Len(Hex(RecBuf(i + 2))) > 1, Hex(RecBuf(i + 2)), "0" & Hex(RecBuf(i + 2))) & IIf(Len(Hex(RecBuf(i + 3))) > 1, Hex(RecBuf(i + 3)), "0" & Hex(RecBuf(i + 3)))

                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return HexToDec(str)
            Else
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return -3 'RF_GetCount; 底板返回的数据非02信息类型，是错误数据
            End If
        End If
        SerialPort1.DiscardInBuffer()
        SerialPort1.Close()
        Return -2 'RF_GetCount；检验和不正确
    End Function


    '获取UTC时间并转为年月日时分格式
    Public Function UTC_to_TRC(ByVal utc As String) As Date
        Dim SysUtc As Double
        Try
            SysUtc = Val("&H " & utc)
            Dim c As New Date(1970, 1, 1, 0, 0, 0) '定义一个1970年1月1日的时间
            Return DateAdd(DateInterval.Second, SysUtc, c)  '求c时间加上SysUtc秒后的时间。
        Catch ex As Exception
            Return New Date(1970, 1, 1, 0, 0, 0)
        End Try
    End Function

    '时间转换为UTC格式
    Public Function TRC_to_UTC() As String
        Dim Secs As Double
        Secs = DateDiff("s", New Date(1970, 1, 1, 0, 0, 0), Now)
        Return Hex(Secs)
    End Function

    ''' <summary>
    ''' Writes the framed command F0 01 0D 01 00 plus CRC to a port the caller has already opened,
    ''' never reads a reply, and always returns "OK". The three 600 ms delays make each call take at
    ''' least 1.8 seconds.
    ''' </summary>
    Public Function sendED(ByVal SerialPort1 As System.IO.Ports.SerialPort) As String

        Dim sEnd(4) As Byte       '发送的指令流
        Dim CRC As Long
        Dim Bcrc As Byte
        Dim bcrc1 As Byte
        sEnd(0) = &HF0
        sEnd(1) = &H1
        sEnd(2) = &HD
        sEnd(3) = &H1
        sEnd(4) = &H0
        TimeDelay(600.0)
        CRC = CRC_CCITT(sEnd)   '计算CRC
        Bcrc = ((CRC And &HFF00) \ 256) And &HFF
        bcrc1 = CRC And &HFF
        ReDim Preserve sEnd(6)
        TimeDelay(600.0)
        sEnd(5) = "&H" & Hex(bcrc1)
        sEnd(6) = "&H" & Hex(Bcrc)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Write(sEnd, 0, 7)
        TimeDelay(600.0)
        Return "OK"
    End Function

    ''' <summary>
    ''' Sends opcode &amp;H0C with a four-byte big-endian value and returns 1 when the reply starts
    ''' F0 02 0C. It returns -1 on open failure or a short reply, -2 on a CRC mismatch and -3 on a
    ''' wrong header. Only 50 ms is allowed for the reply to arrive.
    ''' </summary>
    Public Function WriteReadCountNum(ByVal Redcount As Long, ByVal port As String) As Integer
        Dim SerialPort1 As New System.IO.Ports.SerialPort
        Dim RecBuf() As Byte      '设备返回的数据
        Dim sEnd() As Byte       '发送的指令流
        Dim RetScriData As Integer  '串口返回的数据长度

        Dim CRC As Long
        Dim Bcrc As Byte
        Dim bcrc1 As Byte

        Dim resHex As String
        Dim connBoo As Boolean = False    '判断是否能连接上设备，连接上后再发送指令

        If Not OpenPortV3(SerialPort1, port) Then
            Return -1
        End If
        '连接上后开始指令通信
        ReDim sEnd(7)
        resHex = Hex(Redcount)
        sEnd(0) = &HF0
        sEnd(1) = &H1
        sEnd(2) = &HC
        sEnd(3) = &H4
        ' The hex length of the value decides how its digits are split into bytes. Example: 300 is
        ' "12C", length 3, so Case 2 gives sEnd(6) = &H1 and sEnd(7) = &H2C. One- and two-digit
        ' values fill only sEnd(7). Values longer than six hex digits match no case and leave
        ' bytes 4 to 7 at zero.
        Select Case Len(Hex(Redcount)) - 1
            Case 0
                sEnd(4) = &H0
                sEnd(5) = &H0
                sEnd(6) = &H0
                sEnd(7) = "&H" & resHex
            Case 1
                sEnd(4) = &H0
                sEnd(5) = &H0
                sEnd(6) = &H0
                sEnd(7) = "&H" & resHex
            Case 2
                sEnd(4) = &H0
                sEnd(5) = &H0
                sEnd(6) = "&H" & Mid(resHex, 1, 1)
                sEnd(7) = "&H" & Mid(resHex, 2)
            Case 3
                sEnd(4) = &H0
                sEnd(5) = &H0
                sEnd(6) = "&H" & Mid(resHex, 1, 2)
                sEnd(7) = "&H" & Mid(resHex, 3, 2)
            Case 4
                sEnd(4) = &H0
                sEnd(5) = "&H" & Mid(resHex, 1, 1)
                sEnd(6) = "&H" & Mid(resHex, 2, 2)
                sEnd(7) = "&H" & Mid(resHex, 4, 2)
            Case 5
                sEnd(4) = &H0
                sEnd(5) = "&H" & Mid(resHex, 1, 2)
                sEnd(6) = "&H" & Mid(resHex, 3, 2)
                sEnd(7) = "&H" & Mid(resHex, 5, 2)
        End Select
        ' The CRC covers all eight bytes, header and payload together.
        CRC = CRC_CCITT(sEnd)   '计算CRC
        Bcrc = ((CRC And &HFF00) \ 256) And &HFF
        bcrc1 = CRC And &HFF
        ReDim Preserve sEnd(9)
        sEnd(8) = "&H" & Hex(bcrc1)
        sEnd(9) = "&H" & Hex(Bcrc)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Write(sEnd, 0, 10)
        TimeDelay(50.0)
        RetScriData = SerialPort1.BytesToRead
        If RetScriData < 5 Then  '通信超时提示重新选择指令
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return -1
        Else
            ReDim RecBuf(RetScriData - 1)
            SerialPort1.Read(RecBuf, 0, RetScriData)

            CRC = CRC_CCITT_YZ(RecBuf)
            Bcrc = ((CRC And &HFF00) \ 256) And &HFF
            bcrc1 = CRC And &HFF

            If (Hex(bcrc1) = Hex(RecBuf(RetScriData - 2)) And Hex(Bcrc) = Hex(RecBuf(RetScriData - 1))) Then
                Dim i As Integer = 0
                Dim str As Object
                str = IIf(Len(Hex(RecBuf(i))) > 1, Hex(RecBuf(i)), "0" & Hex(RecBuf(i))) & IIf(Len(Hex(RecBuf(i + 1))) > 1, Hex(RecBuf(i + 1)), "0" & Hex(RecBuf(i + 1))) & IIf(Len(Hex(RecBuf(i + 2))) > 1, Hex(RecBuf(i + 2)), "0" & Hex(RecBuf(i + 2)))
                If str = "F0020C" Then  '成功
                    SerialPort1.DiscardInBuffer()
                    SerialPort1.Close()
                    Return 1
                Else
                    SerialPort1.DiscardInBuffer()
                    SerialPort1.Close()
                    Return -3
                End If
            Else
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return -2
            End If
        End If
    End Function

    '获取机器序列号
    Public Function GetDeviceNO(ByVal port As String) As String
        Dim SerialPort1 As New System.IO.Ports.SerialPort 'USB串口
        Dim RecBuf() As Byte      '设备返回的数据
        Dim RetScriData As Integer  '串口返回的数据长度


        Dim CRC As Long ' 16进制CRC校验码
        Dim Bcrc As Byte
        Dim bcrc1 As Byte
        Dim MSBDino As Long
        Dim connBoo As Boolean = False    '判断是否能连接上设备，连接上后再发送指令

        If Not OpenPortV3(SerialPort1, port) Then
            MsgBox("端口打开失败")
            Return ""
        Else
            '连接上后开始指令通信
            ReDim sEnd(3)
            Dim j As Integer = 0
            sEnd(0) = &HF0
            sEnd(1) = &H1
            sEnd(2) = &H2
            sEnd(3) = &H0
            CRC = CRC_CCITT(sEnd)   '计算CRC
            Bcrc = ((CRC And &HFF00) \ 256) And &HFF
            bcrc1 = CRC And &HFF
            ReDim Preserve sEnd(5)
            sEnd(4) = "&H" & Hex(bcrc1)
            sEnd(5) = "&H" & Hex(Bcrc)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Write(sEnd, 0, 6)

            TimeDelay(150.0)

            RetScriData = SerialPort1.BytesToRead
            If RetScriData < 5 Then  '通信超时提示重新选择指令
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return "0"
            End If
            ReDim RecBuf(RetScriData - 1)
            SerialPort1.Read(RecBuf, 0, RetScriData)

            '获取设备高位机器序列号
            CRC = CRC_CCITT_YZ(RecBuf)
            Bcrc = ((CRC And &HFF00) \ 256) And &HFF
            bcrc1 = CRC And &HFF

            If (Hex(bcrc1) = Hex(RecBuf(RetScriData - 2)) And Hex(Bcrc) = Hex(RecBuf(RetScriData - 1))) Then
                Dim str As Object
                ' Example: reply bytes 00 01 E2 40 give "0001E240", which HexToDec turns into
                ' 123456 and CStr into "123456".
                str = IIf(Len(Hex(RecBuf(4))) > 1, Hex(RecBuf(4)), "0" & Hex(RecBuf(4))) & IIf(Len(Hex(RecBuf(5))) > 1, Hex(RecBuf(5)), "0" & Hex(RecBuf(5))) & IIf(Len(Hex(RecBuf(6))) > 1, Hex(RecBuf(6)), "0" & Hex(RecBuf(6))) & IIf(Len(Hex(RecBuf(7))) > 1, Hex(RecBuf(7)), "0" & Hex(RecBuf(7)))
                MSBDino = HexToDec(str)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return CStr(MSBDino)
            Else
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return "0"
            End If
        End If

    End Function

    '校正V3机器时间
    Public Function SetDevecTimeV3(ByVal port As String) As String
        Dim SerialPort1 As New System.IO.Ports.SerialPort
        Dim RecBuf() As Byte      '设备返回的数据
        Dim RetScriData As Integer  '串口返回的数据长度

        Dim CRC As Long
        Dim Bcrc As Byte
        Dim bcrc1 As Byte
        Dim curTime As String    'UTC时间
        Dim Crd_Time As String   '卡内当前时间
        Dim Sys_Times As String  '电脑当前时间
        Dim connBoo As Boolean = False    '判断是否能连接上设备，连接上后再发送指令

        If Not OpenPortV3(SerialPort1, port) Then
            Return "-1"
        End If
        '连接上后开始指令通信
        ReDim sEnd(7)
        sEnd(0) = &HF0
        sEnd(1) = &H1
        sEnd(2) = &H6
        sEnd(3) = &H4
        curTime = TRC_to_UTC()
        ' Sys_Times is captured before the write, so the time spent in both exchanges counts
        ' toward the 5-second limit.
        Sys_Times = Now
        ' Length minus 3 picks the byte split of the hex seconds. Example: "1A2B3C4D" has length
        ' 8, so Case 5 gives bytes 1A 2B 3C 4D. A three-digit value (Case 0) writes nothing,
        ' leaving bytes 4 to 7 zero from the ReDim; more than eight digits matches no case.
        Select Case Len(curTime) - 3
            Case 0
            Case 1
                sEnd(4) = &H0
                sEnd(5) = &H0
                sEnd(6) = "&H" & Mid(curTime, 1, 2)
                sEnd(7) = "&H" & Mid(curTime, 3, 2)
            Case 2
                sEnd(4) = &H0
                sEnd(5) = "&H" & Mid(curTime, 1, 1)
                sEnd(6) = "&H" & Mid(curTime, 2, 2)
                sEnd(7) = "&H" & Mid(curTime, 4, 2)
            Case 3
                sEnd(4) = &H0
                sEnd(5) = "&H" & Mid(curTime, 1, 2)
                sEnd(6) = "&H" & Mid(curTime, 3, 2)
                sEnd(7) = "&H" & Mid(curTime, 5, 2)
            Case 4
                sEnd(4) = "&H" & Mid(curTime, 1, 1)
                sEnd(5) = "&H" & Mid(curTime, 2, 2)
                sEnd(6) = "&H" & Mid(curTime, 4, 2)
                sEnd(7) = "&H" & Mid(curTime, 6, 2)
            Case 5
                sEnd(4) = "&H" & Mid(curTime, 1, 2)
                sEnd(5) = "&H" & Mid(curTime, 3, 2)
                sEnd(6) = "&H" & Mid(curTime, 5, 2)
                sEnd(7) = "&H" & Mid(curTime, 7, 2)
        End Select
        CRC = CRC_CCITT(sEnd)   '计算CRC
        Bcrc = ((CRC And &HFF00) \ 256) And &HFF
        bcrc1 = CRC And &HFF
        ReDim Preserve sEnd(9)
        sEnd(8) = "&H" & Hex(bcrc1)
        sEnd(9) = "&H" & Hex(Bcrc)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Write(sEnd, 0, 10)

        TimeDelay(150.0)
        RetScriData = SerialPort1.BytesToRead
        If RetScriData < 5 Then  '通信超时提示重新选择指令
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return "-1"
        End If

        ReDim RecBuf(RetScriData - 1)
        SerialPort1.Read(RecBuf, 0, RetScriData)
        CRC = CRC_CCITT_YZ(RecBuf)
        Bcrc = ((CRC And &HFF00) \ 256) And &HFF
        bcrc1 = CRC And &HFF

        ' For the &H06 reply only the CRC is checked; its header bytes are not examined before the
        ' read-back request is sent.
        If (Hex(bcrc1) = Hex(RecBuf(RetScriData - 2)) And Hex(Bcrc) = Hex(RecBuf(RetScriData - 1))) Then
            ReDim sEnd(3)
            sEnd(0) = &HF0
            sEnd(1) = &H1
            sEnd(2) = &H3
            sEnd(3) = &H0
            CRC = CRC_CCITT(sEnd)   '计算CRC
            Bcrc = ((CRC And &HFF00) \ 256) And &HFF
            bcrc1 = CRC And &HFF
            ReDim Preserve sEnd(5)
            sEnd(4) = "&H" & Hex(bcrc1)
            sEnd(5) = "&H" & Hex(Bcrc)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Write(sEnd, 0, 6)
            TimeDelay(50.0)
            RetScriData = SerialPort1.BytesToRead '获取时间加密密钥
            If RetScriData < 5 Then  '通信超时提示重新选择指令
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return "-1"
            End If

            ReDim RecBuf(RetScriData - 1)
            SerialPort1.Read(RecBuf, 0, RetScriData)
            CRC = CRC_CCITT_YZ(RecBuf)
            Bcrc = ((CRC And &HFF00) \ 256) And &HFF
            bcrc1 = CRC And &HFF

            If (Hex(bcrc1) = Hex(RecBuf(RetScriData - 2)) And Hex(Bcrc) = Hex(RecBuf(RetScriData - 1))) Then
                Dim str As Object
                str = IIf(Len(Hex(RecBuf(4))) > 1, Hex(RecBuf(4)), "0" & Hex(RecBuf(4))) & IIf(Len(Hex(RecBuf(5))) > 1, Hex(RecBuf(5)), "0" & Hex(RecBuf(5))) & IIf(Len(Hex(RecBuf(6))) > 1, Hex(RecBuf(6)), "0" & Hex(RecBuf(6))) & IIf(Len(Hex(RecBuf(7))) > 1, Hex(RecBuf(7)), "0" & Hex(RecBuf(7)))
                '取得的密钥转换为设备内当前时间
                Crd_Time = UTC_to_TRC(str)
            Else
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return "-1"
            End If

            ' DateDiff gives device time minus PC time. The result fails when the device is 5
            ' or more seconds ahead or behind.
            If Math.Abs(DateDiff("s", CDate(Sys_Times), CDate(Crd_Time))) < 5 Then '如果时间误差在5秒钟内，则保存时间误差
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return Crd_Time
            Else
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return "-1"
            End If
        Else
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return "-1"
        End If
    End Function


    '串口通信函数
    Public Function OpenPort(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal port As String) As Boolean
        Dim Stream As Boolean = False
        Try
            SerialPort1.BaudRate = Val(9600) ''波特率
            SerialPort1.PortName = port     '端口
            SerialPort1.DataBits = 8
            SerialPort1.StopBits = IO.Ports.StopBits.One
            SerialPort1.Parity = IO.Ports.Parity.None
            SerialPort1.Open()
            Stream = SerialPort1.IsOpen
            Return Stream
        Catch ex As Exception
            Return False
        End Try

    End Function

    '连接设备
    Public Function ConnectDivce(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal port As String) As Boolean
        Dim recb() As Byte
        ReDim sEnd(0)
        Dim i As Integer
        Try

            If Not OpenPort(SerialPort1, port) Then
                Return False
            End If
            'USB口已打开，测试是否能够密斥锁码
            '建立连接状态
            sEnd(0) = &H0
            SerialPort1.Write(sEnd, 0, 1)
            TimeDelay(20.0)
            ' The discard drops any answer to the &H00 byte, so only the reply to &H12 is read.
            SerialPort1.DiscardInBuffer()
            sEnd(0) = &H12
            SerialPort1.Write(sEnd, 0, 1)
            TimeDelay(500.0)
            i = SerialPort1.BytesToRead
            If i < 8 Then
                sEnd(0) = &HED
                SerialPort1.Write(sEnd, 0, 1)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return False
            End If


            ReDim recb(i - 1)
            SerialPort1.Read(recb, 0, i)
            SerialPort1.DiscardInBuffer()
            Dim divce As String = VerC1(recb)  '获取设备版本号

            ' On success the port stays open at 9600 baud, and the caller must write &HED and
            ' close it. Every failure path here closes the port itself; the checked ones also
            ' write &HED first.
            If divce = "668899" Or divce = "668898" Then '密锁准备就绪
                Return True
            End If

            sEnd(0) = &HED
            SerialPort1.Write(sEnd, 0, 1)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()

            Return False   '不属于规定密码锁

        Catch ex As Exception
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch
            End Try
            Return False
        End Try
    End Function


    '获取智能卡设备内所有扇区信息并保存到数组中
    Public Function downLogFromDevice(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal usbport As String) As Boolean

        Dim Device_Num As String      '设备内记录的数量
        Dim Card_Num As Long      '卡片信息个数
        Dim Redecv() As Byte      '返回数据
        Dim Recerve() As Byte      '返回数据
        Dim geszcd As Integer
        Dim temp(0) As Byte
        ReDim temp(0)
        '连接上后开始指令通信

        Device_Num = ""    '密锁地址赋值为空
        '连接上后开始指令通信
        On Error Resume Next
        cslng = 0
        If Not ConnectDivce(SerialPort1, usbport) Then
            MessageBox.Show(rm.GetString("str27"), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        DFlag = 0 '初始化索引头
        Card_Num = 0
        DeviceRecort = "" '日志数量为0

        temp(0) = &H18  '日志头部
        SerialPort1.Write(temp, 0, 1)
        TimeDelay(150.0)
        geszcd = SerialPort1.BytesToRead
        If geszcd < 2 Then
            MessageBox.Show(rm.GetString("str27"), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return False
        End If
        ReDim Redecv(geszcd - 1)
        SerialPort1.Read(Redecv, 0, geszcd)
        ' Bar1 characters 7 to 10 are reply bytes 4 and 5, read as a 16-bit hex count: bytes 01 2C
        ' give "012C", which is 300.
        Dim i As Integer = CLng("&H" & Mid(Bar1(Redecv), 7, 4))
        temp(0) = &H14
        SerialPort1.Write(temp, 0, 1)
        TimeDelay(150.0)
        geszcd = SerialPort1.BytesToRead
        ' A short reply to &H14 only shows the message; the download continues with an empty
        ' device number.
        If geszcd < 5 Then
            MessageBox.Show(rm.GetString("str27"), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ReDim Recerve(geszcd - 1)
            SerialPort1.Read(Recerve, 0, geszcd)
            ' Characters 10, 12, 14 and 16 are the low hex digits of bytes 5 to 8, so bytes 01 02
            ' 03 04 there give "1234".
            Device_Num = Mid(Bar1(Recerve), 10, 1) & Mid(Bar1(Recerve), 12, 1) & Mid(Bar1(Recerve), 14, 1) & Mid(Bar1(Recerve), 16, 1)
        End If
        SerialPort1.DiscardInBuffer()
        JLm(0) = CStr(i)
        JLm(1) = Device_Num
        ' Record slots start at index 4, so JLm(2) and JLm(3) keep whatever they held before.
        Card_Num = 4
        DeviceRecort = CStr(i) + vbNewLine + Device_Num + vbNewLine '保存头部信息
        Do
            temp(0) = &H20
            SerialPort1.Write(temp, 0, 1)
            TimeDelay(100.0)
            ' Reset first: when the port has failed, the read below is skipped and the reply
            ' counts as too short instead of reusing the last length.
            geszcd = 0
            geszcd = SerialPort1.BytesToRead
            If geszcd < 2 Then
                MessageBox.Show(rm.GetString("str27"), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return False
            End If
            ReDim Recerve(geszcd - 1)
            SerialPort1.Read(Recerve, 0, geszcd)

            ' Bar1 characters 5 and 6 are byte 3, the same byte Rec1 reads as the month. Records
            ' where it is FF, and the 3D end reply, are skipped and not counted.
            If Mid(Bar1(Recerve), 5, 2) <> "FF" And Bar1(Recerve) <> "3D" Then
                JLm(Card_Num) = Rec1(Recerve)
                Card_Num += 1
                cslng += 1
                DeviceRecort = DeviceRecort + Rec1(Recerve) + vbNewLine
            End If
            SerialPort1.DiscardInBuffer()
        Loop While Bar1(Recerve) <> "3D"
        DFlag = Card_Num
        temp(0) = &HED
        SerialPort1.Write(temp, 0, 1)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Close()
        Return True
    End Function

    '返回账本数量
    Public Function GetLogNum(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal usbport As String) As String
        Dim nuym As Integer
        Dim recevb() As Byte
        ReDim sEnd(0)
        If Not ConnectDivce(SerialPort1, usbport) Then
            Return ""
        Else
            sEnd(0) = &H18
            SerialPort1.Write(sEnd, 0, 1)
            Threading.Thread.Sleep(150)
            nuym = SerialPort1.BytesToRead
            If nuym < 2 Then
                MsgBox("通信中断", , "提示")
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return ""
            Else
                ReDim recevb(nuym - 1)
                SerialPort1.Read(recevb, 0, nuym)
                sEnd(0) = &HED
                SerialPort1.Write(sEnd, 0, 1)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return CLng("&H" & Mid(Bar1(recevb), 7, 4))
            End If
        End If
    End Function

    '获取设备序列号
    Public Function GetMachNum(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal usbport As String) As String

        Dim nuym As Integer
        Dim recevb() As Byte
        Dim sEnd(0) As Byte
        ReDim sEnd(0)
        Dim recevss As String = ""

        Try
            If Not ConnectDivce(SerialPort1, usbport) Then
                Return ""
            Else
                sEnd(0) = &H14
                SerialPort1.Write(sEnd, 0, 1)
                Threading.Thread.Sleep(150)
                nuym = SerialPort1.BytesToRead
                If nuym < 5 Then
                    MsgBox("获取失败", , "提示")
                Else
                    ReDim recevb(nuym - 1)
                    SerialPort1.Read(recevb, 0, nuym)
                    If Mid(Bar1(recevb), 3, 4) = "1122" Then '判断是虚拟密匙
                        recevss = Mid(Bar1(recevb), 9, 8)
                    Else
                        recevss = Mid(Bar1(recevb), 10, 1) & Mid(Bar1(recevb), 12, 1) & Mid(Bar1(recevb), 14, 1) & Mid(Bar1(recevb), 16, 1)
                    End If
                End If
                sEnd(0) = &HED
                SerialPort1.Write(sEnd, 0, 1)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return recevss
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sends &amp;H26 after the handshake, then waits 600 ms for version "668899" or 3800 ms for
    ''' "668898". Success needs exactly two reply bytes, with the second one &amp;H3C. Any runtime
    ''' error goes to L0 and returns False.
    ''' </summary>
    Public Function Dellog(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal port As String) As Boolean
        Dim recev() As Byte
        ReDim sEnd(0)
        On Error GoTo L0
        If Not ConnectDivce(SerialPort1, port) Then
            Return False
        Else
            SerialPort1.DiscardInBuffer()
            sEnd(0) = &H26
            SerialPort1.Write(sEnd, 0, 1)
            If divceVersion = "668899" Then
                TimeDelay(600.0)
            ElseIf divceVersion = "668898" Then
                TimeDelay(3800.0)
            End If
            Dim reint As Int32 = SerialPort1.BytesToRead
            If reint = 2 Then
                ReDim recev(reint - 1)
                SerialPort1.Read(recev, 0, reint)
                If Bar1(recev) = "3C" Then
                    Dellog = True
                Else
                    Dellog = False
                End If
            Else
                Dellog = False
            End If
            sEnd(0) = &HED
            SerialPort1.Write(sEnd, 0, 1)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return Dellog
        End If
L0:
        Return False   '删除失败
    End Function

    '设置警报时间
    Public Function SetAlerts(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal port As String) As Boolean
        ReDim sEnd(0)
        Dim rr(3) As Byte
        Try

            If Not ConnectDivce(SerialPort1, port) Then
                Return False
            Else
                Dim recevb() As Byte
                rr(0) = &H3B
                rr(1) = &HC3
                rr(2) = &H50
                SerialPort1.Write(rr, 0, 3)
                TimeDelay(550.0)
                Dim i As Integer
                i = SerialPort1.BytesToRead
                Dim jk As Boolean
                If i = 4 Then
                    ReDim recevb(i - 1)
                    SerialPort1.Read(recevb, 0, i)
                    jk = True
                Else
                    jk = False
                End If
                SerialPort1.DiscardInBuffer()
                sEnd(0) = &HED
                SerialPort1.Write(sEnd, 0, 1)
                SerialPort1.DiscardInBuffer()
                SerialPort1.Close()
                Return jk
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    '同步PC时间到设备中
    Public Function setTime(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal usbport As String) As Boolean
        Dim st(7) As Byte
        ReDim sEnd(0)
        On Error GoTo L0
        If Not ConnectDivce(SerialPort1, usbport) Then
            Return False
        End If

        Dim hh As Long
        If divceVersion = "668899" Then
            st(0) = &H2D   '设置日期时间
            ' Str adds a leading space, so characters 4 and 5 are the year's last two digits and
            ' character 5 alone is one digit, which makes hh 0. "&H" joined to the two digits then
            ' reads them as hex, so a year ending in 37 becomes &H37.
            hh = Val(Mid(Str(Year(Now)), 5, 2)) \ 10
            st(1) = CByte("&H" & hh * 16 + Val(Mid(Str(Year(Now)), 4, 2)) - hh * 10)
            hh = Month(Now()) \ 10
            st(2) = hh * 16 + Month(Now()) - hh * 10
            hh = DateAndTime.Day(Now()) \ 10
            st(3) = hh * 16 + DateAndTime.Day(Now()) - hh * 10
            hh = Hour(Now()) \ 10
            st(4) = hh * 16 + Hour(Now()) - hh * 10
            hh = Minute(Now()) \ 10
            st(5) = hh * 16 + Minute(Now()) - hh * 10
            hh = Second(Now()) \ 10
            st(6) = hh * 16 + Second(Now()) - hh * 10
            SerialPort1.Write(st, 0, 7)
            Threading.Thread.Sleep(200)
        ElseIf divceVersion = "668898" Then
            st(0) = &H9D
            st(1) = &H5
            hh = Val(Mid(Str(Year(Now)), 5, 2)) \ 10
            st(2) = CByte("&H" & hh * 16 + Val(Mid(Str(Year(Now)), 4, 2)) - hh * 10)
            hh = Month(Now()) \ 10
            st(3) = hh * 16 + Month(Now()) - hh * 10
            hh = DateAndTime.Day(Now()) \ 10
            st(4) = hh * 16 + DateAndTime.Day(Now()) - hh * 10
            SerialPort1.Write(st, 0, 5)
            Threading.Thread.Sleep(200)
            ReDim st(7)
            st(0) = &H9D
            st(1) = 0      '设置时间
            hh = Hour(Now()) \ 10
            st(2) = hh * 16 + Hour(Now()) - hh * 10
            hh = Minute(Now()) \ 10
            st(3) = hh * 16 + Minute(Now()) - hh * 10
            hh = Second(Now()) \ 10
            st(4) = hh * 16 + Second(Now()) - hh * 10

            SerialPort1.Write(st, 0, 5)
            Threading.Thread.Sleep(200)
        End If

        sEnd(0) = &HED
        SerialPort1.Write(sEnd, 0, 1)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Close()
        Return True
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error")
        Return False
    End Function

    '重置密匙时间，与setTime为同一函数，只执行函数的后半部分
    Public Function setTime_9(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal usbport As String) As Boolean
        Dim st(7) As Byte
        ReDim sEnd(0)
        On Error GoTo L0
        If Not ConnectDivce(SerialPort1, usbport) Then
            Return False
        End If

        Dim hh As Long
        If divceVersion = "668899" Then
            st(0) = &H2D   '设置日期时间
            hh = Val(Mid(Str(Year(Now)), 5, 2)) \ 10
            st(1) = CByte("&H" & hh * 16 + Val(Mid(Str(Year(Now)), 4, 2)) - hh * 10)
            hh = Month(Now()) \ 10
            st(2) = hh * 16 + Month(Now()) - hh * 10
            hh = DateAndTime.Day(Now()) \ 10
            st(3) = hh * 16 + DateAndTime.Day(Now()) - hh * 10
            hh = Hour(Now()) \ 10
            st(4) = hh * 16 + Hour(Now()) - hh * 10
            hh = Minute(Now()) \ 10
            st(5) = hh * 16 + Minute(Now()) - hh * 10
            hh = 0 \ 10
            st(6) = hh * 16 + 9 - hh * 10

            SerialPort1.Write(st, 0, 7)
            Threading.Thread.Sleep(200)
        ElseIf divceVersion = "668898" Then
            st(0) = &H9D
            st(1) = &H5
            hh = Val(Mid(Str(Year(Now)), 5, 2)) \ 10
            st(2) = CByte("&H" & hh * 16 + Val(Mid(Str(Year(Now)), 4, 2)) - hh * 10)
            hh = Month(Now()) \ 10
            st(3) = hh * 16 + Month(Now()) - hh * 10
            hh = DateAndTime.Day(Now()) \ 10
            st(4) = hh * 16 + DateAndTime.Day(Now()) - hh * 10
            SerialPort1.Write(st, 0, 5)
            Threading.Thread.Sleep(200)
            ReDim st(7)
            st(0) = &H9D
            st(1) = 0      '设置时间
            hh = Hour(Now()) \ 10
            st(2) = hh * 16 + Hour(Now()) - hh * 10
            hh = Minute(Now()) \ 10
            st(3) = hh * 16 + Minute(Now()) - hh * 10
            hh = Second(Now()) \ 10
            st(4) = hh * 16 + Second(Now()) - hh * 10

            SerialPort1.Write(st, 0, 5)
            Threading.Thread.Sleep(200)
        End If

        sEnd(0) = &HED
        SerialPort1.Write(sEnd, 0, 1)
        SerialPort1.DiscardInBuffer()
        SerialPort1.Close()
        Return True
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error")
        Return False
    End Function

    '设置设备编号
    Public Function SetDevicenum(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal usbport As String, ByVal Devicenum As String) As Boolean
        Try
            ReDim sEnd(0)
            Dim rbc(10) As Byte
            If Not ConnectDivce(SerialPort1, usbport) Then
                Return False
            End If
            '连接上后开始指令通信

            rbc(0) = &H37
            Select Case Len(Devicenum) - 1
                Case 0
                    rbc(1) = &H0
                    rbc(2) = &H0
                    rbc(3) = &H0
                    rbc(4) = &H0
                    rbc(5) = &H0
                    rbc(6) = &H0
                    rbc(7) = Val(Devicenum)
                    rbc(8) = &H0
                    rbc(9) = &H0
                    rbc(10) = &H0
                Case 1
                    rbc(1) = &H0
                    rbc(2) = &H0
                    rbc(3) = &H0
                    rbc(4) = &H0
                    rbc(5) = &H0
                    rbc(6) = Val(Mid(Devicenum, 1, 1))
                    rbc(7) = Val(Mid(Devicenum, 2, 1))
                    rbc(8) = &H0
                    rbc(9) = &H0
                    rbc(10) = &H0
                Case 2
                    rbc(1) = &H0
                    rbc(2) = &H0
                    rbc(3) = &H0
                    rbc(4) = &H0
                    rbc(5) = Val(Mid(Devicenum, 1, 1))
                    rbc(6) = Val(Mid(Devicenum, 2, 1))
                    rbc(7) = Val(Mid(Devicenum, 3, 1))
                    rbc(8) = &H0
                    rbc(9) = &H0
                    rbc(10) = &H0
                Case 3
                    rbc(1) = &H0
                    rbc(2) = &H0
                    rbc(3) = &H0
                    rbc(4) = Val(Mid(Devicenum, 1, 1))
                    rbc(5) = Val(Mid(Devicenum, 2, 1))
                    rbc(6) = Val(Mid(Devicenum, 3, 1))
                    rbc(7) = Val(Mid(Devicenum, 4, 1))
                    rbc(8) = &H0
                    rbc(9) = &H0
                    rbc(10) = &H0
            End Select
            SerialPort1.Write(rbc, 0, 11)
            ' After the 600 ms pause the input is discarded, so any answer to the number frame is
            ' dropped rather than checked.
            Threading.Thread.Sleep(600)
            SerialPort1.DiscardInBuffer()
            sEnd(0) = &HED
            SerialPort1.Write(sEnd, 0, 1)
            Threading.Thread.Sleep(100)

            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Return True
        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try

    End Function

    '通过USB获取密匙当前日期时间
    Public Function gettimeS(ByVal SerialPort1 As System.IO.Ports.SerialPort, ByVal usbport As String, ByRef DeviceTime As String) As Boolean
        ReDim sEnd(0)
        Dim t_year As String
        Dim t_month As String
        Dim t_day As String
        Dim t_hour As String
        Dim t_min As String
        Dim t_sec As String
        Dim DeviceTimess As String = ""
        Dim RecBuf() As Byte
        Dim RetScriData As Integer
        Try
            If Not ConnectDivce(SerialPort1, usbport) Then
                Return False '通信建立失败
            End If
            sEnd(0) = &H19
            SerialPort1.Write(sEnd, 0, 1)
            Threading.Thread.Sleep(500)

            RetScriData = SerialPort1.BytesToRead
            ' With fewer than 6 bytes, DeviceTime is left unchanged and DeviceTimess stays empty
            ' for TimeDiff; &HED is still sent and the port closed below.
            If RetScriData < 6 Then

            Else
                ReDim RecBuf(RetScriData - 1)
                SerialPort1.Read(RecBuf, 0, RetScriData)

                t_year = Mid(Bar1(RecBuf), 3, 2)
                t_month = Mid(Bar1(RecBuf), 5, 2)
                t_day = Mid(Bar1(RecBuf), 7, 2)
                t_hour = Mid(Bar1(RecBuf), 9, 2)
                t_min = Mid(Bar1(RecBuf), 11, 2)
                t_sec = Mid(Bar1(RecBuf), 13, 2)

                DeviceTimess = "20" & t_year & "-" & t_month & "-" & t_day & " " & t_hour & ":" & t_min & ":" & t_sec

                DeviceTime = DeviceTimess
            End If

            sEnd(0) = &HED
            SerialPort1.Write(sEnd, 0, 1)
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()

            Return TimeDiff(DeviceTimess, Now) '返回
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the two times are at most 120 seconds apart in either direction. The
    ''' DateDiff result is held as text and a leading "-" is stripped before the comparison, so
    ''' "-200" fails like "200" while "-30" passes. An argument that cannot become a date jumps to
    ''' L0 and gives False.
    ''' </summary>
    Public Function TimeDiff(ByVal sBegin, ByVal sEnd) As Boolean
        Dim res As String
        On Error GoTo L0 '时间差小于120秒
        res = DateDiff("s", sBegin, sEnd)
        If Left(res, 1) = "-" Then
            TimeDiff = True
            If Mid(res, 2) > 120 Then
                Return False
            End If
        Else
            TimeDiff = True
            If res > 120 Then
                Return False
            End If
        End If
        Exit Function
L0:
        If Err.Number <> 0 Then
            Return False
        End If
    End Function

    '字节到字符串
    Public Function Bar1(ByVal InByte As Byte()) As String
        Dim outStr As String
        outStr = ""
        For i = 1 To UBound(InByte)
            If Len(Trim(Hex(InByte(i)))) = 2 Then
                outStr = outStr + Hex(InByte(i))
            ElseIf Len(Trim(Hex(InByte(i)))) = 0 Then
                outStr = outStr + "00"
            ElseIf Len(Trim(Hex(InByte(i)))) = 1 Then
                outStr = outStr + "0" & Hex(InByte(i))
            End If
        Next
        Return outStr
    End Function
    '获取设备版本号
    Public Function VerC1(ByVal InByte As Byte()) As String
        Dim outStr As String
        outStr = ""
        Dim divss As String
        For i = 1 To UBound(InByte)
            outStr = outStr + Trim(InByte(i))
        Next
        divss = Mid(outStr, 3, 6)
        divceVersion = divss
        Return divss
    End Function
    '记录字符串
    Public Function Rec1(ByVal InByte As Byte()) As String
        Dim outStr As String
        Dim xinrq As String
        Dim ruxrq As String
        outStr = ""
        For i = 1 To UBound(InByte) '将空置的字节转换为16进制字符串
            If Len(Trim(Hex(InByte(i)))) = 2 Then
                outStr = outStr + Hex(InByte(i))
            ElseIf Len(Trim(Hex(InByte(i)))) = 0 Then
                outStr = outStr + "00"
            ElseIf Len(Trim(Hex(InByte(i)))) = 1 Then
                outStr = outStr + "0" & Hex(InByte(i))
            End If
        Next
        xinrq = Mid(outStr, 5, 2)
        ' The month digits are read as decimal: with the current month 3, a record month "11"
        ' gives the previous year and "02" the current one. downLogFromDevice skips records whose
        ' month byte is FF before calling this.
        If CInt(Trim(Str(xinrq))) > Month(Now) Then '判断年份

            ruxrq = Year(Now) - 1
        Else
            ruxrq = Year(Now)
        End If
        Return Trim(Str(ruxrq)) & "-" & xinrq & "-" & Mid(outStr, 7, 2) & " " & Mid(outStr, 9, 2) & ":" & Trim(Mid(outStr, 11, 2)) & ":" & Trim(Mid(outStr, 13, 2)) & Mid(outStr, 15)
    End Function

End Module
