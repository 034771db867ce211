''' <summary>
''' Creattable builds a new Access database file under the data folder, creates the patrol-system
''' tables and indexes, seeds default rows, and records the file path and database type in
''' myconfig.xml. CardNum8to12 and CardNum2to3 convert stored card numbers in cardinfo, pmaninfo and
''' PatrolTime between an 8-character form and a 12-character form, and each is the inverse of the
''' other. Both call mybackupDB before their first change, and at most once per run. mybackupDB
''' either issues a SQL Server BACKUP DATABASE or copies the .mdb file, depending on ConnDB.MySql.
''' All methods share the connection conn and read localized messages through rm.
''' </summary>
Module CreatAccessDB
    Dim CpnFlePah As String
    ''' <summary>
    ''' Localized message and seed strings come from the FrmDbSet resource set. The UI culture set
    ''' in Creattable decides which language each GetString call returns.
    ''' </summary>
    Dim rm As Object = New System.Resources.ResourceManager("quadano.FrmDbSet", System.Reflection.Assembly.GetExecutingAssembly())
    Function Creattable() As Boolean
        ' Any failed statement jumps to ErrHandler, which closes the connection and removes the
        ' partly built Mydata.mdb so a later call can create it again.
        On Error GoTo ErrHandler
        Dim strState As String = ""
        ' Reads the language name from myconfig.xml and makes it the thread's UI culture before
        ' any rm lookup, so messages and seeded names use that language. An invalid culture name
        ' raises an error that goes to ErrHandler while created is still False, so no file is
        ' deleted.
        strState = ConnDB.GetConfigInfo("system", "Language", strState, "myconfig.xml")
        Dim cultureInfos As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(strState)
        System.Threading.Thread.CurrentThread.CurrentUICulture = cultureInfos
        Dim cnName As String
        ' Becomes True only once this call has made Mydata.mdb, so the cleanup never deletes a
        ' file that already existed.
        Dim created As Boolean = False

        ' Dir with the Directory attribute returns an empty result when the folder is absent, and
        ' the folder is created only then.
        If Dir(Application.StartupPath & "\data", FileAttribute.Directory) = "" Then
            MkDir(Application.StartupPath & "\data")

        End If

        cnName = Application.StartupPath & "\data\Mydata.mdb"

        ' An existing Mydata.mdb is never overwritten: the user is told and False is returned with
        ' the file untouched.
        If Dir(cnName, FileAttribute.Normal) <> "" Then

            MessageBox.Show(cnName & rm.GetString("str29"), rm.GetString("str16"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If


        '创建一个Access数据库文件
        Dim myCatalog = New ADOX.Catalog
        ' ADOX creates an empty Jet database file at cnName, and no tables exist yet.
        myCatalog.Create("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Engine Type=5;Data Source= " & cnName & "")
        ' Set immediately after the file exists, so any later failed statement makes the cleanup
        ' delete the partial file.
        created = True
        myCatalog = Nothing

        ' conn is reused for the new file, so any connection still open on another database is
        ' closed before it is reopened.
        If ConnDB.isConnDb Then
            conn.Close()
        End If

        Dim connectstr As String = "Provider=Microsoft.Jet.OLEDB.4.0" & ";Data Source=" & cnName & ";Persist Security Info=False"

        conn.Open(connectstr) '打开数据库文件
        ' Each CREATE TABLE names its primary key constraint after the table itself. Reserved
        ' words such as Order, Group, Plan and Route are bracketed so Jet accepts them as names.
        conn.Execute("create table CardInfo (CardId INT IDENTITY(1,1) NOT NULL ,CardNum VARCHAR (24) NOT NULL,CardName VARCHAR (24) NOT NULL,CardType Int NOT NULL DEFAULT 1 ,GRID Int NOT NUll DEFAULT 0, [Order] Int NOT NUll DEFAULT 0, SpaceTime Int NOT NUll DEFAULT 15 ,CardAddMs  VARCHAR (24)  NULL ,  CONSTRAINT CardInfo PRIMARY KEY (CardId) )")
        conn.Execute("create table CardType (CardTypeId int identity(1,1) not null ,CardTypeName varchar(50) Not null,  CONSTRAINT CardType PRIMARY KEY (CardTypeId)  )")
        conn.Execute("create table [Group] (GroupId int identity(1,1) not null ,GroupName varchar(24) Not Null ,SupGroupId int NULL DEFAULT 1)")
        conn.Execute("create table Implement (ImpleId int identity(1,1) not Null ,ImplementNum int  NUll DEFAULT 0,ImplementName  varchar(24) Not Null,Gouteid int Null  DEFAULT 0 ,   CONSTRAINT Implement PRIMARY KEY (ImpleId) )")
        ' LinShi1, DPlan and LinShi2 share one column layout. LinShi2 differs only in allowing a
        ' null AddName.
        conn.Execute("create table LinShi1 (id int identity(1,1) not null ,PlanStime DATETIME not null, PlanEtime DATETIME not null, PatrolTime DATETIME  null,AddName varchar(24) not null,PmanName varchar(24)  null,Status int  null,machinenumber varchar(24) null ,PlanManId int  null,JHPlanManName varchar(24) null ,AddCardNum varchar(24) null ,RouteId int Not null,   CONSTRAINT LinShi1 PRIMARY KEY (Id) )")
        conn.Execute("create table DPlan (id int identity(1,1) not null ,PlanStime DATETIME not null, PlanEtime DATETIME not null, PatrolTime DATETIME  null,AddName varchar(24) not null,PmanName varchar(24)  null,Status int   null,machinenumber varchar(24) null ,PlanManId int  null,JHPlanManName varchar(24) null ,AddCardNum varchar(24) null ,RouteId int Not null,   CONSTRAINT DPlan PRIMARY KEY (Id) )")
        conn.Execute("create table LinShi2 (id int identity(1,1) not null ,PlanStime DATETIME not null, PlanEtime DATETIME not null, PatrolTime DATETIME  null,AddName varchar(24)  null,PmanName varchar(24)  null,Status int null,machinenumber varchar(24) null ,PlanManId int  null,JHPlanManName varchar(24)  null ,AddCardNum varchar(24) null ,RouteId int Not null,   CONSTRAINT LinShi2 PRIMARY KEY (Id) )")
        conn.Execute("create table PASet (id int identity(1,1) not null ,PmanORAdmin  varchar(24) not null ,LblCXDate datetime not null,   CONSTRAINT  PASet PRIMARY KEY (Id) )")
        conn.Execute("create table PatrolTime (id int identity(1,1) not null ,PatrolTime DATETIME not null, AddCardId int not null,Pmanid  int not null,ImpleNum  int  null,RouteName varchar(24)  null ,StatusNameId  int  null DEFAULT 1  ,AddCardNum varchar(24) not Null ,PmanName varchar(24) not Null,MachineNumber  int not null, Routeid  int  null,  CONSTRAINT   PatrolTime PRIMARY KEY (Id) )")
        conn.Execute("create table  pmaninfo(CardId INT IDENTITY(1,1) NOT NULL ,CardNum VARCHAR (24) NOT NULL,CardName VARCHAR (24) NOT NULL,CardType Int NOT NULL,GRID Int NOT NUll DEFAULT 0,[Order] Int NOT NUll DEFAULT 0,   CONSTRAINT  pmaninfo PRIMARY KEY (CardId) )")
        conn.Execute("create table  [Route] (RouteId INT IDENTITY(1,1) NOT NULL ,RouteName varchar(24) Not null,[Rid] int Not null DEFAULT 0,   CONSTRAINT  Route PRIMARY KEY (RouteId) )")
        ' Status has no identity column, so its Id values are supplied explicitly by the inserts
        ' below, 0 to 3.
        conn.Execute("create table  Status (Id INT  NOT NULL ,StatusName varchar(24) not null )")
        conn.Execute("create table  SysInfo (Id INT  IDENTITY(1,1) NOT NULL ,Ltd varchar(50)  null DEFAULT ' ',BackUpDate int  null DEFAULT 7,ImagePath varchar(200)  null  ,SysTemName varchar(50)  null DEFAULT '智能巡更管理系统',XsSystemName varchar (50)  null DEFAULT '--',wzX int  null DEFAULT 600,wzY int  null DEFAULT 500,TxtSize  varchar(10)  null DEFAULT 24,TxtFont  varchar(10)  null DEFAULT '',BackColor varchar(20) null DEFAULT 0  ,TxtBold bit ,Xs bit,TxtItalic bit,TxtStrikethru bit,TxtUnderline  bit )")
        conn.Execute("create table  TJHZ (Id INT  IDENTITY(1,1) NOT NULL ,PlanMan  varchar(50) not null,YPlan varchar(50) not null,SPlan varchar(50) not null,LPlan varchar(50) not null,Qualified varchar(50) not null,Abnormal varchar(50) not null,DPlan varchar(50) not null,SLPlan varchar(50) not null,LLPlan varchar(50) not null,DLPlan varchar(50) not null,QL varchar(50) not null,AL varchar(50) not null )")
        ' Every permission bit defaults to -1, which Jet stores as True, so a row inserted without
        ' them gets all rights.
        conn.Execute("create table  UserInfo (Id INT  IDENTITY(1,1) NOT NULL ,UserAccount varchar(40) not null,UserName varchar(40) not null,UserPassWord varchar(40) not null,JiBie varchar(40) not null ,SysTemSet bit DEFAULT -1 ,BacKUpData  bit DEFAULT -1 ,userSet  bit DEFAULT -1 ,InitSysTem  bit DEFAULT -1,MachConnect  bit DEFAULT -1,CardSet  bit DEFAULT -1,RouteSet  bit DEFAULT -1,GroupSet  bit DEFAULT -1,ReportLook  bit DEFAULT -1,PlanSet bit DEFAULT -1,Dbset bit DEFAULT -1, ClearOldRecord  bit DEFAULT -1,  DelRecprd bit DEFAULT -1,  ExportData bit DEFAULT -1,   PlanDelorAdd bit DEFAULT -1 )")
        conn.Execute("create table  [Plan] (Id INT  IDENTITY(1,1) NOT NULL ,Plandate DATETIME  null, Stime DATETIME not null, Etime DATETIME not null, PmanId int not null,RouteId  int not null,ForType  varchar(1) null,ForTypeNum  int  null,NextDay  int  null)")
        conn.Execute("create table  [sequencePlan] (Id INT  IDENTITY(1,1) NOT NULL ,Plandate DATETIME  null, Stime DATETIME not null, Etime DATETIME  null, PmanId int not null,RouteId  int not null,ForType  varchar(1)  null,ForTypeNum  int  null,NextDay  int  null)")
        conn.Execute("create table  [MachineInfo] (Id INT  IDENTITY(1,1) NOT NULL ,MachineName  varchar(20)  null,MachineNumber  int  null,Grid int  null)")
        conn.Execute("create table  [ReadRecord] (Id INT  IDENTITY(1,1) NOT NULL ,ReadRecord  varchar(50)  null,Xaddress varchar(24)  null,DeviceNum varchar(24) null,DownTime DATETIME null)")
        conn.Execute("create table  [DownInfo] (Id INT  IDENTITY(1,1) NOT NULL ,DeviceNum  varchar(24)  null,downNum varchar(24) null,DownTime DATETIME null)")

        conn.Execute("create table DropInfo (id int identity(1,1) not null ,DropTime DATETIME not null, machinenumber  int  null ,  CONSTRAINT DropInfo PRIMARY KEY (Id) )")
        conn.Execute("create table DropInfo1 (id int identity(1,1) not null ,DropTime DATETIME not null, machinenumber  int  null ,  CONSTRAINT DropInfo PRIMARY KEY (Id) )")

        ' Both indexes are named CardNum. The cardinfo one allows repeated card numbers, while the
        ' pmaninfo one makes a duplicate CardNum insert fail.
        conn.Execute(" CREATE    INDEX CardNum ON cardinfo(CardNum)")
        conn.Execute(" CREATE  UNIQUE  INDEX CardNum ON pmaninfo(CardNum)")

        ' Seed names come from resources so the default card types, statuses and route appear in
        ' the configured language.
        Dim Str2 As String = rm.GetString("str17") '值
        Dim Str3 As String = rm.GetString("str18") '值
        Dim Str4 As String = rm.GetString("str19") '值
        Dim Str5 As String = rm.GetString("str20") '值
        Dim Str6 As String = rm.GetString("str21") '值
        Dim Str7 As String = rm.GetString("str22") '值
        Dim Str8 As String = rm.GetString("str23") '值
        Dim Str9 As String = rm.GetString("str24") '值

        conn.Execute("insert into CardType(CardTypeName) values( '" & Str2 & "')")
        conn.Execute("insert into CardType(CardTypeName) values('" & Str3 & "')")

        ' Seeds an Admin patrol-person row with CardType 2, the second card type inserted just
        ' above.
        conn.Execute("insert into PmanInfo(CardNum,CardName,CardType,Grid,[Order]) values('Admin','Admin',2,0,0)")

        conn.Execute("insert into Status(ID,StatusName) values(0,'" & Str4 & "')")
        conn.Execute("insert into Status(ID,StatusName) values(1,'" & Str5 & "')")
        conn.Execute("insert into Status(ID,StatusName) values(2,'" & Str6 & "')")
        conn.Execute("insert into Status(ID,StatusName) values(3,'" & Str7 & "')")
        conn.Execute("insert into Route(RouteName) values('" & rm.GetString("str34") & "')")
        ' Seeds an Admin login with an empty password and level 'A'. All permission columns take
        ' their -1 defaults.
        conn.Execute("insert into UserInfo (UserAccount,UserName,UserPassWord,Jibie) values('Admin','Admin','','A')")

        ' Single quotes in the startup path are doubled so the SQL string literal stays valid for
        ' a path such as C:\Bob's\app.
        conn.Execute("insert into sysinfo (backupdate,ImagePath) values (7,'" & Replace(Application.StartupPath, "'", "''") & "\jpg\32.bmp')")
        conn.Execute("CREATE INDEX PatrolTime_index ON PatrolTime (PatrolTime)")

        ' The config is written only after every table, index and seed row succeeded, so later
        ' connections never point at a half-built file.
        ConnDB.WriteConfigInfo("system", "AccessDbPath", cnName, "myconfig.xml")
        ConnDB.WriteConfigInfo("system", "DBType", "ACCESS", "myconfig.xml")


        ' Style 64 shows the information icon.
        MsgBox(rm.GetString("str25"), 64, rm.GetString("str26"))

        Creattable = True
        ' Leaves before the ErrHandler label, so the success path does not fall into error
        ' handling.
        Exit Function
ErrHandler:
        MessageBox.Show(Err.Description, rm.GetString("str16"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Creattable = False
        ' Resume clears the pending error and continues at CleanUp. There, On Error Resume Next
        ' keeps a failing Close or Kill from raising again.
        Resume CleanUp
CleanUp:
        On Error Resume Next
        If created Then
            conn.Close()
            ' Deletes the partial database so a later call does not hit the "already exists"
            ' check.
            Kill(cnName)
        End If
        Exit Function

    End Function
    ''' <summary>
    ''' Rewrites every 8-character card number as 12 characters: the four two-character pairs are
    ''' reversed, "000" is put in front and "0" at the end. For 12345678 this gives 000785634120.
    ''' Only rows with length 8 are matched, so a second run changes nothing already converted.
    ''' </summary>
    Sub CardNum8to12()
        Try
            Dim rs As New ADODB.Recordset
            Dim strSelect As String = ""
            Dim backedUp As Boolean = False

            strSelect = "select cardnum from cardinfo where len(cardnum)=8"
            ' Cursor type 1 (keyset) with read-only locking is used so RecordCount returns a real
            ' count. A forward-only cursor would report -1.
            rs.Open(strSelect, conn, 1, 1)
            If rs.RecordCount > 0 Then
                ' The backup runs once, before the first update in any of the three tables.
                mybackupDB()
                backedUp = True
                ' ConnDB.MySql picks the dialect: SQL Server uses SUBSTRING and Access uses mid.
                ' Both are 1-based, so the same positions work in each.
                If ConnDB.MySql = "SQL" Then
                    strSelect = "update  cardinfo set cardnum= '000' + SUBSTRING(cardnum,7,2)+  SUBSTRING(cardnum,5,2)+ SUBSTRING(cardnum,3,2)+ SUBSTRING(cardnum,1,2)+'0' where len(cardnum)=8"
                Else
                    strSelect = "update  cardinfo set cardnum= '000' + mid(cardnum,7,2)+ mid(cardnum,5,2)+mid(cardnum,3,2)+mid(cardnum,1,2)+'0' where len(cardnum)=8"
                End If
                conn.Execute(strSelect)

            End If
            ' The recordset is closed before it is reopened for the next table, since opening an
            ' already open recordset fails.
            rs.Close()
            strSelect = "select cardnum from pmaninfo where len(cardnum)=8"
            rs.Open(strSelect, conn, 1, 1)
            If rs.RecordCount > 0 Then
                If Not backedUp Then
                    mybackupDB()
                    backedUp = True
                End If

                If ConnDB.MySql = "SQL" Then
                    strSelect = "update  pmaninfo set cardnum=  '000' + SUBSTRING(cardnum,7,2)+  SUBSTRING(cardnum,5,2)+ SUBSTRING(cardnum,3,2)+ SUBSTRING(cardnum,1,2)+'0' where len(cardnum)=8"
                Else
                    strSelect = "update  pmaninfo set cardnum='000' + mid(cardnum,7,2)+ mid(cardnum,5,2)+mid(cardnum,3,2)+mid(cardnum,1,2)+'0' where len(cardnum)=8"
                End If
                conn.Execute(strSelect)

            End If
            rs.Close()

            strSelect = "select AddCardNum from  PatrolTime where len(AddCardNum)=8"
            rs.Open(strSelect, conn, 1, 1)
            If rs.RecordCount > 0 Then
                If Not backedUp Then
                    mybackupDB()
                    backedUp = True
                End If

                If ConnDB.MySql = "SQL" Then
                    strSelect = "update   PatrolTime set AddCardNum='000' + SUBSTRING(AddCardNum,7,2)+ SUBSTRING(AddCardNum,5,2)+SUBSTRING(AddCardNum,3,2)+SUBSTRING(AddCardNum,1,2) +'0' where len(AddCardNum)=8"
                Else
                    strSelect = "update   PatrolTime set AddCardNum='000' + mid(AddCardNum,7,2)+ mid(AddCardNum,5,2)+mid(AddCardNum,3,2)+mid(AddCardNum,1,2)+'0' where len(AddCardNum)=8"
                End If
                conn.Execute(strSelect)

            End If
            rs.Close()

        Catch ex As Exception
            ' Each UPDATE runs on its own with no transaction. A failure on a later table leaves
            ' earlier tables converted, and the recordset may still be open.
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Reverses CardNum8to12 for 12-character values: the pairs at positions 10, 8, 6 and 4 are
    ''' joined, dropping the leading "000" and the trailing character. For 000785634120 this gives
    ''' 12345678. Values already 8 characters long are not matched.
    ''' </summary>
    Sub CardNum2to3()
        Try
            Dim rs As New ADODB.Recordset
            Dim strSelect As String = ""
            Dim backedUp As Boolean = False

            strSelect = "select cardnum from cardinfo where len(cardnum)=12"
            rs.Open(strSelect, conn, 1, 1)
            If rs.RecordCount > 0 Then
                ' The first table with matches triggers the only backup of this run, and backedUp
                ' stops the later tables from repeating it.
                mybackupDB()
                backedUp = True
                If ConnDB.MySql = "SQL" Then

                    ' The two-character pairs are read from the end backwards, undoing the
                    ' reversal made by CardNum8to12.
                    strSelect = "update  cardinfo set cardnum= SUBSTRING(cardnum,10,2)+  SUBSTRING(cardnum,8,2)+ SUBSTRING(cardnum,6,2)+ SUBSTRING(cardnum,4,2) where len(cardnum)=12"
                Else

                    strSelect = "update  cardinfo set cardnum=mid(cardnum,10,2)+ mid(cardnum,8,2)+mid(cardnum,6,2)+mid(cardnum,4,2) where len(cardnum)=12"
                End If
                conn.Execute(strSelect)

            End If
            rs.Close()
            strSelect = "select cardnum from pmaninfo where len(cardnum)=12"
            rs.Open(strSelect, conn, 1, 1)
            If rs.RecordCount > 0 Then
                If Not backedUp Then
                    mybackupDB()
                    backedUp = True
                End If

                If ConnDB.MySql = "SQL" Then
                    strSelect = "update  pmaninfo set cardnum= SUBSTRING(cardnum,10,2)+  SUBSTRING(cardnum,8,2)+ SUBSTRING(cardnum,6,2)+ SUBSTRING(cardnum,4,2) where len(cardnum)=12"

                Else
                    strSelect = "update  pmaninfo set cardnum=mid(cardnum,10,2)+ mid(cardnum,8,2)+mid(cardnum,6,2)+mid(cardnum,4,2) where len(cardnum)=12"
                End If
                conn.Execute(strSelect)

            End If
            rs.Close()

            strSelect = "select AddCardNum from  PatrolTime where len(AddCardNum)=12"
            rs.Open(strSelect, conn, 1, 1)
            If rs.RecordCount > 0 Then
                If Not backedUp Then
                    mybackupDB()
                    backedUp = True
                End If
                If ConnDB.MySql = "SQL" Then
                    strSelect = "update   PatrolTime set AddCardNum=SUBSTRING(AddCardNum,10,2)+ SUBSTRING(AddCardNum,8,2)+SUBSTRING(AddCardNum,6,2)+SUBSTRING(AddCardNum,4,2) where len(AddCardNum)=12"
                Else
                    strSelect = "update   PatrolTime set AddCardNum=mid(AddCardNum,10,2)+ mid(AddCardNum,8,2)+mid(AddCardNum,6,2)+mid(AddCardNum,4,2) where len(AddCardNum)=12"
                End If
                conn.Execute(strSelect)

            End If
            rs.Close()


        Catch ex As Exception
            ' Any failure is reported and the method returns. Tables updated before the failure
            ' keep their new values.
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Sub mybackupDB()
        Dim filefrom As String
        Dim fileto As String

        ' The name is stamped to the second. On the Access branch, two backups within the same
        ' second give the same name, and File.Copy, which does not overwrite, then throws.
        Dim myfilename As String = Format(Now, "yyyy-MM-dd-HH-mm-ss") & ".bak"
        If Dir(Application.StartupPath & "\data\backup", FileAttribute.Directory) = "" Then
            MkDir(Application.StartupPath & "\data\backup")
        End If

        ' On SQL Server the database itself writes the backup. BACKUP TO DISK paths are resolved
        ' on the server machine, so the startup-path folder must be reachable from there.
        If ConnDB.MySql = "SQL" Then
            Dim backupfilename As String


            backupfilename = Application.StartupPath & "\data\backup\" & myfilename
            filefrom = ""
            ' The database name comes from SQLDBName in myconfig.xml and is placed directly into
            ' the BACKUP statement.
            fileto = ConnDB.GetConfigInfo("system", "SQLDBName", filefrom, "myconfig.xml")
            conn.Execute("BACKUP   DATABASE  " & fileto & " TO  DISK   ='" & backupfilename & "'")

        Else
            Dim strFileName As String
            filefrom = ""
            strFileName = ConnDB.GetConfigInfo("system", "AccessDbPath", filefrom, "myconfig.xml")

            fileto = strFileName
            ' If no path is configured, the default location used by Creattable is backed up.
            If fileto = "" Then
                fileto = Application.StartupPath & "\data\Mydata.mdb"
            End If

            ' The Access copy gets its own timestamped name ending in V2.mdb. The .bak name built
            ' above is only used for SQL Server.
            myfilename = Application.StartupPath & "\data\backup\" & Format(Now, "yyyy-MM-dd-HH-mm-ss") & "V2.mdb"
            System.IO.File.Copy(fileto, myfilename)

        End If
        ' Records when the last backup ran, after either branch succeeds. An exception in either
        ' branch skips this write and reaches the caller's Catch.
        ConnDB.WriteConfigInfo("system", " Backuptime", Now.ToString, "myconfig.xml")

    End Sub
End Module
