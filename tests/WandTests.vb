Imports System.IO
' J12, J14-J18: the patrol wand, driven from FrmMain against the wand simulator (stubs/wand), and
' the decoding rules the download rests on. The test runner must run with stubs/wand's ptyshim.so
' preloaded (tests/run.sh does so), or Mono's SerialPort cannot open the simulator's pty.
Public Class WandTests
    Implements IDisposable


    ''' <summary>
    ''' Set by StartMain and disposed in Dispose. xUnit builds a new instance of this class for each
    ''' test, so each test starts with no window.
    ''' </summary>
    Private main As FrmMain

    ''' <summary>
    ''' xUnit calls Dispose after every test, even one whose assertion failed. Stopping the
    ''' simulator here therefore always removes its state and record files before the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If main IsNot Nothing Then main.Dispose()
        StopWand()
    End Sub

    ''' <summary>Starts FrmMain as Admin on a fresh database with staff button 00A10001 (张三) and address buttons 00B20001-3.</summary>
    Private Sub StartMain()
        ' FreshDatabase deletes data\ and creates it again, so the one staff card and three
        ' address cards inserted below are the only cards the download can match.
        FreshDatabase()
        ConnDB.conn.Execute("insert into pmaninfo (CardNum, CardName, CardType) values ('00A10001', '张三', 2)")
        For i = 1 To 3
            ' i runs from 1 to 3. For example, i = 2 gives card 00B20002 named 地点2, which is the
            ' second row that Rows returns after a download.
            ConnDB.conn.Execute("insert into cardinfo (CardNum, CardName, CardType) values ('00B2000" & i & "', '地点" & i & "', 1)")
        Next
        ' This calls the module's StartMain, not this method, and logs in as Admin with an empty
        ' password.
        main = TestSupport.StartMain()
    End Sub

    ''' <summary>
    ''' Run fills this from the print preview, and J17 reads its rows. chosenFile is the path Run
    ''' types into a file dialog; while it is Nothing, file dialogs are not answered.
    ''' </summary>
    Private printed As DataTable
    Private chosenFile As String

    ''' <summary>
    ''' Runs action answering the modal forms it opens: message boxes are confirmed (OK/Yes, unless yes
    ''' says no) and their texts returned, FrmMachineAdd saves the wand as 一号巡检器, the print preview
    ''' is kept in printed and closed, the file dialog opens chosenFile. Timers do not tick inside
    ''' their own tick, so a form opened from an answer is answered by a Run of its own.
    ''' </summary>
    Private Function Run(action As Action, Optional yes As Func(Of String, Boolean) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        WithModal(action, Sub(f)
                              If f.GetType().Name = "MessageBoxForm" Then
                                  texts.Add(MessageText(f))
                                  ' The "&" is removed so that mnemonic captions such as "&Yes"
                                  ' still match. The first OK or Yes button found is taken as the
                                  ' confirming one.
                                  Dim ok = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", "")))
                                  ' If yes turns the text down, or the box has no OK or Yes
                                  ' button, the box is closed instead of confirmed.
                                  If ok IsNot Nothing AndAlso (yes Is Nothing OrElse yes(texts.Last())) Then ok.PerformClick() Else f.Close()
                              ElseIf TypeOf f Is FrmMachineAdd Then
                                  DirectCast(f, FrmMachineAdd).TxtMachineName.Text = "一号巡检器"
                                  ' Raise calls the Add handler directly, so the name is saved as
                                  ' a click would save it, and the wand's machine number gets this
                                  ' name in MachineInfo.
                                  Raise(f, "btnAdd_Click")
                              ElseIf TypeOf f Is FrmReport_DownData Then
                                  ' The first data source of the local report is kept as the table
                                  ' J17 checks: its row count and the card in column 2 of row 0.
                                  printed = DirectCast(f, FrmReport_DownData).ReportViewer1.LocalReport.DataSources(0).Value
                                  f.Close()
                              ElseIf f.Controls.OfType(Of ComboBox).Any() AndAlso chosenFile IsNot Nothing Then
                                  ChooseFile(f, chosenFile)
                              End If
                          End Sub)
        ' Texts are in the order the boxes appeared, so callers read the last box with
        ' texts.Last().
        Return texts
    End Function

    ''' <summary>Opens form T from FrmMain's handler as FrmMain does, runs use on it (see Run) and closes it.</summary>
    Private Function Opening(Of T As Form)(handler As String, use As Action(Of T)) As List(Of String)
        Dim texts As New List(Of String)
        ' Raise blocks while FrmMain shows T modally. The outer timer hands T to the answer below,
        ' and the inner Run answers what use opens meanwhile. Closing T then ends ShowDialog, so
        ' Raise returns.
        WithModal(Sub() Raise(main, handler), Sub(f)
                                                  If TypeOf f Is T Then
                                                      ' The texts of the inner Run replace the empty list.
                                                      ' Boxes shown by FrmMain's handler itself, outside
                                                      ' use, are not counted.
                                                      texts = Run(Sub() use(DirectCast(f, T)))
                                                      f.Close()
                                                  End If
                                              End Sub)
        Return texts
    End Function

    Private Function WithDownData(use As Action(Of FrmDownData)) As List(Of String)
        ' FrmMain opens FrmDownData from this toolbar handler.
        Return Opening("tsptnDownData_Click", use)
    End Function

    Private Shared Function Rows(d As FrmDownData) As List(Of String)
        ' Each row becomes "cell1|cell2|cell4". After a download, the first row reads
        ' "地点1|00B20001|张三": the place name, the address card and the staff name. Cell 3, the
        ' time, is left out here, and J17 reads it directly.
        Return d.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value & "|" & r.Cells(2).Value & "|" & r.Cells(4).Value)).ToList()
    End Function

    ''' <summary>
    ''' One staff record followed by three address records on the same morning. The staff record
    ''' gives the name shown on the three address rows after it.
    ''' </summary>
    Private ReadOnly records As String() = {"2024-05-06 08:00:05 00A10001", "2024-05-06 08:02:10 00B20001", "2024-05-06 08:05:40 00B20002", "2024-05-06 08:09:15 00B20003"}

    <Fact>
    Sub J12_ConnectionTestFindsTheWandOrShowsStr42()
        StartMain()
        Dim str42 = Res("quadano.Frmmain", "str42")
        ' With no simulator running, every box except str42 is confirmed and str42 is closed. The
        ' test expects str42 to be the last box shown.
        Dim texts = Run(Sub() Raise(main, "测试设备连接状态ToolStripMenuItem_Click"), Function(t) t <> str42)
        Assert.Equal(str42, texts.Last())
        StartWand(records, "--v3")
        texts = Run(Sub() Raise(main, "测试设备连接状态ToolStripMenuItem_Click"))
        Assert.Equal(Res("quadano.Frmmain", "str43"), texts.Last())
        ' A successful test stores the port it used in myconfig.xml under USBPort.
        Assert.Equal("v/ttyUSB0", ConnDB.GetConfigInfo("system", "USBPort", "", "myconfig.xml"))
    End Sub

    <Fact>
    Sub J14_DownloadFromV3WandSavesRecordsAndOnlyNewOnesNextTime()
        StartMain()
        ' The --device value becomes the MachineNumber under which PatrolTime and MachineInfo rows
        ' are saved.
        StartWand(records, "--v3", "--device", "7")
        Dim first As List(Of String) = Nothing, second As List(Of String) = Nothing
        WithDownData(Sub(d)
                               Raise(d, "Button1_Click")
                               first = Rows(d)
                               ' The simulator reads the .add file and appends two records to the
                               ' wand. The sleep gives it time to do so before the second
                               ' download.
                               File.WriteAllLines(WandState & ".add", {"2024-05-07 09:00:00 00A10001", "2024-05-07 09:01:00 00B20003"})
                               Threading.Thread.Sleep(300)
                               Raise(d, "Button1_Click")
                               second = Rows(d)
                           End Sub)
        Assert.Equal({"地点1|00B20001|张三", "地点2|00B20002|张三", "地点3|00B20003|张三"}, first)
        ' Only the new records come back, and the staff record among them yields no row, leaving
        ' one address row.
        Assert.Equal({"地点3|00B20003|张三"}, second)
        ' 4 saved rows are the 3 from the first download plus 1 from the second. The wand's
        ' counter of 6 is the four first records plus the two added.
        Assert.Equal(4, CInt(Scalar("select count(*) from PatrolTime where MachineNumber=7")))
        Assert.Equal("6", Wand("counter").Single())
        Assert.Equal("一号巡检器", Scalar("select MachineName from MachineInfo where MachineNumber=7"))
    End Sub

    ' A late answer to setting (06) or reading (03) the clock skips the clock check only.
    <Theory, InlineData("06"), InlineData("03")>
    Sub J14_ALateClockAnswerStillSavesTheV3Download(late As String)
        StartMain()
        ' --late makes the simulator answer the clock command with this code late. The download
        ' must still save all records.
        StartWand(records, "--v3", "--device", "7", "--late", late)
        Dim first As List(Of String) = Nothing
        WithDownData(Sub(d)
                               Raise(d, "Button1_Click")
                               first = Rows(d)
                           End Sub)
        Assert.Equal({"地点1|00B20001|张三", "地点2|00B20002|张三", "地点3|00B20003|张三"}, first)
        Assert.Equal(3, CInt(Scalar("select count(*) from PatrolTime where MachineNumber=7")))
        Assert.Equal("4", Wand("counter").Single())
    End Sub

    <Fact>
    Sub J14_DownloadFromOlderWandNumbersItAndSetsItsClock()
        StartMain()
        ' --old selects the older protocol, with device number 0 and a clock 3600 seconds behind.
        ' The download gives the wand number 1 and sets its clock to within 10 seconds of Now.
        StartWand(records, "--old", "--device", "0", "--clock-offset", "-3600")
        Dim rows As List(Of String) = Nothing
        WithDownData(Sub(d)
                               Raise(d, "Button1_Click")
                               rows = WandTests.Rows(d)
                           End Sub)
        Assert.Equal({"地点1|00B20001|张三", "地点2|00B20002|张三", "地点3|00B20003|张三"}, rows)
        Assert.Equal("1", Wand("device").Single())
        Assert.Equal(3, CInt(Scalar("select count(*) from PatrolTime where MachineNumber=1")))
        Assert.Equal("一号巡检器", Scalar("select MachineName from MachineInfo where MachineNumber=1"))
        Assert.InRange(Math.Abs((CDate(Wand("clock").Single()) - Now).TotalSeconds), 0, 10)
    End Sub

    <Fact>
    Sub J15_ClearEmptiesTheWand()
        StartMain()
        StartWand(records, "--v3")
        ' Button2_Click clears the wand. The last box is FrmDownData's str25, and no record= lines
        ' remain in the simulator's state.
        Dim texts = WithDownData(Sub(d) Raise(d, "Button2_Click"))
        Assert.Equal(Res("quadano.FrmDownData", "str25"), texts.Last())
        Assert.Empty(Wand("record"))
    End Sub

    <Theory, InlineData("--old"), InlineData("--v3")>
    Sub J16_TheFileADownloadSavedImportsEveryRecord(wand As String)
        StartMain()
        ' A fifth record holds 00C30009, which is in neither pmaninfo nor cardinfo; the expected
        ' count of 4 saved rows includes it.
        StartWand(records.Append("2024-05-06 08:11:00 00C30009").ToArray(), wand, "--device", "7")
        Dim dataDir = Path.Combine(Application.StartupPath, "data")
        WithDownData(Sub(d) Raise(d, "Button1_Click"))
        ' three address buttons and the unregistered 00C30009
        Assert.Equal(4, CInt(Scalar("select count(*) from PatrolTime")))
        Dim file = Path.Combine(Path.GetTempPath(), "quadano-import" & wand & ".rcd")
        ' Single fails unless the download wrote exactly one R*.rcd into data\. The file is copied
        ' to the temp folder because the next StartMain deletes data\.
        IO.File.Copy(Directory.GetFiles(dataDir, "R*.rcd").Single(), file, True)
        ' the file ends with the last record, not with the wand's end reply
        Assert.NotEmpty(IO.File.ReadAllLines(file).Last())
        StartMain()
        chosenFile = file
        Dim rows As List(Of String) = Nothing
        Dim texts = WithDownData(Sub(d)
                                     Raise(d, "Button3_Click")
                                     rows = WandTests.Rows(d)
                                 End Sub)
        ' The unregistered card has an empty place name but still takes the staff name from the
        ' staff record before it.
        Assert.Equal({"地点1|00B20001|张三", "地点2|00B20002|张三", "地点3|00B20003|张三", "|00C30009|张三"}, rows)
        Assert.Equal(4, CInt(Scalar("select count(*) from PatrolTime where MachineNumber=7")))
        ' The final message ends with ":4", the number of records imported.
        Assert.EndsWith(":4", texts.Last())
    End Sub

    <Fact>
    Sub J17_PrintAndGridTools()
        StartMain()
        StartWand(records, "--v3", "--device", "7")
        Dim time As Object = Nothing
        WithDownData(Sub(d)
                               Raise(d, "Button1_Click")
                               Raise(d, "Button8_Click")
                               d.TextBox1.Text = "2024-06-01"
                               d.DataGridView1.ClearSelection()
                               d.DataGridView1.Rows(0).Selected = True
                               Raise(d, "Button9_Click")
                               ' After Button9_Click, with the date 2024-06-01 and row 0 selected,
                               ' row 0 keeps its time of day of 08:02:10 but carries the new date.
                               time = d.DataGridView1.Rows(0).Cells(3).Value
                               Raise(d, "Button10_Click")
                               d.TextBox4.Text = "7"
                               d.TextBox1.Text = "2024-05-31"
                               Raise(d, "Button11_Click")
                           End Sub)
        Assert.Equal(3, printed.Rows.Count)
        Assert.Equal("00B20001", printed.Rows(0)(2))
        Assert.Equal("2024-06-01 08:02:10", time)
        ' After these steps the table holds 6 rows, 5 of them dated before 2024-05-06.
        Assert.Equal(6, CInt(Scalar("select count(*) from PatrolTime")))
        Assert.Equal(5, CInt(Scalar("select count(*) from PatrolTime where patroltime < #2024-05-06 00:00:00#")))
    End Sub

    <Fact>
    Sub J18_AlarmClockWritesReadsAndFillsFromPlans()
        StartMain()
        ' 1899-12-30 is the zero day of OLE dates, so only the times 08:30 to 09:00 of this plan
        ' carry meaning.
        ConnDB.conn.Execute("insert into [plan] (Stime, Etime, PmanId, RouteId) values (#1899-12-30 08:30:00#, #1899-12-30 09:00:00#, 1, 1)")
        StartWand(records, "--v3")
        Dim readBack As String = Nothing, filled As String = Nothing
        Opening(Of FrmAlarmClock)("跌落撞击查询ToolStripMenuItem_Click",
                                  Sub(a)
                                      a.CheckBox1.Checked = True
                                      ' 7.5 hours after midnight is 07:30, and 13.75 hours is
                                      ' 13:45. Each written alarm appears in the state as its
                                      ' number, 1 and the time.
                                      a.DateTimePicker1.Value = Today.AddHours(7.5)
                                      a.CheckBox72.Checked = True
                                      a.DateTimePicker72.Value = Today.AddHours(13.75)
                                      Raise(a, "Button1_Click")
                                      a.CheckBox1.Checked = False
                                      ' Unchecking the box and resetting the time before
                                      ' Button2_Click shows that readBack comes from the wand, not
                                      ' from the form.
                                      a.DateTimePicker1.Value = Today
                                      Raise(a, "Button2_Click")
                                      readBack = a.CheckBox1.Checked & " " & a.DateTimePicker1.Text
                                      a.TextBox1.Text = "10"
                                      ' With 10 in TextBox1, the filled alarm becomes 08:20, which
                                      ' is the plan's 08:30 start less 10 minutes.
                                      Raise(a, "Button3_Click")
                                      filled = a.DateTimePicker1.Text
                                  End Sub)
        Assert.Equal({"1 1 07:30", "72 1 13:45"}, Wand("alarm"))
        Assert.Equal("True 07:30", readBack)
        Assert.Equal("08:20", filled)
    End Sub

    ' ---- the decoding rules the download rests on ----

    <Fact>
    Sub CrcIsXmodemSentLowByteFirst()
        ' 0x31C3 is the standard CRC-16/XMODEM check value for the ASCII text "123456789".
        Assert.Equal(&H31C3L, DownloadData.CRC_CCITT(Text.Encoding.ASCII.GetBytes("123456789")))
        ' The reply check leaves out the two CRC bytes at the end.
        Assert.Equal(&H31C3L, DownloadData.CRC_CCITT_YZ(Text.Encoding.ASCII.GetBytes("123456789xx")))
    End Sub

    <Fact>
    Sub V3TimesAreLocalSecondsSince1970()
        Assert.Equal(New Date(2024, 5, 6, 8, 0, 5), DownloadData.UTC_to_TRC("66388E05"))
        ' TRC_to_UTC gives the hex count of seconds from 1970 up to now, and the test allows it 2
        ' seconds either way.
        Assert.InRange(Convert.ToInt64(DownloadData.TRC_to_UTC(), 16) - CLng((Now - New Date(1970, 1, 1)).TotalSeconds), -2, 2)
    End Sub

    <Fact>
    Sub OlderRecordsAreBcdTimesWithTheCardAndEndAt3D()
        ' Bytes 3-7 month day hour minute second (BCD), 8-11 the card; a later month is last year.
        Dim rec As Byte() = {0, 0, 0, &H1, &H2, &H8, &H5, &H9, &H0, &HB2, &H0, &H1}
        ' The card comes from the last four bytes and is appended straight after the time, with no
        ' space between them.
        Assert.Equal(Now.Year & "-01-02 08:05:09" & "00B20001", DownloadData.Rec1(rec))
        rec(3) = &H12
        ' Month 12 is later than the current month except in December, so the year drops back by
        ' one in every other month.
        Assert.StartsWith(If(Now.Month = 12, Now.Year, Now.Year - 1) & "-12-02", DownloadData.Rec1(rec))
        Assert.Equal("3D", DownloadData.Bar1({0, &H3D}))
        ' VerC1 joins bytes 2 to 4 as decimal numbers: 66, 88 and 99 give "668899".
        Assert.Equal("668899", DownloadData.VerC1({0, 11, 66, 88, 99, 0, 0, 0}))
    End Sub

    <Fact>
    Sub StaffCardNamesTheFollowingAddressRecords()
        StartMain()
        Dim d As New FrmDownData
        ' getCardInfo looks cards up in what LoadCardInfo loaded, so LoadCardInfo must run first.
        d.LoadCardInfo()
        Dim name = "", type = "", id = ""
        ' A staff card returns 1 and fills name and type. A card in neither table returns 0.
        Assert.Equal(1, d.getCardInfo("00A10001", name, type, id))
        Assert.Equal("张三 2", name & " " & type)
        Assert.Equal(0, d.getCardInfo("00C30001", name, type, id))
        d.Dispose()
    End Sub
End Class
