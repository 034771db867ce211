' Stands in for the patrol wand (巡检器) that quadano reads over a serial port. It speaks the
' protocol of quadano's own code (DownloadData.vb, FrmDownData*.vb, FrmCardsite*.vb,
' FrmAlarmClock*.vb; summed up in WAND-PROTOCOL.md): the V3 frames (F0 01 cmd len payload CRC)
' or the older one-byte commands. It reads the program's bytes on stdin and answers on stdout;
' start.sh joins the two to a pseudo-terminal with socat, linked as /dev/ttyUSB0.
' A separate console program (wandsim.vbproj), not part of quadano's build.
Option Strict Off
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Collections.Generic

''' <summary>
''' Reads command bytes from standard input, answers them on standard output as a wand would, and
''' keeps its state in memory and optionally in a file. Main parses the arguments and starts
''' ReadInput on a background thread, which appends input bytes to inq under the gate lock and
''' stamps lastIn. Every 2 ms the main loop cuts whole frames off inq using FrameLength and passes
''' each to HandleV3 or HandleOld, depending on v3; an incomplete frame whose last input is more
''' than 300 ms old is dropped. HandleV3 checks the CRC of F0 01 frames and answers with
''' CRC-terminated F0 02 frames. Both handlers share the records, counter, device number, alarms,
''' names and clockOffset, the wand clock being the PC clock plus clockOffset seconds. After each
''' handled command, and after TakeInbox merges a STATE.add file, SaveState rewrites the state file
''' through a .tmp file.
''' </summary>
Module WandSim

    Class Rec
        Public Time As Date
        Public Card As String
    End Class

    Dim v3 As Boolean = True
    Dim version As String = "668899"
    Dim deviceNo As Long = 1
    Dim records As New List(Of Rec)
    Dim counter As Long               ' V3 read counter (commands 0B/0C)
    Dim clockOffset As Double         ' wand clock minus PC clock, seconds
    Dim alarms(72)() As Integer       ' slot -> {flag, hour, minute}
    Dim names As New SortedDictionary(Of String, String)
    Dim statePath As String = ""
    Dim nextRec As Integer            ' old protocol: next record for command 20
    Dim outp As Stream
    Dim inq As New List(Of Byte)
    Dim lastIn As Date = Now
    Dim gate As New Object
    Dim lateCmd As Integer = -1       ' V3 command answered 300 ms late (--late)

    Sub Main(ByVal args() As String)
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i)
                Case "--v3" : v3 = True
                Case "--old" : v3 = False
                Case "--version" : i += 1 : version = args(i)
                Case "--device" : i += 1 : deviceNo = CLng(args(i))
                Case "--counter" : i += 1 : counter = CLng(args(i))
                Case "--clock-offset" : i += 1 : clockOffset = CDbl(args(i))
                Case "--records" : i += 1 : LoadRecords(args(i))
                Case "--state" : i += 1 : statePath = args(i)
                Case "--late" : i += 1 : lateCmd = Convert.ToInt32(args(i), 16)
                Case Else
                    Console.Error.WriteLine("usage: wandsim [--v3|--old] [--version 668899|668898] [--device N] [--records FILE] [--counter N] [--clock-offset S] [--state FILE] [--late CMD]")
                    Environment.Exit(2)
            End Select
            i += 1
        End While
        For s As Integer = 1 To 72
            alarms(s) = New Integer() {0, 0, 0}
        Next
        outp = Console.OpenStandardOutput()
        SaveState()
        Dim reader As New Thread(AddressOf ReadInput)
        reader.IsBackground = True
        reader.Start()
        Log("ready: " & IIf(v3, "V3", "old " & version) & ", device " & deviceNo & ", " & records.Count & " records")
        Do
            Thread.Sleep(2)
            SyncLock gate
                Do While inq.Count > 0
                    Dim n As Integer = FrameLength()
                    If n = 0 Then
                        ' An incomplete frame waits for the rest; a stale one is dropped.
                        If (Now - lastIn).TotalMilliseconds > 300 Then inq.Clear()
                        Exit Do
                    End If
                    Dim f As Byte() = inq.GetRange(0, n).ToArray()
                    inq.RemoveRange(0, n)
                    If v3 Then HandleV3(f) Else HandleOld(f)
                Loop
            End SyncLock
            TakeInbox()
        Loop
    End Sub

    Sub ReadInput()
        Dim inp As Stream = Console.OpenStandardInput()
        Dim buf(4095) As Byte
        Do
            Dim n As Integer = inp.Read(buf, 0, buf.Length)
            If n <= 0 Then Environment.Exit(0)
            SyncLock gate
                For k As Integer = 0 To n - 1
                    inq.Add(buf(k))
                Next
                lastIn = Now
            End SyncLock
        Loop
    End Sub

    ''' <summary>Length of the frame at the head of the input, 0 while it is incomplete.</summary>
    Function FrameLength() As Integer
        Dim b0 As Byte = inq(0)
        If b0 = &HF0 Then
            If inq.Count < 4 Then Return 0
            Dim n As Integer = 4 + inq(3) + 2
            Return If(inq.Count >= n, n, 0)
        End If
        If v3 Then Return 1
        Dim need As Integer
        Select Case b0
            Case &H2D : need = 7
            Case &H9D : need = 5
            Case &H37 : need = 11
            Case &H3B : need = 3
            Case Else : need = 1
        End Select
        Return If(inq.Count >= need, need, 0)
    End Function

    ' ---------------- V3 frames ----------------

    Sub HandleV3(ByVal f As Byte())
        If f(0) <> &HF0 OrElse f.Length < 6 OrElse f(1) <> 1 Then Exit Sub
        Dim crc As Integer = Crc16(f, f.Length - 2)
        If f(f.Length - 2) <> (crc And &HFF) OrElse f(f.Length - 1) <> (crc >> 8) Then
            Log("V3 frame with a bad CRC dropped")
            Exit Sub
        End If
        Dim cmd As Byte = f(2)
        Dim p As Byte() = New Byte(f(3) - 1) {}
        Array.Copy(f, 4, p, 0, p.Length)
        Log("V3 command " & cmd.ToString("X2"))
        If cmd = lateCmd Then Thread.Sleep(300)
        Select Case cmd
            Case &H9 : ReplyV3(cmd, BE(records.Count))
            Case &H2 : ReplyV3(cmd, BE(deviceNo))
            Case &HB : ReplyV3(cmd, BE(counter))
            Case &HC
                counter = FromBE(p, 0)
                ReplyV3(cmd, New Byte() {})
            Case &H6
                clockOffset = (FromEpoch(FromBE(p, 0)) - Now).TotalSeconds
                ReplyV3(cmd, New Byte() {})
            Case &H3 : ReplyV3(cmd, BE(ToEpoch(WandNow())))
            Case &HD : ReplyV3(cmd, New Byte() {})
            Case &H7
                records.Clear()
                counter = 0
                ReplyV3(cmd, New Byte() {})
            Case &H5
                If p(0) >= 1 And p(0) <= 72 Then alarms(p(0)) = New Integer() {p(1), p(2), p(3)}
                ReplyV3(cmd, New Byte() {})
            Case &H4
                Dim s As Integer = p(0)
                If s < 1 Or s > 72 Then Exit Sub
                ReplyV3(cmd, New Byte() {CByte(s), CByte(alarms(s)(0)), CByte(alarms(s)(1)), CByte(alarms(s)(2))})
            Case &H1
                ' Header: F0 02 01 len and the request's payload (12 bytes), then N records of a
                ' 4-byte card and 4-byte time.
                Dim cnt As Integer = p(3)
                Dim start As Long = FromBE(p, 4)
                Dim body As New List(Of Byte)(p)
                Dim k As Long
                For k = start To start + cnt - 1
                    If k < 1 Or k > records.Count Then Exit For
                    Dim r As Rec = records(CInt(k - 1))
                    body.AddRange(CardBytes(r.Card))
                    body.AddRange(BE(ToEpoch(r.Time)))
                Next
                ReplyV3(cmd, body.ToArray())
            Case &H17
                Dim name As String = Encoding.GetEncoding("gbk").GetString(p, 0, 32).TrimEnd(ChrW(0))
                names(Hex2(p, 32, 4)) = name
                ReplyV3(cmd, New Byte() {})
            Case &H19
                names.Clear()
                ReplyV3(cmd, New Byte() {})
            Case Else
                Exit Sub
        End Select
        SaveState()
    End Sub

    Sub ReplyV3(ByVal cmd As Byte, ByVal payload As Byte())
        Dim f As New List(Of Byte)
        f.Add(&HF0) : f.Add(2) : f.Add(cmd) : f.Add(CByte(payload.Length And &HFF))
        f.AddRange(payload)
        Dim crc As Integer = Crc16(f.ToArray(), f.Count)
        f.Add(CByte(crc And &HFF)) : f.Add(CByte(crc >> 8))
        Send(f.ToArray())
    End Sub

    ''' <summary>CRC-16/XMODEM: polynomial 1021, start 0, most significant bit first.</summary>
    Function Crc16(ByVal d As Byte(), ByVal n As Integer) As Integer
        Dim crc As Integer = 0
        For i As Integer = 0 To n - 1
            crc = crc Xor (CInt(d(i)) << 8)
            For j As Integer = 1 To 8
                If (crc And &H8000) <> 0 Then crc = ((crc << 1) Xor &H1021) And &HFFFF Else crc = (crc << 1) And &HFFFF
            Next
        Next
        Return crc
    End Function

    ' ---------------- older one-byte commands ----------------

    Sub HandleOld(ByVal f As Byte())
        If f(0) = &HF0 Then Exit Sub ' a V3 probe: an older wand stays silent
        Log("old command " & f(0).ToString("X2"))
        Select Case f(0)
            Case &H12
                ' Version digits: bytes 1.. as decimal text, characters 3-8 ("11" & "66" "88" "99").
                nextRec = 0
                Send(New Byte() {0, 11, 66, 88, CByte(If(version = "668898", 98, 99)), 0, 0, 0})
            Case &H18
                Send(New Byte() {0, 0, 0, 0, CByte((records.Count >> 8) And &HFF), CByte(records.Count And &HFF)})
            Case &H14
                Dim d As String = Right("0000" & deviceNo, 4)
                Send(New Byte() {0, 0, 0, 0, 0, CByte(Val(d(0))), CByte(Val(d(1))), CByte(Val(d(2))), CByte(Val(d(3)))})
            Case &H20
                If nextRec >= records.Count Then
                    Send(New Byte() {0, &H3D})
                Else
                    Dim r As Rec = records(nextRec)
                    nextRec += 1
                    Dim b As New List(Of Byte) From {0, 0, 0, Bcd(r.Time.Month), Bcd(r.Time.Day), Bcd(r.Time.Hour), Bcd(r.Time.Minute), Bcd(r.Time.Second)}
                    b.AddRange(CardBytes(r.Card))
                    Send(b.ToArray())
                End If
            Case &H26
                records.Clear()
                nextRec = 0
                Send(New Byte() {0, &H3C})
            Case &H19
                Dim t As Date = WandNow()
                Send(New Byte() {0, 0, Bcd(t.Year Mod 100), Bcd(t.Month), Bcd(t.Day), Bcd(t.Hour), Bcd(t.Minute), Bcd(t.Second)})
            Case &H2D
                SetWandClock(New Date(2000 + UnBcd(f(1)), UnBcd(f(2)), UnBcd(f(3)), UnBcd(f(4)), UnBcd(f(5)), UnBcd(f(6))))
            Case &H9D
                Dim t As Date = WandNow()
                If f(1) = 5 Then
                    SetWandClock(New Date(2000 + UnBcd(f(2)), UnBcd(f(3)), UnBcd(f(4)), t.Hour, t.Minute, t.Second))
                Else
                    SetWandClock(New Date(t.Year, t.Month, t.Day, UnBcd(f(2)), UnBcd(f(3)), UnBcd(f(4))))
                End If
            Case &H37
                deviceNo = f(4) * 1000 + f(5) * 100 + f(6) * 10 + f(7)
            Case &H3B
                Send(New Byte() {0, &H3B, 0, 0})
            Case Else
                Exit Sub ' 00 and ED get no answer
        End Select
        SaveState()
    End Sub

    Function Bcd(ByVal v As Integer) As Byte
        Return CByte((v \ 10) * 16 + v Mod 10)
    End Function

    Function UnBcd(ByVal b As Byte) As Integer
        Return (b >> 4) * 10 + (b And &HF)
    End Function

    ' ---------------- state ----------------

    Function WandNow() As Date
        Return Now.AddSeconds(clockOffset)
    End Function

    Sub SetWandClock(ByVal t As Date)
        clockOffset = (t - Now).TotalSeconds
    End Sub

    ''' <summary>Seconds since 1970-01-01 00:00 of the local wall clock, as the program counts.</summary>
    Function ToEpoch(ByVal t As Date) As Long
        Return CLng(Math.Floor((t - New Date(1970, 1, 1)).TotalSeconds))
    End Function

    Function FromEpoch(ByVal s As Long) As Date
        Return New Date(1970, 1, 1).AddSeconds(s)
    End Function

    Function BE(ByVal v As Long) As Byte()
        Return New Byte() {CByte((v >> 24) And &HFF), CByte((v >> 16) And &HFF), CByte((v >> 8) And &HFF), CByte(v And &HFF)}
    End Function

    Function FromBE(ByVal b As Byte(), ByVal at As Integer) As Long
        Return (CLng(b(at)) << 24) Or (CLng(b(at + 1)) << 16) Or (CLng(b(at + 2)) << 8) Or b(at + 3)
    End Function

    Function CardBytes(ByVal card As String) As Byte()
        Dim v As Long = Convert.ToInt64(Right("00000000" & card, 8), 16)
        Return BE(v)
    End Function

    Function Hex2(ByVal b As Byte(), ByVal at As Integer, ByVal n As Integer) As String
        Dim s As String = ""
        For i As Integer = at To at + n - 1
            s &= b(i).ToString("X2")
        Next
        Return s
    End Function

    ''' <summary>Lines "yyyy-MM-dd HH:mm:ss CARD" (8 hex digits); blank lines and # comments skipped.</summary>
    Sub LoadRecords(ByVal path As String)
        For Each line As String In File.ReadAllLines(path)
            Dim t As String = line.Trim()
            If t = "" OrElse t.StartsWith("#") Then Continue For
            Dim k As Integer = t.LastIndexOf(" "c)
            records.Add(New Rec With {.Time = Date.ParseExact(t.Substring(0, k).Trim(), "yyyy-MM-dd HH:mm:ss", Nothing), .Card = t.Substring(k + 1).ToUpper()})
        Next
    End Sub

    ''' <summary>Records written to STATE.add while running are appended (the file is then removed).</summary>
    Sub TakeInbox()
        If statePath = "" Then Exit Sub
        Dim inbox As String = statePath & ".add"
        If Not File.Exists(inbox) Then Exit Sub
        SyncLock gate
            Try
                LoadRecords(inbox)
                File.Delete(inbox)
                Log("records added, now " & records.Count)
                SaveState()
            Catch ex As IOException
            End Try
        End SyncLock
    End Sub

    ''' <summary>Writes everything the wand holds to the --state file, one item a line.</summary>
    Sub SaveState()
        If statePath = "" Then Exit Sub
        Dim sb As New StringBuilder
        sb.AppendLine("protocol=" & If(v3, "V3", "old " & version))
        sb.AppendLine("device=" & deviceNo)
        sb.AppendLine("counter=" & counter)
        sb.AppendLine("clock=" & WandNow().ToString("yyyy-MM-dd HH:mm:ss"))
        For Each r As Rec In records
            sb.AppendLine("record=" & r.Time.ToString("yyyy-MM-dd HH:mm:ss") & " " & r.Card)
        Next
        For s As Integer = 1 To 72
            If alarms(s)(0) <> 0 Or alarms(s)(1) <> 0 Or alarms(s)(2) <> 0 Then
                sb.AppendLine("alarm=" & s & " " & alarms(s)(0) & " " & alarms(s)(1).ToString("00") & ":" & alarms(s)(2).ToString("00"))
            End If
        Next
        For Each kv In names
            sb.AppendLine("name=" & kv.Key & " " & kv.Value)
        Next
        File.WriteAllText(statePath & ".tmp", sb.ToString())
        If File.Exists(statePath) Then File.Replace(statePath & ".tmp", statePath, Nothing) Else File.Move(statePath & ".tmp", statePath)
    End Sub

    Sub Send(ByVal b As Byte())
        outp.Write(b, 0, b.Length)
        outp.Flush()
    End Sub

    Sub Log(ByVal s As String)
        Console.Error.WriteLine(Now.ToString("HH:mm:ss.fff") & " wandsim: " & s)
    End Sub

End Module
