' Downloads stored records from a device over a serial port in batches of up to 30, sets and
' checks the device clock, and keeps card details in memory for lookup by card number. ReadCRD
' fills rcdtime with one column per record and then passes a record count to LoadMFV3_. SaveTxtV3
' writes the rcdtime columns to a timestamped .rcd file. LoadCardInfo fills CardInfors from the
' database, and getCardInfo searches it, so getCardInfo returns 0 until LoadCardInfo has found
' rows. Every outgoing frame is built in the shared sEnd buffer and ends with a CRC, low byte
' first.
Imports System.Data
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports System.IO.Ports


Partial Public Class FrmDownData
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Rebuilt with ReDim for each command. Bytes are assigned from "&amp;H" strings, which VB
    ''' converts to their hex byte values.
    ''' </summary>
    Dim sEnd As Byte()
    ''' <summary>
    ''' Columns per row: 0 card type, 1 card id, 2 card name, 3 card number. There is one extra
    ''' empty row at the end.
    ''' </summary>
    Dim CardInfors(,) As String '//20131205 卡信息数组
    ''' <summary>
    ''' Row 0 holds a record's first four reply bytes as eight hex digits, and row 1 holds its last
    ''' four bytes converted by UTC_to_TRC. The highest column is always left empty, so
    ''' UBound(rcdtime, 2) equals the number of records stored.
    ''' </summary>
    Dim rcdtime(,) As String
    ''' <summary>
    ''' Requests records startReadNum+1 through RFCount, where RFCount is the device's record total.
    ''' Progress shows in Label7 and the clock result in Label5.
    ''' </summary>
    Public Sub ReadCRD(ByVal startReadNum As Int64, ByVal RFCount As Int64, ByVal port As String, ByVal GetDeviceNO As String)
        Dim ruZt As String
        Dim crc() As Byte
        Dim crc1() As Byte
        Dim b() As Byte
        Dim i As Integer
        Dim rev As Integer
        Dim k As Integer
        Dim m As Integer
        Dim Str() As String
        Dim rcdnum As Integer
        Dim linenum As Byte
        Dim Check_H As Byte
        Dim Check_L As Byte
        Dim rcdout As Boolean
        Dim data As Int64
        Dim strNow As String
        Dim strDevice As String
        Dim tempTime As Int64
        Dim tempTime2 As String
        Dim tempTime1 As Int64
        Dim tempStr() As String
        Dim jumpStartPos As Int64
        Dim nowTime As String
        Dim tempLen As Int16
        Dim tempStr2 As String
        Dim tempPos As Int16
        Dim tempPos1 As Int16
        Dim tempPos2 As Int16
        Dim tmpString As String
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer
        Dim tempTime3 As String
        Dim cardName As String
        Dim cardid As String
        Dim cardType As String
        Dim scp As New SerialPort
        Dim ErrCount As Integer
        Dim speed As Boolean


        ' A total of 0 or -1 returns without any message.
        If RFCount = 0 Then
            Return
        ElseIf RFCount = -1 Then
            Return
        End If
        ' A start past the end restarts from the first record. A start equal to the total means
        ' nothing is new, so a message is shown and the method returns.
        If startReadNum > RFCount Then
            startReadNum = 0
        End If
        If (startReadNum = RFCount) Then
            MessageBox.Show(rm.getstring("str46"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        rcdout = False

        If Not OpenPortV3(scp, port) Then

            MessageBox.Show(rm.getstring("str18"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try

            Label7.Text = CStr(0)

            Label7.Visible = True
            TextBox1.Text = ""
            Dim intCount As Int64 = 0
            ' -Int(-x) rounds up. For example, 65 records from start 0 gives Int(-2.17) = -3, so
            ' three batches.
            intCount = -Int(-Val((RFCount - startReadNum) / 30))
            i1 = 0
            I2 = 0
            I3 = 1
            k = 0
            i = 0

            ErrCount = 0
            ReDim crc1(0 To 0)
            rev = 0
            data = 0
            jumpStartPos = 0

            tmpString = ""
            tempTime = 0
            ReDim tempStr(0 To 0)
            ReDim rcdtime(0 To 1, 0 To 0)
            tempTime1 = 0
            ReDim Str(0 To 0)

            ' i1 becomes the 1-based index of each batch's first record. I3 starts at 1, so the
            ' first request starts at startReadNum+1, and after that i1 advances by the previous
            ' batch size.
            i1 = i1 + startReadNum


            Do
                i1 = i1 + I3 '计数器
                If intCount - k = 1 Then '如果发送的包的条数与已读取到得条数差1的时候即读取到最后一条记录时返回总条数
                    ' Only the last batch asks for the remainder. With 65 records from 0, batches
                    ' start at 1, 31 and 61, and the last one has I3 = 65 - 61 + 1 = 5.
                    I3 = RFCount - i1 + 1
                Else
                    I3 = 30
                End If

                ReDim sEnd(0 To 11)

                ruZt = Hex(i1)

                sEnd(0) = &HF0
                sEnd(1) = 1  '设备地址
                sEnd(2) = 1  '报文号
                sEnd(3) = 8  '命令号  20150115  1 直接发送命令  8 下发0B命令
                sEnd(4) = 0  '数据包长度
                sEnd(5) = 0  '数据包长度
                sEnd(6) = 0  '数据包动作
                sEnd(7) = "&H" & Hex(I3) '数据包编号

                ' The index is split into bytes by hex digit count. For example, 419 is "1A3",
                ' which is case 2, so byte 10 = &H1 and byte 11 = &HA3. Indexes above FFFFFF match
                ' no case and leave bytes 8 to 11 at zero.
                Select Case Len(Hex(i1)) - 1
                    Case 0
                        sEnd(8) = 0
                        sEnd(9) = 0
                        sEnd(10) = 0

                        sEnd(11) = "&H" & ruZt
                    Case 1
                        sEnd(8) = 0
                        sEnd(9) = 0
                        sEnd(10) = 0
                        sEnd(11) = "&H" & ruZt
                    Case 2
                        sEnd(8) = 0
                        sEnd(9) = 0
                        sEnd(10) = "&H" & Mid(ruZt, 1, 1)
                        sEnd(11) = "&H" & Mid(ruZt, 2)
                    Case 3
                        sEnd(8) = 0
                        sEnd(9) = 0
                        sEnd(10) = "&H" & Mid(ruZt, 1, 2)
                        sEnd(11) = "&H" & Mid(ruZt, 3, 2)
                    Case 4
                        sEnd(8) = 0
                        sEnd(9) = "&H" & Mid(ruZt, 1, 1)
                        sEnd(10) = "&H" & Mid(ruZt, 2, 2)
                        sEnd(11) = "&H" & Mid(ruZt, 4, 2)
                    Case 5
                        sEnd(8) = 0
                        sEnd(9) = "&H" & Mid(ruZt, 1, 2)
                        sEnd(10) = "&H" & Mid(ruZt, 3, 2)
                        sEnd(11) = "&H" & Mid(ruZt, 5, 2)
                End Select


                data = CRC_CCITT(sEnd)
                Check_H = ((data And &HFF00&) \ &H100) And &HFF


                Check_L = data And &HFF
                ReDim Preserve sEnd(0 To 13)

                sEnd(12) = "&H" & Hex(Check_L)
                sEnd(13) = "&H" & Hex(Check_H)

                ' Stale input is dropped so the bytes read next answer this request.
                scp.DiscardInBuffer()
                scp.Write(sEnd, 0, 14)

                TimeDelay(80)

                ' Polls every 80 ms until at least 5 bytes wait. After more than 150 empty polls
                ' the port is closed and the method exits, with nothing saved.
                Do
                    rev = scp.BytesToRead
                    If rev < 5 Then
                        i += 1
                    Else
                        Exit Do
                    End If
                    TimeDelay(80)
                Loop Until i > 150
                If i > 150 Then
                    scp.DiscardInBuffer()
                    scp.Close()
                    MessageBox.Show(rm.getstring("str21"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error) '通讯失败
                    Exit Sub
                End If

                i = 0

                ' Reads only what is buffered at that moment. A reply still arriving is cut short,
                ' fails the checks below and is requested again.
                ReDim b(0 To rev - 1)
                scp.Read(b, 0, rev)

                data = CRC_CCITT_YZ(b)
                Check_H = ((data And &HFF00&) \ &H100) And &HFF
                Check_L = data And &HFF
                ' k counts completed batches. It is undone when the reply is rejected.
                k += 1

                Dim Cx As String '暂存用于判断帧头是否为0201
                tempTime1 = UBound(Str)
                ReDim Preserve Str(0 To UBound(Str) + rev)
                For m = 0 To rev - 1
                    Str(tempTime1 + m) = Hex(b(m))
                Next

                ' Bytes 1 and 2 as two-digit hex. Only "0201" replies with a matching CRC and a
                ' record-aligned length are parsed as records; other replies are requested again.
                Cx = IIf(Len(Hex(b(1))) > 1, Hex(b(1)), "0" & Hex(b(1))) & IIf(Len(Hex(b(2))) > 1, Hex(b(2)), "0" & Hex(b(2)))

                If Cx = "0201" And rev > 14 And (rev - 14) Mod 8 = 0 And Hex(Check_L) = Hex(b(rev - 2)) And Hex(Check_H) = Hex(b(rev - 1)) Then
                    ' Records start at byte 12 and are 8 bytes each. For 30 records rev = 14 + 240
                    ' = 254: records sit at offsets 12 to 244, and the loop stops when tempTime
                    ' reaches 252, which is at least 251.
                    tempTime = 12
                    m = 0
                    ' rcdnum is the spare empty column, so this batch starts there. The ReDim adds
                    ' I3 columns, which again leaves one spare at the end.
                    rcdnum = UBound(rcdtime, 2) '获取当前填充了多少行
                    ReDim Preserve rcdtime(0 To 1, 0 To rcdnum + I3)

                    Do
                        crc1(jumpStartPos) = "&H" & Hex(b(m))

                        tmpString = IIf(Len(Hex(b(tempTime))) > 1, Hex(b(tempTime)), "0" & Hex(b(tempTime))) & _
                                    IIf(Len(Hex(b(tempTime + 1))) > 1, Hex(b(tempTime + 1)), "0" & Hex(b(tempTime + 1))) & _
                                    IIf(Len(Hex(b(tempTime + 2))) > 1, Hex(b(tempTime + 2)), "0" & Hex(b(tempTime + 2))) & _
                                    IIf(Len(Hex(b(tempTime + 3))) > 1, Hex(b(tempTime + 3)), "0" & Hex(b(tempTime + 3)))
                        rcdtime(0, rcdnum + m) = tmpString

                        rcdtime(1, rcdnum + m) = UTC_to_TRC(IIf(Len(Hex(b(tempTime + 4))) > 1, Hex(b(tempTime + 4)), "0" & Hex(b(tempTime + 4))) & _
                                    IIf(Len(Hex(b(tempTime + 5))) > 1, Hex(b(tempTime + 5)), "0" & Hex(b(tempTime + 5))) & _
                                    IIf(Len(Hex(b(tempTime + 6))) > 1, Hex(b(tempTime + 6)), "0" & Hex(b(tempTime + 6))) & _
                                    IIf(Len(Hex(b(tempTime + 7))) > 1, Hex(b(tempTime + 7)), "0" & Hex(b(tempTime + 7))))
                        tempTime = tempTime + 8
                        m = m + 1

                    Loop Until tempTime >= rev - 3
                    ' A good batch clears the consecutive failure count.
                    I2 = 0
                    i = 0

                    ' Label7 keeps a running total of records received.
                    Label7.Text = CDbl(Label7.Text) + I3
                Else
                    ' The same packet is requested again.
                    I2 += 1
                    ' Rolling back k and i1 makes the next pass rebuild the same request. Five
                    ' failures in a row end the loop.
                    k -= 1
                    i1 = i1 - I3
                End If
            Loop Until k >= intCount Or I2 = 5 Or i = 15

            ' After a failure exit, the code still goes on to the clock step and saves the records
            ' read so far.
            If I2 = 5 Then
                MsgBox(rm.getstring("str47"), MsgBoxStyle.OkOnly, "")
            End If
            If i = 15 Then
                MsgBox(rm.getstring("str21"), MsgBoxStyle.OkOnly, "")
            End If

            ' The clock-set frame is F0, 1, 6, 4, then four bytes from the TRC_to_UTC hex string,
            ' split by digit count like the record index. A three-digit string matches case 0 and
            ' leaves bytes 4 to 7 at zero.
            ReDim sEnd(0 To 7)
            sEnd(0) = &HF0
            sEnd(1) = 1
            sEnd(2) = 6
            sEnd(3) = 4
            '精确调整  20160121
            nowTime = TRC_to_UTC()
            ' Taken right after the clock value, this is the reference for the 5 s check below.
            strNow = Now
            Select Case Len(nowTime) - 3
                Case 0

                Case 1
                    sEnd(4) = 0
                    sEnd(5) = 0
                    sEnd(6) = "&H" & Mid(nowTime, 1, 2)
                    sEnd(7) = "&H" & Mid(nowTime, 3, 2)
                Case 2
                    sEnd(4) = 0
                    sEnd(5) = "&H" & Mid(nowTime, 1, 1)
                    sEnd(6) = "&H" & Mid(nowTime, 2, 2)
                    sEnd(7) = "&H" & Mid(nowTime, 4, 2)
                Case 3
                    sEnd(4) = 0
                    sEnd(5) = "&H" & Mid(nowTime, 1, 2)
                    sEnd(6) = "&H" & Mid(nowTime, 3, 2)
                    sEnd(7) = "&H" & Mid(nowTime, 5, 2)
                Case 4
                    sEnd(4) = "&H" & Mid(nowTime, 1, 1)
                    sEnd(5) = "&H" & Mid(nowTime, 2, 2)
                    sEnd(6) = "&H" & Mid(nowTime, 4, 2)
                    sEnd(7) = "&H" & Mid(nowTime, 6, 2)
                Case 5
                    sEnd(4) = "&H" & Mid(nowTime, 1, 2)
                    sEnd(5) = "&H" & Mid(nowTime, 3, 2)
                    sEnd(6) = "&H" & Mid(nowTime, 5, 2)
                    sEnd(7) = "&H" & Mid(nowTime, 7, 2)
            End Select

            data = CRC_CCITT(sEnd)
            Check_H = ((data And &HFF00&) \ &H100) And &HFF
            Check_L = data And &HFF
            ReDim Preserve sEnd(0 To 9)
            sEnd(8) = "&H" & Hex(Check_L)
            sEnd(9) = "&H" & Hex(Check_H)

            scp.DiscardInBuffer()
            scp.Write(sEnd, 0, 10)

            ' This is a single check after 150 ms, with no polling. Fewer than 5 bytes skips the
            ' clock check; the records are still saved below.
            TimeDelay(150)

            rev = scp.BytesToRead
            If rev < 5 Then
                GoTo SaveRecords
            Else
                ReDim b(0 To rev - 1)
                scp.Read(b, 0, rev)

                data = CRC_CCITT_YZ(b)
                Check_H = ((data And &HFF00&) \ &H100) And &HFF
                Check_L = data And &HFF

                ' The clock is read back, with frame F0, 1, 3, 0, only if the clock-set reply
                ' passes its CRC check.
                If Hex(Check_L) = Hex(b(rev - 2)) And Hex(Check_H) = Hex(b(rev - 1)) Then
                    ReDim sEnd(0 To 3)
                    sEnd(0) = &HF0
                    sEnd(1) = 1
                    sEnd(2) = 3
                    sEnd(3) = 0

                    data = CRC_CCITT(sEnd)
                    Check_H = ((data And &HFF00&) \ &H100) And &HFF
                    Check_L = data And &HFF
                    ReDim Preserve sEnd(0 To 5)
                    sEnd(4) = "&H" & Hex(Check_L)
                    sEnd(5) = "&H" & Hex(Check_H)

                    scp.DiscardInBuffer()
                    scp.Write(sEnd, 0, 6)
                    TimeDelay(50)
                    rev = scp.BytesToRead
                    If rev < 5 Then
                        GoTo SaveRecords
                    End If
                    ReDim b(0 To rev - 1)
                    scp.Read(b, 0, rev)

                    data = CRC_CCITT_YZ(b)
                    Check_H = ((data And &HFF00&) \ &H100) And &HFF
                    Check_L = data And &HFF

                    If Hex(Check_L) = Hex(b(rev - 2)) And Hex(Check_H) = Hex(b(rev - 1)) Then
                        ' Bytes 4 to 7 of the read-back reply form the device time, converted by
                        ' UTC_to_TRC.
                        tempTime2 = IIf(Len(Hex(b(4))) > 1, Hex(b(4)), "0" & Hex(b(4))) & _
                                    IIf(Len(Hex(b(5))) > 1, Hex(b(5)), "0" & Hex(b(5))) & _
                                    IIf(Len(Hex(b(6))) > 1, Hex(b(6)), "0" & Hex(b(6))) & _
                                    IIf(Len(Hex(b(7))) > 1, Hex(b(7)), "0" & Hex(b(7)))
                        tempTime3 = UTC_to_TRC(tempTime2)
                    Else
                        GoTo SaveRecords
                    End If

                    ' The device time is shown only if it is within 5 s of strNow.
                    If Math.Abs(DateDiff("s", CDate(strNow), CDate(tempTime3))) < 5 Then
                        Label5.Text = tempTime3
                    Else
                        Label5.Text = rm.getstring("str28") '显示失败
                    End If

                End If

' Reached by fall-through and by every GoTo for a missing or bad clock reply, so the records are
' saved on all those paths.
SaveRecords:
                sendED(scp)

                scp.DiscardInBuffer()
                scp.Close()

                ' UBound(rcdtime, 2) is the number of records read in this run, so the count
                ' passed is startReadNum plus that number.
                LoadMFV3_(GetDeviceNO, port, UBound(rcdtime, 2) + startReadNum)

                Return
            End If
        Finally
            ' Closes the port on exits that left it open, including exceptions.
            If scp.IsOpen Then scp.Close()
        End Try

    End Sub
    '保存R文件
    Private Sub SaveTxtV3(ByVal sn As String)
        Dim strFilesavePath As String = ""
        Dim sw As System.IO.StreamWriter = Nothing
        On Error GoTo e
        strFilesavePath = GetConfigInfo("system", "DownloadDataFileSavePath", "", "myconfig.xml")
        ' For a string, = Nothing is also true when it is empty, so a blank setting falls back to
        ' the data folder under the startup path.
        If strFilesavePath = Nothing Then strFilesavePath = Application.StartupPath & "\data"

        ' The file name has one-second resolution, and the writer opens in append mode, so a
        ' second save in the same second adds to the same file.
        strFilesavePath = strFilesavePath & "\R" & Format(Now(), "yyMMddHHmmss") & ".rcd"
        If Not String.IsNullOrEmpty(strFilesavePath) Then

            sw = New System.IO.StreamWriter(strFilesavePath, True)
            sw.NewLine = vbCrLf
            Dim i As Long
            ' The header is sn passed through Chan, written twice.
            sw.WriteLine(Chan(sn, True))

            sw.WriteLine(Chan(sn, True))

            ' Stops before UBound because the last column of rcdtime is always empty.
            For i = 0 To UBound(rcdtime, 2) - 1
                ' The value must stay within ProgressBar1's range. Otherwise the error goes to
                ' handler e, which closes the file, so lines already written stay.
                ProgressBar1.Value = i
                TimeDelay(1)
                ' Each line is the converted time followed by the eight hex digits, passed through
                ' Chan.
                sw.WriteLine(Chan(rcdtime(1, i) & rcdtime(0, i), True))
            Next

            sw.Close()
        End If
        Exit Sub
e:
        If sw IsNot Nothing Then sw.Close()
        MessageBox.Show(Err.Description, rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    '读卡信息
    Public Sub LoadCardInfo()
        Dim cardADO As New ADODB.Recordset
        Dim sql As String
        Dim i As Int32
        Dim recordcount As Int64
        ' UNION drops rows that are identical across both tables. Rows that share a CardNum but
        ' differ elsewhere are both kept.
        sql = "select CardNum ,cardName,CardType ,cardId,GRID  from cardinfo    union select CardNum ,cardName,CardType ,cardId,GRID  from pmaninfo  "
        ' A keyset cursor makes RecordCount return the real row count.
        cardADO.Open(sql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        recordcount = cardADO.RecordCount
        ' With no rows, CardInfors keeps whatever it held before.
        If recordcount = 0 Then
            cardADO.Close()
        Else
            ' New String(n, 3) gives rows 0 to n, one more than the record count, so the last row
            ' stays empty.
            CardInfors = New String(recordcount, 3) {}
            For i = 0 To recordcount - 1
                CardInfors(i, 0) = cardADO.Fields("CardType").Value.ToString

                CardInfors(i, 1) = cardADO.Fields("cardid").Value.ToString
                CardInfors(i, 2) = cardADO.Fields("cardname").Value.ToString
                CardInfors(i, 3) = cardADO.Fields("CardNum").Value.ToString
                cardADO.MoveNext()
            Next
            cardADO.Close()
        End If


    End Sub
    '根据卡号读取卡信息
    Public Function getCardInfo(ByVal cardNum As String, ByRef cardName As String, ByRef Cardtype As String, ByRef cardid As String) As Integer
        Dim i As Integer = 0
        Dim t As Integer = 0
        If CardInfors Is Nothing Then Return 0
        ' t equals the record count because of the spare row, so the loop checks rows 0 to t-1 and
        ' skips the empty one.
        t = UBound(CardInfors, 1)
        If (t = 0) Then
            Return 0
        End If
        For i = 1 To t Step 1
            ' The first row with a matching number wins. It fills the ByRef outputs and returns 1.
            If (CardInfors(i - 1, 3) = cardNum) Then
                cardName = CardInfors(i - 1, 2)
                cardid = CardInfors(i - 1, 1)
                Cardtype = CardInfors(i - 1, 0)
                Return 1
            End If
        Next
        ' When no row matches, the method returns 0 and leaves the ByRef arguments unchanged.
        Return 0
    End Function

End Class
