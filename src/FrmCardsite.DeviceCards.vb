' Reads stored card records from a serial device in batches, checks each reply's CRC, and turns
' each 8-byte record into an "id time" string. Those strings then go into the cardinfo table, and
' the site grid is refreshed. ReadCRD owns the port for the whole read and passes its collected
' array to LoadCardinfo only after the loop ends. LoadCardinfo and the menu handler both reload
' DataGridView1 through LoadSite and then select its last row. DeleteCardinfo sends a single
' command frame on its own port and reports success from the reply code.
Imports quadano.ConnDB
Imports System.IO.Ports
Partial Public Class FrmCardsite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every user-facing message in ReadCRD, LoadCardinfo and the menu handler is looked up by key
    ''' through this manager; it is typed Object, so the getstring calls are late-bound.
    ''' </summary>
    Dim rm As Object = New System.Resources.ResourceManager("quadano.FrmCardsite", System.Reflection.Assembly.GetExecutingAssembly())
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' startReadNum is the number of records already read, and RFCount is the total on the device;
    ''' the port is opened here and is closed on every path after it opens.
    ''' </summary>
    Public Sub ReadCRD(ByVal startReadNum As Long, ByVal RFCount As Long, ByVal port As String, ByVal GetDeviceNO As String)
        '读出卡片信息，从小到大 以卡编号为数序列号
        Dim serialPort1 As New SerialPort, MyData() As Byte, ReadData() As Byte
        Dim CRCData As Long
        Dim Crc_High As Byte, Crc_low As Byte, ReadLen As Integer, sndLen As Long, ReadLast As Long, ReadBigin As Integer
        Dim time As Integer
        Dim i As Integer, sss As Integer, RFnum As Long, tmpLen As Integer, CrdLen As Integer
        Dim tmpUBound As Long, opencheck As Boolean
        Dim ss As Boolean

        ' A count of 0 or -1 means there is nothing to read, so no port is opened.
        If RFCount = 0 Then Exit Sub
        If RFCount = -1 Then Exit Sub

        ' A start past the total restarts from the first record, while a start equal to the total
        ' means everything has been read.
        If startReadNum > RFCount Then startReadNum = 0
        If startReadNum = RFCount Then MessageBox.Show(rm.getstring("str61"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

        opencheck = False
        '打开串口读写许可
        ss = OpenPortV3(serialPort1, port)
        If ss = False Then
            MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            '如果连接成功
            Label1.Text = 0
            Label1.Visible = True
            Dim ReadTmpGID As String, SendData() As Byte, tmp As String


            Dim percent As Integer, IsErrOK As Boolean
            Dim RecCRD() As String
            Dim CardData() As String
            Dim Gdata() As String, datalen As Long

            ReadLast = 0
            ' -Int(-x) rounds up, so this is the number of 30-record batches; for example RFCount
            ' 75 and start 0 give 2.5, which becomes 3 batches.
            ReadLast = -Int(-Val((RFCount - startReadNum) / 30))  '读取的最大次数
            percent = 0
            ReadBigin = 0
            ReadLen = 1
            sss = 0
            i = 0
            time = 0
            ReDim MyData(0)
            tmpLen = 0
            sndLen = 0
            datalen = 0
            ReadTmpGID = ""
            RFnum = 0
            ReDim Gdata(0)
            ReDim CardData(0)
            tmpUBound = 0
            ReDim RecCRD(0)

            ' With ReadLen preset to 1, the first pass starts at startReadNum + 1, and later
            ' passes advance by the previous batch size: starts 1, 31, 61 for the example above.
            ReadBigin = ReadBigin + startReadNum
            Do
                ReadBigin = ReadBigin + ReadLen
                ' The final batch asks only for what remains, so with starts 1, 31, 61 and a total
                ' of 75 it asks for 75 - 61 + 1 = 15 records.
                If ReadLast - sss = 1 Then
                    ReadLen = RFCount - ReadBigin + 1
                Else
                    ReadLen = 30
                End If

                ' The request frame is 12 bytes: a fixed header, the batch size in byte 7, and the
                ' start record number big-endian in bytes 8 to 11.
                ReDim SendData(11)
                tmp = Hex(ReadBigin)

                SendData(0) = &HF0
                SendData(1) = 1
                SendData(2) = 1
                SendData(3) = &H8
                SendData(4) = 0
                SendData(5) = 0
                SendData(6) = 0
                SendData(7) = CByte("&H" & Hex(ReadLen))
                ' The start number's hex digits are split into bytes from the right; for example
                ' 301 is "12D", three digits, so Case 2 yields bytes 01 2D.
                Select Case Len(Hex(ReadBigin)) - 1
                    Case 0
                        SendData(8) = 0
                        SendData(9) = 0
                        SendData(10) = 0
                        SendData(11) = CByte("&H" & tmp)
                    Case 1
                        SendData(8) = 0
                        SendData(9) = 0
                        SendData(10) = 0
                        SendData(11) = CByte("&H" & tmp)
                    Case 2
                        SendData(8) = 0
                        SendData(9) = 0
                        SendData(10) = CByte("&H" & Mid$(tmp, 1, 1))
                        SendData(11) = CByte("&H" & Mid$(tmp, 2))
                    Case 3
                        SendData(8) = 0
                        SendData(9) = 0
                        SendData(10) = CByte("&H" & Mid$(tmp, 1, 2))
                        SendData(11) = CByte("&H" & Mid$(tmp, 3, 2))
                    Case 4
                        SendData(8) = 0
                        SendData(9) = CByte("&H" & Mid$(tmp, 1, 1))
                        SendData(10) = CByte("&H" & Mid$(tmp, 2, 2))
                        SendData(11) = CByte("&H" & Mid$(tmp, 4, 2))
                    Case 5
                        SendData(8) = 0
                        SendData(9) = CByte("&H" & Mid$(tmp, 1, 2))
                        SendData(10) = CByte("&H" & Mid$(tmp, 3, 2))
                        SendData(11) = CByte("&H" & Mid$(tmp, 5, 2))
                End Select
                ' The CRC goes after the 12 bytes, low byte first, which grows the frame to 14
                ' bytes.
                CRCData = CRC_CCITT(SendData)
                Crc_High = (CRCData And &HFF00&) \ &H100& And &HFF&
                Crc_low = CRCData And &HFF&
                ReDim Preserve SendData(SendData.Length + 1)
                SendData(12) = CByte("&H" & Hex(Crc_low))
                SendData(13) = CByte("&H" & Hex(Crc_High))

                ' Stale input is discarded so that the next read holds only this batch's reply.
                serialPort1.DiscardInBuffer()
                serialPort1.Write(SendData, 0, SendData.Length)

                ConnDB.TimeDelay((50))
                ' The code waits until at least 5 bytes have arrived, polling up to 150 more times
                ' before it gives up.
                Do
                    CrdLen = serialPort1.BytesToRead
                    If CrdLen < 5 Then
                        time = time + 1
                    Else
                        Exit Do
                    End If

                    ConnDB.TimeDelay((50))
                Loop Until time > 150
                ' On timeout the method leaves without calling LoadCardinfo, so records gathered
                ' in earlier batches are not saved.
                If time > 150 Then
                    serialPort1.DiscardInBuffer()
                    serialPort1.Close()
                    MessageBox.Show(rm.getstring("str27"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    time = 0
                End If


                ' Only the bytes available at this moment are read, and the last two of them are
                ' taken as the reply's CRC.
                ReDim ReadData(CrdLen - 1)
                serialPort1.Read(ReadData, 0, CrdLen)
                CRCData = CRC_CCITT_YZ(ReadData)

                Crc_High = (CRCData And &HFF00&) \ &H100& And &HFF&
                Crc_low = CRCData And &HFF&

                ' The CRC is compared as hex text, the low byte against the second-to-last byte
                ' and the high byte against the last.
                IsErrOK = (Hex(Crc_low) = Hex(ReadData(CrdLen - 2)) And Hex(Crc_High) = Hex(ReadData(CrdLen - 1)))
                If IsErrOK Then
                    sss = sss + 1
                    tmpUBound = UBound(RecCRD)
                    ReDim Preserve RecCRD(UBound(RecCRD) + CrdLen)
                    For tmpLen = 0 To CrdLen - 1
                        RecCRD(tmpUBound + tmpLen) = Hex(ReadData(tmpLen))
                    Next
                    tmp = IIf(Len(Hex(ReadData(1))) > 1, Hex(ReadData(1)), "0" & Hex(ReadData(1))) & IIf(Len(Hex(ReadData(2))) > 1, Hex(ReadData(2)), "0" & Hex(ReadData(2)))
                    ' Bytes 1 and 2, each padded to two hex digits, form the reply code, and only
                    ' "0201" is parsed as card records.
                    If tmp = "0201" Then
                        ' Records begin at offset 12 and are 8 bytes each: 4 bytes of card id
                        ' followed by 4 bytes handed to UTC_to_TRC.
                        RFnum = 12
                        tmpLen = 0
                        tmpUBound = UBound(CardData)
                        ' CardData always keeps one unused slot at the end, because each batch is
                        ' written starting at the previous upper bound; LoadCardinfo relies on
                        ' this.
                        ReDim Preserve CardData(tmpUBound + ReadLen)
                        Do
                            MyData(datalen) = CByte("&H" & Hex(ReadData(tmpLen)))

                            ' Each id byte is zero-padded, so the id is always 8 hex characters,
                            ' for example bytes 0A 00 3F 01 give "0A003F01".
                            ReadTmpGID = IIf(Len(Hex(ReadData(RFnum))) > 1, Hex(ReadData(RFnum)), "0" & Hex(ReadData(RFnum))) & IIf(Len(Hex(ReadData(RFnum + 1))) > 1, Hex(ReadData(RFnum + 1)), "0" & Hex(ReadData(RFnum + 1))) & _
                            IIf(Len(Hex(ReadData(RFnum + 2))) > 1, Hex(ReadData(RFnum + 2)), "0" & Hex(ReadData(RFnum + 2))) & IIf(Len(Hex(ReadData(RFnum + 3))) > 1, Hex(ReadData(RFnum + 3)), "0" & Hex(ReadData(RFnum + 3)))

                            CardData(tmpUBound + tmpLen) = ReadTmpGID & " " & _
                         UTC_to_TRC(IIf(Len(Hex(ReadData(RFnum + 4))) > 1, Hex(ReadData(RFnum + 4)), "0" & Hex(ReadData(RFnum + 4))) & _
                            IIf(Len(Hex(ReadData(RFnum + 5))) > 1, Hex(ReadData(RFnum + 5)), "0" & Hex(ReadData(RFnum + 5))) & _
                            IIf(Len(Hex(ReadData(RFnum + 6))) > 1, Hex(ReadData(RFnum + 6)), "0" & Hex(ReadData(RFnum + 6))) & _
                            IIf(Len(Hex(ReadData(RFnum + 7))) > 1, Hex(ReadData(RFnum + 7)), "0" & Hex(ReadData(RFnum + 7))))
                            RFnum = RFnum + 8
                            tmpLen = tmpLen + 1
                        Loop Until RFnum >= CrdLen - 3
                        i = 0
                        time = 0

                        ' The label shows a running total of the records requested so far.
                        Label1.Text = CDbl(Label1.Text) + ReadLen
                    Else
                        ' Any other reply code ends the batch loop, but the port is still closed
                        ' and the records already collected are still loaded.
                        Exit Do
                    End If
                Else
                    ' A CRC mismatch rewinds ReadBigin so that the same batch is requested again;
                    ' i resets after each good batch, so five failures in a row end the read.
                    i = i + 1
                    ReadBigin = ReadBigin - ReadLen
                End If

            Loop Until sss >= ReadLast Or i = 5 Or time = 15
            If i = 5 Then MsgBox(rm.getstring("str63"))
            If time = 15 Then MsgBox(rm.getstring("str62"))
            sendED(serialPort1)
            serialPort1.DiscardInBuffer()
            serialPort1.Close()


            ' This runs only after the port is closed, with every batch collected so far.
            LoadCardinfo(CardData)

            MsgBox(rm.getstring("str64"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "")
        End If

    End Sub

    ''' <summary>
    ''' Each entry of v is expected to start with an 8-character card id, and the last entry is the
    ''' spare empty slot that ReadCRD leaves.
    ''' </summary>
    Public Sub LoadCardinfo(ByVal v() As String)
        Dim i As Integer = 0
        Dim strsql As String, GRID As String
        Dim value As Integer
        Dim ic As Integer, JYM As String, KH As String
        Dim time As Double
        value = UBound(v)
        ' An upper bound of 0 means only the spare slot exists, so no records were read; the timer
        ' is stopped and the form is re-enabled before the warning.
        If value = 0 Then
            Timer1.Enabled = False
            Me.Enabled = True
            MessageBox.Show(rm.getstring("str29"), rm.getstring("str11"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Every card inserted in this call gets the lowest RouteId, or 0 (free) when there is none.
        strsql = "select min(RouteId) as RouteId from Route "
        rs = New ADODB.Recordset
        rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        GRID = rs.Fields("RouteId").Value.ToString
        If GRID = "" Then GRID = "0"
        rs.Close()
        ' Stopping at UBound - 1 skips the trailing spare slot.
        For ic = 0 To UBound(v) - 1
            time = 1
            TimeDelay(CDbl(time))
            KH = Strings.Left(v(ic), 8)


            ' Short ids and the all-zero id are all stored under the single card number "Admin".
            If Len(KH) <> 8 Or KH = "00000000" Then KH = "Admin"

            ' A card number counts as known if it appears in either cardinfo or pmaninfo, and only
            ' unknown numbers are inserted.
            strsql = "select CardNum    from cardinfo where cardnum='" & KH & "'  union select CardNum    from pmaninfo where cardnum='" & KH & "' "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            ' i counts the inserts made in this call and numbers the generated names, so the first
            ' new card gets the str31 text followed by 1.
            If rs.RecordCount = 0 Then
                i = i + 1
                JYM = rm.getstring("str31") & i
                strsql = "insert into cardinfo ([cardnum],[cardname],GRID) values ('" & KH & "','" & JYM & "'," & GRID & ")"
                conn.Execute(strsql)
            End If
            rs.Close()
        Next


        ' The grid is reloaded only if at least one card was inserted.
        If i > 0 Then
            time = 600
            TimeDelay(CDbl(time))
            LoadSite()
            DataGVBcolor()


            ' The grid scrolls to the last row, selects it, and puts the current cell in column 4.
            Me.DataGridView1.FirstDisplayedScrollingRowIndex = Me.DataGridView1.Rows.Count - 1
            Me.DataGridView1.Rows.Item(Me.DataGridView1.RowCount - 1).Selected = True
            Me.DataGridView1.CurrentCell = Me.DataGridView1.Rows.Item(Me.DataGridView1.RowCount - 1).Cells(4)
        End If


    End Sub

    ''' <summary>
    ''' The card number comes from column 2 and the name from column 1 of the row at mySelRow, and
    ''' both are inserted as a cardinfo row.
    ''' </summary>
    Private Sub 点击添加为公共地点钮ToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles 点击添加为公共地点钮ToolStripMenuItem.Click
        Dim strSQL As String, time As Double
        Dim cmd As ADODB.Command, cardNum As String, cardName As String
        Try
            If DataGridView1.Columns.Count <> 0 Then
                With DataGridView1
                    ' A blank card number aborts without inserting.
                    If .Rows(mySelRow).Cells(2).Value = "" Then Exit Sub

                    cardNum = Convert.ToString(.Rows(mySelRow).Cells(2).Value)
                    cardName = Convert.ToString(.Rows(mySelRow).Cells(1).Value)
                    strSQL = "insert into cardinfo ([cardnum],[cardname]) values (?,?)"
                    cmd = New ADODB.Command
                    cmd.ActiveConnection = conn
                    cmd.CommandText = strSQL
                    ' Each parameter size is at least 1, so an empty string still gets a positive
                    ' declared size.
                    cmd.Parameters.Append(cmd.CreateParameter("cardnum", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(cardNum)), cardNum))
                    cmd.Parameters.Append(cmd.CreateParameter("cardname", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(cardName)), cardName))
                    cmd.Execute()
                    time = 600
                    TimeDelay(CDbl(time))
                    ' The columns are cleared first so that LoadSite rebuilds the grid from
                    ' scratch before the last row is selected.
                    DataGridView1.Columns.Clear()
                    LoadSite()
                    DataGVBcolor()
                    DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
                    DataGridView1.Rows.Item(DataGridView1.RowCount - 1).Selected = True
                    DataGridView1.CurrentCell = DataGridView1.Rows.Item(DataGridView1.RowCount - 1).Cells(4)
                End With
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when a reply with a valid CRC carries code "0219"; a failed port open, a
    ''' wrong code, a CRC mismatch or a timeout all return False.
    ''' </summary>
    Public Function DeleteCardinfo(ByVal port As String) As Boolean
        Dim serialPort1 As New SerialPort
        Dim openStatus As String = ""
        Dim ReadData() As Byte, SendData() As Byte, SearchTerm As String = ""
        Dim CRCData As Long, Crc_High As Byte, Crc_low As Byte, time As Integer, ReadLen As Integer
        Dim ss As Boolean, openM As Integer
        ReDim SendData(0)
        ss = OpenPortV3(serialPort1, port)
        If ss = False Then Return False

        TextBox2.Text = ""
        ' The command frame is four fixed bytes, and the CRC is appended low byte first to make
        ' six.
        ReDim SendData(3)
        SendData(0) = &HF0
        SendData(1) = &H1
        SendData(2) = &H19
        SendData(3) = &H0
        CRCData = CRC_CCITT(SendData)
        Crc_High = (CRCData And &HFF00&) \ &H100& And &HFF&
        Crc_low = CRCData And &HFF&
        ReDim Preserve SendData(SendData.Length + 1)
        SendData(4) = CByte("&H" & Hex(Crc_low))
        SendData(5) = CByte("&H" & Hex(Crc_High))
        serialPort1.DiscardInBuffer()
        serialPort1.Write(SendData, 0, SendData.Length)
        time = 0
        SearchTerm = ""
        ' The form stays disabled while the code waits for a reply, and each exit after this point
        ' re-enables it.
        Me.Enabled = False
        ' The loop polls up to 300 times and acts on the first read of at least 5 bytes, whatever
        ' the outcome.
        Do
            TimeDelay(CDbl(100))
            ReadLen = serialPort1.BytesToRead
            If ReadLen < 5 Then
                time = time + 1
            Else
                ReDim ReadData(ReadLen - 1)
                serialPort1.Read(ReadData, 0, ReadLen)
                CRCData = CRC_CCITT_YZ(ReadData)
                Crc_High = (CRCData And &HFF00&) \ &H100& And &HFF&
                Crc_low = CRCData And &HFF&
                If Hex(Crc_low) = Hex(ReadData(ReadLen - 2)) And Hex(Crc_High) = Hex(ReadData(ReadLen - 1)) Then
                    SearchTerm = IIf(Len(Hex(ReadData(1))) > 1, Hex(ReadData(1)), "0" & Hex(ReadData(1))) & IIf(Len(Hex(ReadData(2))) > 1, Hex(ReadData(2)), "0" & Hex(ReadData(2)))
                    If SearchTerm = "0219" Then
                        openM = openM + 1
                        Me.Enabled = True
                        serialPort1.DiscardInBuffer()
                        serialPort1.Close()
                        Return True
                    Else
                        MsgBox("操作设备失败.", MsgBoxStyle.Exclamation, "错误")
                        Me.Enabled = True
                        serialPort1.DiscardInBuffer()
                        serialPort1.Close()
                        Return False
                    End If
                    Exit Do
                Else
                    ' Exit Function here returns the default value False.
                    MsgBox("校验码错误", MsgBoxStyle.Exclamation, "错误")
                    Me.Enabled = True
                    serialPort1.DiscardInBuffer()
                    serialPort1.Close()
                    Exit Function
                End If
            End If

        Loop Until time = 300

        ' A timeout leaves the function returning False.
        If time = 300 Then MsgBox("地点卡信息删除失败") : Me.Enabled = True : serialPort1.DiscardInBuffer() : serialPort1.Close()
    End Function
End Class
