Imports System.Reflection
' J2, J6-J11: exit with a backup, backup, compact, system settings and purge (FrmSysTemset),
' database settings (FrmDbSet), initialise (FrmInitDb), login users (FrmUserGL), run from FrmMain
' as the program starts; and the rules they rest on: when a backup is due, the purge boundary and
' the rights a login applies.
Public Class SystemTests
    Implements IDisposable
    ''' <summary>
    ''' Folder of the running assembly, which holds myconfig.xml, data/Mydata.mdb and data/backup.
    ''' </summary>
    Private Shared ReadOnly Bin As String = Application.StartupPath
    ''' <summary>
    ''' Each test gets a new instance, so this snapshot of myconfig.xml is taken before the
    ''' constructor changes it and is written back by Dispose.
    ''' </summary>
    Private ReadOnly Config As String = IO.File.ReadAllText(IO.Path.Combine(Bin, "myconfig.xml"))

    ''' <summary>
    ''' Each test starts on a fresh database with a backup interval of 7 days and a last backup of
    ''' now. Closing the main window then backs up only where a test moves Backuptime back.
    ''' </summary>
    Public Sub New()
        FreshDatabase()
        ConnDB.WriteConfigInfo("system", "BackupDay", "7", "myconfig.xml")
        ConnDB.WriteConfigInfo("system", "Backuptime", Now.ToString, "myconfig.xml")
    End Sub

    ''' <summary>Ends a restarted copy, closes what a test left open (the main window last) and puts the settings back.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restarted copies are killed and waited for before the database and config are touched
        ' again.
        For Each p In Restarted()
            p.Kill()
            p.WaitForExit()
        Next
        ' Reversing OpenForms disposes the main window, opened first, last. ToList copies the list
        ' because disposing changes the collection.
        For Each f In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            f.Dispose()
        Next
        ' Theories set ConnDB.MySql to "SQL", so it is put back here.
        ConnDB.MySql = "ACCESS"
        IO.File.WriteAllText(IO.Path.Combine(Bin, "myconfig.xml"), Config)
    End Sub

    ''' <summary>Clicks a menu item and returns the one form of type T it opened.</summary>
    Private Shared Function Open(Of T As Form)(item As ToolStripItem) As T
        item.PerformClick()
        ' Single throws when the click opened no form of type T or more than one.
        Return Application.OpenForms.OfType(Of T).Single()
    End Function

    ''' <summary>Runs action answering each message box with OK (or Cancel); returns their texts.</summary>
    Private Shared Function Answered(action As Action, Optional ok As Boolean = True) As List(Of String)
        ' Every form shown modally during action is taken as a message box: its text is recorded
        ' and its DialogResult is set.
        Dim texts As New List(Of String)
        WithModal(action, Sub(f)
                              texts.Add(MessageText(f))
                              ' Setting DialogResult on a modal form closes it, so action can go
                              ' on.
                              f.DialogResult = If(ok, DialogResult.OK, DialogResult.Cancel)
                          End Sub)
        Return texts
    End Function

    Private Shared Sub NewRead(at As Date)
        ' One read with fixed card, staff and wand values. Only its time varies.
        Exec("insert into PatrolTime (PatrolTime,AddCardId,Pmanid,AddCardNum,PmanName,MachineNumber,Routeid) values (?,0,0,'0001','Wang',1,0)", at)
    End Sub

    Private Shared Function Count(table As String) As Integer
        ' The table name is pasted into the SQL, so bracketed names such as [plan] work as given.
        Return CInt(Scalar("select count(*) from " & table))
    End Function

    Private Shared Function Backups() As String()
        Dim dir = IO.Path.Combine(Bin, "data", "backup")
        ' Returns an empty array when no backup folder exists yet.
        Return If(IO.Directory.Exists(dir), IO.Directory.GetFiles(dir), New String() {})
    End Function

    ''' <summary>
    ''' Resource texts default to FrmMain's.
    ''' </summary>
    Private Shared Function Res(key As String, Optional base As String = "quadano.FrmMain") As String
        Return TestSupport.Res(base, key)
    End Function

    ' ---------------- J6 backup, J7 compact ----------------

    <Fact>
    Sub J6_BackupCopiesTheAccessFileAndNotesTheTime()
        Dim main = StartMain()
        Dim msgs = Answered(Sub() main.备份数据库ToolStripMenuItem.PerformClick())
        Dim made = Backups().Single()
        ' The backup file is named yyyy-MM-dd-HH-mm-ss.mdb.
        Assert.Matches("\d{4}-\d\d-\d\d-\d\d-\d\d-\d\d\.mdb$", made)
        ' The message shows the path with backslashes, so the forward slashes of this platform are
        ' turned into backslashes before comparing.
        Assert.Equal(Res("str38") & made.Replace("/data/backup/", "\data\backup\"), msgs.Single())
        ' Backuptime is rewritten to the time of this backup, within the last minute.
        Assert.InRange(CDate(ConnDB.GetConfigInfo("system", "Backuptime", "", "myconfig.xml")), Now.AddMinutes(-1), Now)
        main.Dispose()
    End Sub

    <Fact>
    Sub J7_CompactKeepsTheDataAndReconnects()
        ' One read so the compact can be seen to keep data.
        NewRead(New Date(2024, 1, 8, 8, 30, 0))
        Dim main = StartMain()
        Dim msgs = Answered(Sub() main.压缩数据库ToolStripMenuItem.PerformClick())
        ' The last message is str95. Any earlier ones were answered OK.
        Assert.Equal(Res("str95"), msgs.Last())
        ' The temporary copy used for compacting is gone afterwards.
        Assert.False(IO.File.Exists(IO.Path.Combine(Bin, "data", "ts_temp.mdb")))
        ' Both counts run through the connection after the compact, so they show it reconnected
        ' and kept both tables.
        Assert.Equal(1, Count("PatrolTime"))
        Assert.Equal(1, Count("userinfo"))
        main.Dispose()
    End Sub

    ' ---------------- J8 FrmSysTemset ----------------

    <Fact>
    Sub J8_SettingsAreSavedAndReadBack()
        ' A 3×2 picture, so its size later identifies it as the chosen background.
        Using b As New Bitmap(3, 2)
            b.Save("/tmp/bg.bmp", Imaging.ImageFormat.Bmp)
        End Using
        Dim main = StartMain()
        Dim f = Open(Of FrmSysTemset)(main.系统设置ToolStripMenuItem)
        f.txtGuestLtd.Text = "ACME"
        f.cmbDay.Text = "3"
        f.txtBmpFilePath.Text = "/tmp/bg.bmp"
        f.txtSaveFilePath.Text = "/tmp/rec"
        ' Saving yields exactly one message, str17.
        Assert.Equal({Res("str17", "quadano.FrmSysTemset")}, Answered(Sub() f.BtnSaveOK.PerformClick()))
        ' Closed and reopened so the values are read back from storage, not from the open form.
        f.btnclose.PerformClick()
        f = Open(Of FrmSysTemset)(main.系统设置ToolStripMenuItem)
        Assert.Equal({"ACME", "3", "/tmp/bg.bmp", "/tmp/rec"}, {f.txtGuestLtd.Text, f.cmbDay.Text, f.txtBmpFilePath.Text, f.txtSaveFilePath.Text})
        f.Close()
        ' the next start shows the chosen picture behind the main window
        main = StartMain()
        Assert.Equal(New Size(3, 2), main.BackgroundImage.Size)
        main.Dispose()
    End Sub

    <Theory, InlineData("ACCESS"), InlineData("SQL")>
    Sub Rule_PurgeDeletesReadsBeforeTheChosenDayOnly(db As String)
        ' Five reads around midnight of 2024-01-08: 23:59:59 the day before, 00:00:00, 00:00:01,
        ' 00:00:02 and three days later.
        Dim day = New Date(2024, 1, 8)
        For Each at In {day.AddSeconds(-1), day, day.AddSeconds(1), day.AddSeconds(2), day.AddDays(3)}
            NewRead(at)
        Next
        Dim main = StartMain()
        Dim f = Open(Of FrmSysTemset)(main.清除过期数据ToolStripMenuItem)
        ' The picker is set to 15:00 on the day.
        f.DTPDay.Value = day.AddHours(15)
        ' Set after the form opens, so the purge runs its branch for db. Dispose puts back ACCESS.
        ConnDB.MySql = db
        ' Answering Cancel deletes nothing, so all 5 rows stay.
        Answered(Sub() f.btnclear.PerformClick(), ok:=False)
        Assert.Equal(5, Count("PatrolTime"))
        Answered(Sub() f.btnclear.PerformClick())
        ' Worked: taking ids 1 to 5 in insert order, 3 rows remain with lowest id 3. So the reads
        ' at 23:59:59 and 00:00:00 go and the rest stay, and the 15:00 on the picker does not move
        ' the boundary.
        Assert.Equal(3, Count("PatrolTime"))
        Assert.Equal(3, CInt(Scalar("select min(id) from PatrolTime")))
        f.Close()
        main.Dispose()
    End Sub

    ' ---------------- J2 exit ----------------

    ''' <summary>Starts this assembly as a program (SystemDriver.Main: log in, click tsBtnClose) and waits for its end.</summary>
    Private Shared Function RunCloseButton() As Integer
        ' Drops this process's connection before the child program opens the database. It is
        ' reopened once the child ends.
        ConnDB.DisconnMyDB()
        ' This process's main module is the runtime executable. Passing the tests assembly's path
        ' makes the child run SystemDriver.Main.
        Dim mono = Process.GetCurrentProcess().MainModule.FileName
        Using p = Process.Start(New ProcessStartInfo(mono, """" & GetType(SystemTests).Assembly.Location & """") With {.UseShellExecute = False})
            ' A child that has not ended within 90 seconds fails the test.
            Assert.True(p.WaitForExit(90000))
            Assert.True(ConnDB.connMyDb())
            ' SystemDriver.Main returns 1, so exit code 0 shows the close button itself ended the
            ' process.
            Return p.ExitCode
        End Using
    End Function

    <Fact>
    Sub J2_CloseButtonBacksUpWhenDueThenEndsTheProgram()
        ' A last backup 8 days ago is past the 7-day interval, so the first run must back up.
        ConnDB.WriteConfigInfo("system", "Backuptime", Now.AddDays(-8).ToString, "myconfig.xml")
        Assert.Equal(0, RunCloseButton())
        Assert.Single(Backups())
        Assert.InRange(CDate(ConnDB.GetConfigInfo("system", "Backuptime", "", "myconfig.xml")), Now.AddMinutes(-2), Now)
        ' The first run rewrote Backuptime to now, so the second run adds no file and one backup
        ' remains.
        Assert.Equal(0, RunCloseButton())
        Assert.Single(Backups())
    End Sub

    ''' <summary>
    ''' 6 days is not due; 7 and 30 are. A gap of exactly BackupDay days counts as due.
    ''' </summary>
    <Theory, InlineData(6, False), InlineData(7, True), InlineData(30, True)>
    Sub Rule_ClosingTheWindowBacksUpOnceBackupDayDaysHavePassed(daysAgo As Integer, due As Boolean)
        ConnDB.WriteConfigInfo("system", "Backuptime", Now.AddDays(-daysAgo).ToString, "myconfig.xml")
        Dim main = StartMain()
        ' A due backup shows exactly one message, answered OK. A backup that is not due shows
        ' none.
        Dim msgs = Answered(Sub() main.Close())
        Assert.Equal(If(due, 1, 0), Backups().Length)
        Assert.Equal(If(due, 1, 0), msgs.Count)
        ' State 0 is ConnectionState.Closed, so closing the window disconnects in both cases.
        Assert.Equal(0, ConnDB.conn.State)
        main.Dispose()
    End Sub

    <Fact>
    Sub J2_ExitMenuBacksUpWhenDueAndDisconnects()
        ' 10 days is past the interval, so the exit menu backs up once.
        ConnDB.WriteConfigInfo("system", "Backuptime", Now.AddDays(-10).ToString, "myconfig.xml")
        Dim main = StartMain()
        Answered(Sub() main.退出本系统ToolStripMenuItem.PerformClick())
        Assert.Single(Backups())
        Assert.Equal(0, ConnDB.conn.State)
        main.Dispose()
    End Sub

    ' ---------------- J9 FrmDbSet ----------------

    ''' <summary>The copies of quadano.exe this process started (FrmDbSet's restart through Shell).</summary>
    Private Shared Function Restarted() As List(Of Process)
        Dim self = Process.GetCurrentProcess().Id.ToString()
        ' Scans the numeric entries of /proc for processes whose parent is this one and whose
        ' command line names quadano.exe.
        Return IO.Directory.GetDirectories("/proc").Select(Function(d) IO.Path.GetFileName(d)).Where(
            Function(n)
                Try
                    ' The text after the last ')' in stat starts with a space, so after splitting
                    ' on spaces index 2 is the parent pid. Cutting at the last ')' keeps names
                    ' with spaces or brackets from shifting the fields.
                    Return IO.File.ReadAllText("/proc/" & n & "/stat").Split(")"c).Last().Split(" "c)(2) = self AndAlso IO.File.ReadAllText("/proc/" & n & "/cmdline").Contains("quadano.exe")
                Catch
                    ' Entries that are not processes, or processes that end during the scan, fail
                    ' to read and are skipped.
                    Return False
                End Try
            End Function).Select(Function(n) Process.GetProcessById(CInt(n))).ToList()
    End Function

    ''' <summary>Sees the one restarted copy keep running (at its login), then ends it.</summary>
    Private Shared Sub AssertRestarted()
        Dim kids = Restarted()
        ' Exactly one copy must have been started.
        Assert.Single(kids)
        ' WaitForExit returning False after 6 seconds means the copy is still running at its
        ' login.
        Assert.False(kids(0).WaitForExit(6000), "the restarted program ended")
        kids(0).Kill()
        kids(0).WaitForExit()
    End Sub

    ''' <summary>FrmDbSet opened from the main window's 数据库设置 menu.</summary>
    Private Shared Function DbSet(main As FrmMain) As FrmDbSet
        Return Open(Of FrmDbSet)(main.数据库设置ToolStripMenuItem)
    End Function

    ''' <summary>Answers BtnAccessSelect's open dialog with file and its message with OK.</summary>
    Private Shared Function PickAccessFile(f As FrmDbSet, file As String) As List(Of String)
        Dim msgs As New List(Of String)
        WithModal(Sub() f.BtnAccessSelect.PerformClick(),
                  Sub(d)
                      ' ChooseFile answers the open dialog with file. Any other modal form is a
                      ' message, recorded and answered OK.
                      If Not ChooseFile(d, file) Then
                          msgs.Add(MessageText(d))
                          d.DialogResult = DialogResult.OK
                      End If
                  End Sub)
        Return msgs
    End Function

    Private Shared Sub FillSql(f As FrmDbSet, name As String)
        ' Tab 1 is the SQL Server page. Server, user and password are fixed; only the database
        ' name varies.
        f.TabControl1.SelectedIndex = 1
        f.txtSQLServerName.Text = "(local)"
        f.txtSQLUser.Text = "sa"
        f.txtSQLpws.Text = "secret"
        f.txtSQLDBName.Text = name
    End Sub

    <Fact>
    Sub J9_AnotherAccessFileIsPickedAndUsedFromTheNextStart()
        Dim other = IO.Path.Combine(Bin, "data", "other.mdb")
        ' The row is added before copying and deleted from Mydata.mdb afterwards. Seeing "Other"
        ' on the next start therefore proves the copy is in use.
        Exec("insert into MachineInfo (MachineName,MachineNumber,Grid) values ('Other',9,0)")
        ' Disconnects so the open database file can be copied, then reconnects.
        ConnDB.DisconnMyDB()
        IO.File.Copy(IO.Path.Combine(Bin, "data", "Mydata.mdb"), other)
        Assert.True(ConnDB.connMyDb())
        Exec("delete from MachineInfo")
        Dim main = StartMain()
        Dim f = DbSet(main)
        ' Picking the file yields exactly one message, str13, and stores its path as AccessDbPath.
        Assert.Equal({Res("str13", "quadano.FrmDbSet")}, PickAccessFile(f, other))
        Assert.Equal(other, ConnDB.GetConfigInfo("system", "AccessDbPath", "", "myconfig.xml"))
        main.Dispose()
        main = StartMain()
        ' Status strip item 8 shows the database path in use.
        Assert.Equal(other, main.StatusStrip1.Items(8).Text)
        Assert.Equal("Other", Scalar("select MachineName from MachineInfo"))
        main.Dispose()
    End Sub

    <Fact>
    Sub J9_ANewAccessDatabaseIsCreatedAndTheProgramRestarts()
        Dim main = StartMain()
        Dim f = DbSet(main)
        Dim mydata = IO.Path.Combine(Bin, "data", "Mydata.mdb")
        ' While Mydata.mdb exists, the create button only reports it: the path with backslashes
        ' followed by str29.
        Assert.Equal({mydata.Replace("/data/", "\data\") & Res("str29", "quadano.FrmDbSet")}, Answered(Sub() f.btnCreatAccessDB.PerformClick()))
        ConnDB.DisconnMyDB()
        ' The file is moved away and the config pointed at the moved copy, so the second click can
        ' create a new Mydata.mdb.
        IO.File.Move(mydata, IO.Path.Combine(Bin, "data", "old.mdb"))
        ConnDB.WriteConfigInfo("system", "AccessDbPath", IO.Path.Combine(Bin, "data", "old.mdb"), "myconfig.xml")
        Assert.True(ConnDB.connMyDb())
        ' Creating gives str25 and restarts the program as a child process.
        Assert.Equal({Res("str25", "quadano.FrmDbSet")}, Answered(Sub() f.btnCreatAccessDB.PerformClick()))
        AssertRestarted()
        ' The restart leaves no window of this program open.
        Assert.Empty(Application.OpenForms)
        Assert.True(IO.File.Exists(mydata))
        ' AccessDbPath is stored with backslashes.
        Assert.Equal(mydata.Replace("/data/", "\data\"), ConnDB.GetConfigInfo("system", "AccessDbPath", "", "myconfig.xml"))
        main = StartMain()
        Assert.True(ConnDB.isLogin)
        ' The new database comes with a single login user.
        Assert.Equal(1, Count("userinfo"))
        main.Dispose()
    End Sub

    <Fact>
    Sub J9_ASqlServerDatabaseIsCreatedUsedAndLeftForAccessAgain()
        ' The catalog file behind the SQL Server database is removed, so the create begins from
        ' nothing.
        Dim catalog = IO.Path.Combine(Bin, "data", "sql", "Patrol9.db")
        If IO.File.Exists(catalog) Then IO.File.Delete(catalog)
        Dim main = StartMain()
        Dim f = DbSet(main)
        FillSql(f, "Patrol9")
        Assert.Equal({Res("str25", "quadano.FrmDbSet")}, Answered(Sub() f.btnCreatSQL.PerformClick()))
        AssertRestarted()
        Assert.Equal("SQL", ConnDB.GetConfigInfo("system", "DBType", "", "myconfig.xml"))
        ' The stored SQLDBName, passed through ConnDB.Chan with False, reads Patrol9.
        Assert.Equal("Patrol9", ConnDB.Chan(ConnDB.GetConfigInfo("system", "SQLDBName", "", "myconfig.xml"), False))
        ' the program starts on it, logs in, and its jobs run on SQL Server
        main = StartMain()
        Assert.True(ConnDB.isLogin)
        Assert.Equal("SQL", ConnDB.MySql)
        Assert.Contains("Patrol9", main.StatusStrip1.Items(8).Text)
        ' On SQL Server the Status table holds 6 rows, against 4 on Access.
        Assert.Equal(6, Count("Status"))
        Dim msgs = Answered(Sub() main.备份数据库ToolStripMenuItem.PerformClick())
        Dim bak = Backups().Single()
        ' A SQL Server backup is written as a .bak file, and the message again shows its path with
        ' backslashes.
        Assert.EndsWith(".bak", bak)
        Assert.Equal(Res("str38") & bak.Replace("/data/backup/", "\data\backup\"), msgs.Single())
        ' Compacting on SQL Server gives the single message str97.
        Assert.Equal({Res("str97")}, Answered(Sub() main.压缩数据库ToolStripMenuItem.PerformClick()))
        Dim users = Open(Of FrmUserGL)(main.登陆用户设置ToolStripMenuItem)
        Assert.Equal("Admin", users.DataGridView1.Rows(0).Cells(1).Value)
        users.Close()
        ' drop records: the SQL Server schema holds them in DropInfo1
        Exec("insert into DropInfo1 (DropTime,machinenumber) values (?,1)", Today.AddHours(9))
        Dim drops As Integer = -1
        WithModal(Sub() main.跌落撞击查询ToolStripMenuItem1.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmDropRecord Then Return
                      DirectCast(d, FrmDropRecord).btnQuery.PerformClick()
                      ' The query must list the one drop inserted above.
                      drops = DirectCast(d, FrmDropRecord).DataGridView1.Rows.Count
                      d.Close()
                  End Sub)
        Assert.Equal(1, drops)
        ' back to Access
        f = DbSet(main)
        ' Picking Mydata.mdb switches the next start back to Access.
        PickAccessFile(f, IO.Path.Combine(Bin, "data", "Mydata.mdb"))
        main.Dispose()
        main = StartMain()
        Assert.Equal("ACCESS", ConnDB.MySql)
        Assert.Equal(4, Count("Status"))
        main.Dispose()
    End Sub

    <Fact>
    Sub J9_AnExistingSqlServerDatabaseIsConnected()
        Dim catalog = IO.Path.Combine(Bin, "data", "sql", "Patrol9b.db")
        If IO.File.Exists(catalog) Then IO.File.Delete(catalog)
        Dim main = StartMain()
        Dim f = DbSet(main)
        FillSql(f, "Patrol9b")
        ' Selecting a database that has no tables yet gives str28 and leaves DBType at ACCESS.
        Assert.Equal({Res("str28", "quadano.FrmDbSet")}, Answered(Sub() f.btnselectSql.PerformClick()))
        Assert.Equal("ACCESS", ConnDB.GetConfigInfo("system", "DBType", "", "myconfig.xml"))
        ' CmdCreatTableSQL is called directly to build the tables. Its messages are answered OK.
        Answered(Function() f.CmdCreatTableSQL())
        ' With the tables in place, the same button gives str27 and restarts on SQL Server.
        Assert.Equal({Res("str27", "quadano.FrmDbSet")}, Answered(Sub() f.btnselectSql.PerformClick()))
        AssertRestarted()
        Assert.Equal("SQL", ConnDB.GetConfigInfo("system", "DBType", "", "myconfig.xml"))
        main = StartMain()
        Assert.Equal("SQL", ConnDB.MySql)
        Assert.Contains("Patrol9b", main.StatusStrip1.Items(8).Text)
        main.Dispose()
    End Sub

    <Fact>
    Sub J9_Button1CompactsTheAccessFileInPlace()
        Dim mdb = IO.Path.Combine(Bin, "data", "Mydata.mdb")
        NewRead(New Date(2024, 1, 8))
        Dim main = StartMain()
        Dim f = DbSet(main)
        ' Button1 compacts the file named in txtDBpath.
        f.txtDBpath.Text = mdb
        ' The success text is a literal, not a resource.
        Assert.Equal({"压缩成功!!"}, Answered(Sub() f.Button1.PerformClick()))
        ' The intermediate Mydata1.mdb is gone afterwards.
        Assert.False(IO.File.Exists(IO.Path.Combine(Bin, "data", "Mydata1.mdb")))
        ' Opens the compacted file directly through the Jet provider to count its rows, then
        ' disconnects.
        ConnDB.conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdb)
        Assert.Equal(1, Count("PatrolTime"))
        ConnDB.DisconnMyDB()
        main.Dispose()
    End Sub

    ' ---------------- J10 FrmInitDb ----------------

    <Fact>
    Sub J10_EachTickedBoxClearsItsDataOnly()
        ' The checkpoint has Grid 1 and the staff Grid 3, so the clear can be seen to reset them.
        ' Admin's password becomes pw, so the start below must use it.
        Exec("insert into cardinfo (CardNum,CardName,CardType,Grid,[Order]) values ('0001','Gate',1,1,0)")
        Exec("insert into pmaninfo (CardNum,CardName,CardType,Grid,[Order]) values ('0002','Wang',2,3,0)")
        Exec("insert into [plan] (Stime,Etime,PmanId,RouteId,ForType,ForTypeNum,NextDay) values (?,?,1,1,'D',0,0)", New Date(1899, 12, 30, 8, 0, 0), New Date(1899, 12, 30, 9, 0, 0))
        Exec("insert into MachineInfo (MachineName,MachineNumber,Grid) values ('W1',1,0)")
        Exec("update userinfo set UserPassWord='pw'")
        NewRead(New Date(2024, 1, 8))
        Dim main = StartMain("Admin", "pw")
        Dim f = Open(Of FrmInitDb)(main.初始化系统ToolStripMenuItem)
        ' Only the route and patrol-time boxes are ticked.
        f.ChkRoute.Checked = True
        f.Chkptime.Checked = True
        ' Answering Cancel keeps the read.
        Answered(Sub() f.Button2.PerformClick(), ok:=False)
        Assert.Equal(1, Count("PatrolTime"))
        ' Confirming gives two messages, str12 then str14.
        Assert.Equal({Res("str12", "quadano.Frminitdb"), Res("str14", "quadano.Frminitdb")}, Answered(Sub() f.Button2.PerformClick()))
        ' Worked: PatrolTime goes from 1 to 0, the other tables keep their rows, and cardinfo's
        ' largest Grid drops from 1 to 0. The route box resets checkpoints rather than deleting
        ' them, and the route table keeps its one row.
        Assert.Equal({1, 2, 0, 1, 1, 1, 0}, {Count("cardinfo"), Count("pmaninfo"), Count("PatrolTime"), Count("[plan]"), Count("MachineInfo"), Count("userinfo"), CInt(Scalar("select max(Grid) from cardinfo"))})
        Assert.Equal(1, Count("route"))
        ' After Button1, a second clear empties cardinfo, plan and MachineInfo. It leaves one
        ' pmaninfo row with Grid 0 and Admin with an empty password.
        f.Button1.PerformClick()
        Answered(Sub() f.Button2.PerformClick())
        Assert.Equal({0, 1, 0, 0, 0, 1}, {Count("cardinfo"), Count("pmaninfo"), Count("PatrolTime"), Count("[plan]"), Count("MachineInfo"), Count("userinfo")})
        Assert.Equal("", Scalar("select UserPassWord from userinfo where UserAccount='Admin'"))
        Assert.Equal(0, CInt(Scalar("select Grid from pmaninfo")))
        f.Close()
        main.Dispose()
    End Sub

    ' ---------------- J11 FrmUserGL ----------------

    Private Shared Function Users(main As FrmMain) As FrmUserGL
        Return Open(Of FrmUserGL)(main.登陆用户设置ToolStripMenuItem)
    End Function

    Private Shared Function AddUser(f As FrmUserGL, account As String, level As Integer) As List(Of String)
        f.TxtUserAccount.Text = account
        f.TxtUserName.Text = account & " name"
        ' Each password is the account followed by pw, which the login rule test uses.
        f.TxtUserPassWord.Text = account & "pw"
        f.TabControl1.SelectedIndex = 0
        ' Level index 0, 1 or 2 is listed as 系统管理员, 操作员 or 浏览者.
        f.CmboQX.SelectedIndex = level
        Return Answered(Sub() f.btnSave.PerformClick())
    End Function

    ''' <summary>Clicks the grid row of account, as the user does before changing, deleting or editing rights.</summary>
    Private Shared Sub PickUser(f As FrmUserGL, account As String)
        ' Column 1 of the grid holds the account.
        Dim row = f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = account)
        f.DataGridView1.CurrentCell = row.Cells(1)
        ' Setting CurrentCell does not raise CellClick, so the private handler is invoked by
        ' reflection to load the picked user.
        f.GetType().GetMethod("DataGridView1_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.DataGridView1, New DataGridViewCellEventArgs(1, row.Index)})
    End Sub

    Private Shared Function Rights(account As String) As String
        ' The 15 right columns, in the order of the rights tree's child nodes, so both give
        ' comparable strings.
        Dim cols = {"SysTemSet", "BackUpData", "UserSet", "InitSysTem", "MachConnect", "cardset", "RouteSet", "PlanSet", "GroupSet", "ReportLook", "Dbset", "ClearOldRecord", "DelRecprd", "ExportData", "PlanDelorAdd"}
        ' Each right becomes "1" or "0". The account is pasted into the SQL.
        Return String.Concat(cols.Select(Function(c) If(CBool(Scalar("select " & c & " from userinfo where UserAccount='" & account & "'")), "1", "0")))
    End Function

    <Fact>
    Sub J11_UsersAreListedAddedChangedAndDeleted()
        Dim main = StartMain()
        Dim f = Users(main)
        Assert.Equal({"Admin"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        Assert.Empty(AddUser(f, "boss", 0))
        Assert.Empty(AddUser(f, "op", 1))
        Assert.Empty(AddUser(f, "guest", 2))
        ' Adding an existing account gives str35, and the grid keeps four users.
        Assert.Equal({Res("str35", "quadano.FrmUserGL")}, AddUser(f, "op", 2))
        Assert.Equal({"Admin 系统管理员", "boss 系统管理员", "op 操作员", "guest 浏览者"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & " " & r.Cells(3).Value))
        ' Worked: a manager gets all 15 rights.
        Assert.Equal("111111111111111", Rights("boss"))
        ' An operator lacks UserSet, Dbset, ClearOldRecord, DelRecprd and PlanDelorAdd.
        Assert.Equal("110111111100010", Rights("op"))
        ' A viewer has only ReportLook.
        Assert.Equal("000000000100000", Rights("guest"))
        PickUser(f, "op")
        f.TabControl1.SelectedIndex = 1
        f.NewPassword.Text = "new"
        f.newTxtusername.Text = "Operator"
        Assert.Equal({Res("str23", "quadano.FrmUserGL")}, Answered(Sub() f.btnXG.PerformClick()))
        Assert.Equal({"new", "Operator"}, {Scalar("select UserPassWord from userinfo where UserAccount='op'"), Scalar("select UserName from userinfo where UserAccount='op'")})
        PickUser(f, "guest")
        f.TabControl1.SelectedIndex = 2
        f.btnDelluser.PerformClick()
        PickUser(f, "Admin")
        ' Deleting Admin is refused with str36, so only guest was removed.
        Assert.Equal({Res("str36", "quadano.FrmUserGL")}, Answered(Sub() f.btnDelluser.PerformClick()))
        Assert.Equal({"Admin", "boss", "op"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        Assert.Equal(3, Count("userinfo"))
    End Sub

    <Theory, InlineData("ACCESS"), InlineData("SQL")>
    Sub J11_RightsAreChangedInTheTree(db As String)
        Dim main = StartMain()
        Dim f = Users(main)
        AddUser(f, "op", 1)
        PickUser(f, "op")
        Dim tree = f.TreeView1.Nodes(0)
        Assert.Equal("op", tree.Text)
        Assert.Equal("110111111100010", String.Concat(tree.Nodes.Cast(Of TreeNode).Select(Function(n) If(n.Checked, "1", "0"))))
        ' Node 1 (BackUpData) is cleared and node 2 (UserSet) ticked, turning 110… into 101….
        tree.Nodes(1).Checked = False
        tree.Nodes(2).Checked = True
        ConnDB.MySql = db
        ' Set before saving, so the save runs its branch for db.
        Assert.Equal({Res("str40", "quadano.FrmUserGL")}, Answered(Sub() f.Button2.PerformClick()))
        Assert.Equal("101111111100010", Rights("op"))
        PickUser(f, "Admin")
        ' Changing Admin's rights is refused with str39.
        Assert.Equal({Res("str39", "quadano.FrmUserGL")}, Answered(Sub() f.Button2.PerformClick()))
    End Sub

    <Fact>
    Sub Rule_LoginAppliesTheUsersLevelAndRightsToTheSystemMenu()
        Dim main = StartMain()
        Dim f = Users(main)
        AddUser(f, "boss", 0)
        AddUser(f, "op", 1)
        AddUser(f, "guest", 2)
        ' boss loses BackUpData, which should disable the backup menu item alone.
        Exec("update userinfo set BackUpData=0 where UserAccount='boss'")
        main.Dispose()
        ' Each of the seven menu items becomes "1" or "0": the system menu, then settings,
        ' database, backup, purge, initialise and users.
        Dim menu = Function(m As FrmMain) String.Concat(New ToolStripItem() {m.系统ToolStripMenuItem, m.系统设置ToolStripMenuItem, m.数据库设置ToolStripMenuItem, m.备份数据库ToolStripMenuItem, m.清除过期数据ToolStripMenuItem, m.初始化系统ToolStripMenuItem, m.登陆用户设置ToolStripMenuItem}.Select(Function(i) If(i.Enabled, "1", "0")))
        main = StartMain("boss", "bosspw")
        ' Only the backup item, the fourth, is disabled for boss.
        Assert.Equal("1110111", menu(main))
        main.Dispose()
        main = StartMain("op", "oppw")
        Assert.False(main.系统ToolStripMenuItem.Enabled)
        ' For an operator, status item 4 shows str45.
        Assert.Equal(Res("str45"), main.StatusStrip1.Items(4).Text)
        main.Dispose()
        main = StartMain("guest", "guestpw")
        Assert.False(main.系统ToolStripMenuItem.Enabled)
        main.Dispose()
    End Sub
End Class

''' <summary>The tests assembly started as a program (SystemTests.J2): logs in as Admin and clicks the close button, whose End ends the process.</summary>
Module SystemDriver
    ''' <summary>
    ''' WinForms needs a single-threaded apartment on the main thread.
    ''' </summary>
    <STAThread>
    Function Main() As Integer
        Dim window = StartMain()
        ' MessagesOf handles any message the close raises, such as a backup message when one is
        ' due.
        MessagesOf(Sub() window.tsBtnClose.PerformClick())
        ' Reached only if the click did not end the process. RunCloseButton expects 0.
        Return 1
    End Function
End Module
