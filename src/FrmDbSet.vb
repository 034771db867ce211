' Lets the user choose or create the program's database, either an Access file or a SQL Server
' database, and can also compact the Access file in place. Each choice is written to myconfig.xml
' under the "system" section through WriteConfigInfo. After a SQL Server database is created or
' selected, and after a successful Access creation, a new instance of quadano.exe is started and
' every open form is closed, so the program restarts with the new settings. All captions and
' messages are taken from the form's resources through rm. The SQL Server handlers all build their
' connection strings from the same four text boxes.
#Region "引用类"
Imports ADODB
Imports System
Imports System.Data
Imports System.IO
Imports JRO
#End Region

Public Class FrmDbSet
    ''' <summary>
    ''' Every caption and message key (str0, str1 and so on) is looked up here, and the text is
    ''' chosen by the thread's current UI culture. That is why Load sets the culture before it
    ''' assigns any caption.
    ''' </summary>
    Dim rm = New System.Resources.ResourceManager("quadano.FrmDbSet", System.Reflection.Assembly.GetExecutingAssembly())

    Private Sub BtnAccessSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAccessSelect.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog()
        ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ofd.Filter = rm.getstring("str12")
        ofd.InitialDirectory = Application.StartupPath
        If ofd.ShowDialog(Me) = DialogResult.OK Then
            Dim selectedFileName As String = ofd.FileName
            txtDBpath.Text = selectedFileName
            '数据库选择保存到myconfig.xml
            Call WriteConfigInfo("system", "AccessDbPath", selectedFileName, "myconfig.xml")
            Call WriteConfigInfo("system", "DBType", "ACCESS", "myconfig.xml")


            MsgBox(rm.getstring("str13"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, rm.getstring("str14"))
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters: the culture from the Language setting must be set before the
    ''' rm.GetString calls further down, or the captions come out in the default resource language.
    ''' </summary>
    Private Sub FrmDbSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Centres the form on the screen; for example, a screen 1080 high and a form 400 high give
        ' Top = (1080 - 400) / 2 = 340. The Double result is converted to Integer when it is
        ' assigned.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2

        Me.Icon = FrmMain.Icon


        Dim defaultnum As String = ""
        Dim str As String
        str = GetConfigInfo("system", "Language", defaultnum, "myconfig.xml")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(str)

        txtDBpath.Text = GetConfigInfo("system", "AccessDbPath", defaultnum, "myconfig.xml")

        ' VB string comparison treats Nothing and an empty string as equal, so either result from
        ' the config falls back to the default file under the startup folder.
        If txtDBpath.Text = Nothing Then
            txtDBpath.Text = Application.StartupPath & "\data\Mydata.mdb" '默认数据库
        End If


        Me.Text = rm.getstring("str0")
        Me.btnCreatAccessDB.Text = rm.getstring("str1")
        Me.BtnAccessSelect.Text = rm.getstring("str2")
        Me.Label5.Text = rm.getstring("str3")
        Me.TabControl1.TabPages.Item(0).Text = rm.getstring("str4")
        Me.TabControl1.TabPages.Item(1).Text = rm.getstring("str5")
        Me.btnCreatSQL.Text = rm.getstring("str6")
        Me.btnselectSql.Text = rm.getstring("str7")
        Me.Label1.Text = rm.getstring("str8")
        Me.Label2.Text = rm.getstring("str9")
        Me.Label3.Text = rm.getstring("str10")
        Me.Label4.Text = rm.getstring("str11")
    End Sub

    ''' <summary>
    ''' The restart happens only when Creattable returns True. OpenForms is copied with ToList
    ''' first, because closing a form removes it from the collection while the loop is still running
    ''' over it.
    ''' </summary>
    Private Sub btnCreatAccessDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreatAccessDB.Click
        If CreatAccessDB.Creattable Then
            Shell(IO.Path.Combine(Application.StartupPath, "quadano.exe"), AppWinStyle.MinimizedFocus)
            Dim frm As Form
            For Each frm In Application.OpenForms.Cast(Of Form).ToList()
                frm.Close()
            Next
        End If


    End Sub

    ''' <summary>
    ''' Connects to master only to prove the server, user and password work; any failure jumps to
    ''' err_handle and shows str15. The database itself is made by CmdCreatTableSQL, and the config
    ''' is written only if that returns True.
    ''' </summary>
    Private Sub btnCreatSQL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreatSQL.Click
        On Error GoTo err_handle
        Dim cnt As Connection
        cnt = New Connection
        Dim str As String = "Provider=SQLOLEDB.1;Password=" & txtSQLpws.Text.ToString().Trim() & ";Persist Security Info=True;User ID=" & txtSQLUser.Text.ToString().Trim() & ";Initial Catalog=master;Data Source=" & txtSQLServerName.Text.ToString().Trim()
        cnt.Open(str)
        cnt.Close()
        cnt = Nothing
        ' All four connection values pass through Chan with True before they are stored.
        ' btnselectSql_Click writes the same keys in the same way, so both paths leave the same
        ' config layout.
        If CmdCreatTableSQL() = True Then '创建数据表
            WriteConfigInfo("system", "DBType", "SQL", "myconfig.xml")
            WriteConfigInfo("system", "SQLServerName", Chan(txtSQLServerName.Text.ToString().Trim(), True), "myconfig.xml")
            WriteConfigInfo("system", "SQLUser", Chan(txtSQLUser.Text.ToString().Trim(), True), "myconfig.xml")
            WriteConfigInfo("system", "SQLpws", Chan(txtSQLpws.Text.ToString().Trim(), True), "myconfig.xml")
            WriteConfigInfo("system", "SQLDBName", Chan(txtSQLDBName.Text.ToString().Trim(), True), "myconfig.xml")


            Shell(IO.Path.Combine(Application.StartupPath, "quadano.exe"), AppWinStyle.MinimizedFocus)
            Dim frm As Form
            For Each frm In Application.OpenForms.Cast(Of Form).ToList()
                frm.Close()
            Next
        End If
        Exit Sub
err_handle:
        MessageBox.Show(rm.getstring("str15"), rm.getstring("str16"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    ''' <summary>
    ''' Creates the database named in txtSQLDBName on the server, then its tables and indexes, then
    ''' seeds the lookup rows. Any failing statement jumps to ErrExit, which shows Err.Description
    ''' and returns False. Statements that already ran are not undone, so a database left half built
    ''' by a failed run stays on the server.
    ''' </summary>
    Function CmdCreatTableSQL() As Boolean
        Dim CnT As New ADODB.Connection
        Dim Rst As New ADODB.Recordset
        Dim strDBName As String
        '创建数据库
        On Error GoTo ErrExit
        Dim pws As String = txtSQLpws.Text.ToString().Trim()
        Dim name As String = txtSQLUser.Text.ToString().Trim()
        Dim server As String = txtSQLServerName.Text.ToString().Trim()
        strDBName = txtSQLDBName.Text.ToString().Trim()
        '连接到数据库
        Dim Str As String = "Provider=SQLOLEDB.1;Password=" & pws & ";Persist Security Info=True;User ID=" & name & ";Initial Catalog=master;Data Source=" & server
        CnT.Open(Str)
        ' Doubling each closing bracket keeps the whole name inside one quoted identifier; for
        ' example, a]b becomes [a]]b].
        Str = "create   database   [" & strDBName.Replace("]", "]]") & "]" '创建数据库
        ' CREATE DATABASE is sent through Recordset.Open on the master connection; this connection
        ' is closed before the new database is opened.
        Rst.Open(Str, CnT, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        CnT.Close()
        '创建数据表
        Str = "Provider=SQLOLEDB.1;Password=" & pws & ";Persist Security Info=True;User ID=" & name & ";Initial Catalog=" & strDBName & ";Data Source=" & server
        CnT.Open(Str)
        '记录表
        CnT.Execute("create table CardInfo (CardId INT IDENTITY(1,1) NOT NULL ,  CardNum VARCHAR (24) NOT NULL,   CardName VARCHAR (24) NOT NULL, CardType Int NOT NULL DEFAULT 1 , GRID Int NOT NUll DEFAULT 0, [Order] Int NOT NUll DEFAULT 0,   SpaceTime Int NOT NUll DEFAULT 15 , CardAddMs  VARCHAR (24)  NULL,  CONSTRAINT CardInfos PRIMARY KEY (CardId) )")
        '卡片类型表
        CnT.Execute(" create table CardType (CardTypeId int identity(1,1) not null , CardTypeName varchar(50) Not null)")
        '计划组
        CnT.Execute(" create table [Group] (GroupId int identity(1,1) not null ,GroupName varchar(24) Not Null ,  SupGroupId int NULL DEFAULT 1)")
        '计划实施更新表
        CnT.Execute("  create table Implement (ImpleId int identity(1,1) not Null ,   ImplementNum int  NUll DEFAULT 0,  ImplementName  varchar(24) Not Null, Gouteid int Null  DEFAULT 0)")
        '计划抽取表
        CnT.Execute(" create table LinShi1 (id int identity(1,1) not null , PlanStime DATETIME not null,   PlanEtime DATETIME not null, PatrolTime DATETIME  null,  AddName varchar(24) not null,  PmanName varchar(24)  null, Status int   null,   machinenumber varchar(24) null , PlanManId int  null, JHPlanManName varchar(24) null ,AddCardNum varchar(24) null , RouteId int Not null,  CONSTRAINT LinShi1s PRIMARY KEY (id) )")
        '实巡抽取表
        CnT.Execute(" create table DPlan (id int identity(1,1) not null , PlanStime DATETIME not null,   PlanEtime DATETIME not null, PatrolTime DATETIME  null,  AddName varchar(24) not null,  PmanName varchar(24)  null, Status int  null,   machinenumber varchar(24) null , PlanManId int  null, JHPlanManName varchar(24) null ,AddCardNum varchar(24) null , RouteId int Not null,  CONSTRAINT DPlans PRIMARY KEY (id) )")
        CnT.Execute("create table LinShi2 (id int identity(1,1) not null , PlanStime DATETIME not null, PlanEtime DATETIME not null, PatrolTime DATETIME  null,  AddName varchar(24)  null, PmanName varchar(24)  null, Status int null,machinenumber varchar(24)  null ,   PlanManId int  null,JHPlanManName varchar(24)  null ,AddCardNum varchar(24) null ,   RouteId int Not null)")
        CnT.Execute(" create table PASet (id int identity(1,1) not null , PmanORAdmin  varchar(24) not null , LblCXDate datetime not null)")
        '巡更时间
        CnT.Execute(" create table PatrolTime (id int identity(1,1) not null ,  PatrolTime DATETIME not null, AddCardId int not null, Pmanid  int not null, ImpleNum  int  null, RouteName varchar(24)  null ,  StatusNameId  int  null DEFAULT 1  ,  AddCardNum varchar(24) not Null ,  PmanName varchar(24) not Null,  MachineNumber  int not null,   RouteID  int  null DEFAULT 0  , CONSTRAINT  PatrolTimes PRIMARY KEY (id) )")

        CnT.Execute("create table  pmaninfo(CardId INT IDENTITY(1,1) NOT NULL , CardNum VARCHAR (24) NOT NULL,  CardName VARCHAR (24) NOT NULL,CardType Int NOT NULL,GRID Int NOT NUll DEFAULT 0,[Order] Int NOT NUll DEFAULT 0)")
        '路线
        CnT.Execute("create table  [Route] (RouteId INT IDENTITY(1,1) NOT NULL ,RouteName varchar(24) Not null,[Rid] int Not null DEFAULT 0 )")
        '状态表
        CnT.Execute("create table  Status (Id INT  NOT NULL , StatusName varchar(24) not null )")
        '系统信息表
        CnT.Execute("create table  SysInfo (Id INT  IDENTITY(1,1) NOT NULL ,Ltd varchar(50)  null DEFAULT ' ',BackUpDate int  null DEFAULT 7,ImagePath varchar(200)  null  ,SysTemName varchar(50)  null DEFAULT '智能巡更管理系统',XsSystemName varchar (50)  null DEFAULT '--',wzX int  null DEFAULT 600,wzY int  null DEFAULT 500,TxtSize  varchar(10)  null DEFAULT 24,TxtFont  varchar(10)  null DEFAULT '',BackColor varchar(20) null DEFAULT 0  ,TxtBold bit ,Xs bit,TxtItalic bit,TxtStrikethru bit,TxtUnderline  bit )")
        '统计
        CnT.Execute("create table  TJHZ (Id INT  IDENTITY(1,1) NOT NULL ,  PlanMan  varchar(50) not null,YPlan varchar(50) not null,SPlan varchar(50) not null,LPlan varchar(50) not null,Qualified varchar(50) not null,Abnormal varchar(50) not null,DPlan varchar(50) not null,SLPlan varchar(50) not null,LLPlan varchar(50) not null,DLPlan varchar(50) not null,QL varchar(50) not null,AL varchar(50) not null )")
        '用户表
        CnT.Execute("create table  UserInfo (Id INT  IDENTITY(1,1) NOT NULL , UserAccount varchar(40) not null,UserName varchar(40) not null,UserPassWord varchar(40) not null,JiBie varchar(40) not null , SysTemSet bit DEFAULT -1 ,BacKUpData  bit DEFAULT -1,userSet  bit DEFAULT -1,InitSysTem  bit DEFAULT -1,MachConnect  bit DEFAULT -1,CardSet  bit DEFAULT -1,RouteSet  bit DEFAULT -1,GroupSet  bit  DEFAULT -1,ReportLook  bit DEFAULT -1,PlanSet bit DEFAULT -1,Dbset bit DEFAULT -1, ClearOldRecord  bit DEFAULT -1,  DelRecprd bit DEFAULT -1,  ExportData bit DEFAULT -1,   PlanDelorAdd bit DEFAULT -1)")
        '计划表
        CnT.Execute("create table  [Plan] (Id INT  IDENTITY(1,1) NOT NULL ,Plandate DATETIME  null, Stime  varchar(10) not null,Etime  varchar(10) not null,PmanId int not null,RouteId  int not null,ForType  varchar(1) null,ForTypeNum  int  null,NextDay  int  null , CONSTRAINT  Plans PRIMARY KEY (id) )")
        '连续执行计划表'
        CnT.Execute("create table  [sequencePlan] (Id INT  IDENTITY(1,1) NOT NULL , Plandate DATETIME  null,Stime varchar(10) null,Etime varchar(10)  null,PmanId int not null,RouteId  int not null,ForType  varchar(1)  null,ForTypeNum  int  null,NextDay  int  null)")
        '机器信息表
        CnT.Execute("create table  [MachineInfo] (Id INT  IDENTITY(1,1) NOT NULL ,MachineName  varchar(20)  null,MachineNumber  int  null,Grid int  null)")
        '读卡记录表
        CnT.Execute("create table  [ReadRecord] (Id INT  IDENTITY(1,1) NOT NULL ,ReadRecord  varchar(50)  null,Xaddress varchar(24)  null,DeviceNum varchar(24) null,DownTime DATETIME null)")
        '巡更器下载记录表
        CnT.Execute("create table  [DownInfo] (Id INT  IDENTITY(1,1) NOT NULL ,DeviceNum  varchar(24)  null,downNum varchar(24) null,DownTime DATETIME null)")
        '分机掉线记录表
        CnT.Execute("create table [DropInfo1] (id int identity(1,1) not null ,DropTime DATETIME not null, machinenumber  int  null ,  CONSTRAINT DropInfo PRIMARY KEY (Id) )")
        '添加索引
        CnT.Execute("CREATE    INDEX CardNum ON cardinfo(CardNum)")
        ' The index name CardNum is used on both cardinfo and pmaninfo, which SQL Server accepts
        ' because index names only need to be unique per table. The UNIQUE index makes pmaninfo
        ' reject a second row with the same card number.
        CnT.Execute("CREATE  UNIQUE  INDEX CardNum ON pmaninfo(CardNum)")
        CnT.Execute("CREATE INDEX PatrolTime_index ON PatrolTime (PatrolTime)")

        ' Single quotes in the localized names are doubled so that each name stays inside its SQL
        ' literal; for example, O'Neil becomes O''Neil.
        Dim CardType1 As String = rm.getstring("str17").Replace("'", "''")
        Dim CardType2 As String = rm.getstring("str18").Replace("'", "''")
        Dim StatusName0 As String = rm.getstring("str19").Replace("'", "''")
        Dim StatusName1 As String = rm.getstring("str20").Replace("'", "''")
        Dim StatusName2 As String = rm.getstring("str21").Replace("'", "''")
        Dim StatusName3 As String = rm.getstring("str22").Replace("'", "''")
        Dim StatusName4 As String = rm.getstring("str23").Replace("'", "''")
        Dim StatusName5 As String = rm.getstring("str24").Replace("'", "''")
        '填加数据 
        CnT.Execute("insert into CardType(CardTypeName) values( '" & CardType1 & "')")
        CnT.Execute("insert into CardType(CardTypeName) values('" & CardType2 & "')")
        ' The Admin row uses CardType 2. The CardType identity starts at 1, so the two inserts
        ' above receive ids 1 and 2, and 2 is the row holding CardType2.
        CnT.Execute("insert into PmanInfo(CardNum,CardName,CardType,Grid,[Order]) values('Admin','Admin',2,0,0)")
        ' Status has no identity column, so ids 0 to 5 are given explicitly.
        ' PatrolTime.StatusNameId defaults to 1, which is one of these ids.
        CnT.Execute("insert into Status(ID,StatusName) values(0,'" & StatusName0 & "')")
        CnT.Execute("insert into Status(ID,StatusName) values(1,'" & StatusName1 & "')")
        CnT.Execute("insert into Status(ID,StatusName) values(2,'" & StatusName2 & "')")
        CnT.Execute("insert into Status(ID,StatusName) values(3,'" & StatusName3 & "')")
        CnT.Execute("insert into Status(ID,StatusName) values(4,'" & StatusName4 & "')")
        CnT.Execute("insert into Status(ID,StatusName) values(5,'" & StatusName5 & "')")
        CnT.Execute("insert into Route(RouteName) values('" & rm.getstring("str34").Replace("'", "''") & "')")
        ' Only the account, name, password and level are given. Every permission bit column takes
        ' its DEFAULT of -1, which SQL Server stores in a bit column as 1.
        CnT.Execute("insert into UserInfo (UserAccount,UserName,UserPassWord,Jibie) values('Admin','Admin','','A')")
        ' Quotes in the startup path are doubled before the fixed jpg\32.bmp suffix is added, so a
        ' folder name with an apostrophe still gives a valid literal.
        CnT.Execute("insert into sysinfo (backupdate,ImagePath) values (7,'" & Replace(Application.StartupPath, "'", "''") & "\jpg\32.bmp')")
        CnT.Close()
        CnT = Nothing
        Rst = Nothing
        ' This success message is shown here, before the caller writes the config and restarts the
        ' program.
        MsgBox(rm.getstring("str25"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, rm.getstring("str26"))

        CmdCreatTableSQL = True
        Exit Function
ErrExit:
        MessageBox.Show(Err.Description, rm.getstring("str16"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        CmdCreatTableSQL = False
    End Function

    ''' <summary>
    ''' Connects straight to the database named in txtSQLDBName, not to master, so it only succeeds
    ''' for a database that already exists. Nothing is created here. A failure shows str28; on
    ''' success, the same config keys and restart as the create path follow.
    ''' </summary>
    Private Sub btnselectSql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselectSql.Click
        On Error GoTo err_handle
        Dim cnt As Connection
        cnt = New Connection
        Dim str As String = "Provider=SQLOLEDB.1;Password=" & txtSQLpws.Text.ToString().Trim() & ";Persist Security Info=True;User ID=" & txtSQLUser.Text.ToString().Trim() & ";Initial Catalog=" & txtSQLDBName.Text.ToString().Trim() & ";Data Source=" & txtSQLServerName.Text.ToString().Trim()
        cnt.Open(str)
        cnt.Close()
        cnt = Nothing
        MsgBox(rm.getstring("str27"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, rm.getstring("str25"))

        WriteConfigInfo("system", "DBType", "SQL", "myconfig.xml")
        WriteConfigInfo("system", "SQLServerName", Chan(txtSQLServerName.Text.ToString().Trim(), True), "myconfig.xml")
        WriteConfigInfo("system", "SQLUser", Chan(txtSQLUser.Text.ToString().Trim(), True), "myconfig.xml")
        WriteConfigInfo("system", "SQLpws", Chan(txtSQLpws.Text.ToString().Trim(), True), "myconfig.xml")
        WriteConfigInfo("system", "SQLDBName", Chan(txtSQLDBName.Text.ToString().Trim(), True), "myconfig.xml")
        Shell(IO.Path.Combine(Application.StartupPath, "quadano.exe"), AppWinStyle.MinimizedFocus)
        Dim frm As Form
        For Each frm In Application.OpenForms.Cast(Of Form).ToList()
            frm.Close()
        Next
        Exit Sub
err_handle:
        MessageBox.Show(rm.getstring("str28"), rm.getstring("str16"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Compacts the Access file named in txtDBpath. DisconnMyDB runs first, before the file is
    ''' opened in share-exclusive mode, twice over.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        DisconnMyDB()
        Dim DB_LOCATION As String
        Dim TEMP_LOCATION As String = ""
        Dim jroEngine As New JetEngine
        DB_LOCATION = txtDBpath.Text.Trim
        Try
            If DB_LOCATION <> "" Then
                ' The file is compacted into a sibling copy with 1 before the extension, for
                ' example Mydata.mdb to Mydata1.mdb, then copied back under the original name.
                TEMP_LOCATION = DB_LOCATION.Insert(DB_LOCATION.Length - IO.Path.GetExtension(DB_LOCATION).Length, "1")
                ' The first pass compacts the original into the temporary copy; if it fails, the
                ' original has not been touched yet.
                jroEngine.CompactDatabase("Provider=microsoft.ACE.OLEDB.12.0;Mode=share Exclusive;Data Source=" & DB_LOCATION, _
                    "Provider=microsoft.ACE.OLEDB.12.0;Mode=share Exclusive;Data Source=" & TEMP_LOCATION + ";Jet OLEDB:Engine Type=5")
                ' The original is deleted before the second compaction; if that step fails, the
                ' copy is put back under the original name in the Catch below.
                Kill(DB_LOCATION)

                jroEngine.CompactDatabase("Provider=microsoft.ACE.OLEDB.12.0;Mode=share Exclusive;Data Source=" & TEMP_LOCATION, _
                   "Provider=microsoft.ACE.OLEDB.12.0;Mode=share Exclusive;Data Source=" & DB_LOCATION + ";Jet OLEDB:Engine Type=5")
                ' The temporary copy is removed only after the second pass has rebuilt the file
                ' under its original name.
                Kill(TEMP_LOCATION)
                MsgBox("压缩成功!!", MsgBoxStyle.OkOnly, "提示")
            Else
                ' An empty path shows this prompt and leaves every file untouched.
                MsgBox("请选择相应的 Access 数据库文件！！")
            End If
        Catch
            ' The copy is moved back only when the original is gone and the copy exists. That is
            ' the state left by a failure after Kill(DB_LOCATION), so a failure in the first pass
            ' leaves the original in place. Every failure shows the same message, whatever its
            ' cause.
            If Not IO.File.Exists(DB_LOCATION) AndAlso IO.File.Exists(TEMP_LOCATION) Then IO.File.Move(TEMP_LOCATION, DB_LOCATION)
            MsgBox("选择的 Access 数据库文件无法正常打开，请确认该文件是否存在！！")
        End Try

    End Sub
End Class
