' Runs the main MDI window's startup, shutdown and its toolbar and menu commands. On load it
' rewrites the system date and time patterns when the current text form of Now has an unexpected
' length. It then applies the configured UI culture and reads visibility switches from
' myconfig.xml. Menu items are enabled from the logged-in user's rights held in ConnDB, and the
' window closes itself if nobody is logged in. Toolbar buttons close every MDI child before
' opening one module as a child, while menu items open modules as separate or modal windows.
' Backups go under data\backup, and closing the form triggers one once the configured day count
' since the last backup has passed.
Imports System.Globalization.CultureInfo
Imports System.Threading.Thread

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Locale item id given to SetLocaleInfo at load to set the time pattern, next to the
    ''' short-date item.
    ''' </summary>
    Private Const LOCALE_STIMEFORMAT = &H1003


    ''' <summary>
    ''' Setup runs in one Try, so the first failure shows its message and skips every later step.
    ''' The background image has its own Try, so a missing or unreadable image file is ignored
    ''' without a message.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myfile As String = ""
        Try

            Dim nn As DateTime
            nn = Now

            Debug.Print(Len(nn.ToString))
            ' With patterns yyyy-MM-dd and HH:mm:ss the text is 10 date characters, a space and 8
            ' time characters, 19 in all. Any other length rewrites both patterns on the system
            ' default locale, not just this thread's culture.
            If Len(nn.ToString) <> 19 Then

                Dim LID As Integer
                LID = GetSystemDefaultLCID()

                SetLocaleInfo(LID, LOCALE_SSHORTDATE, "yyyy-MM-dd")
                SetLocaleInfo(LID, LOCALE_STIMEFORMAT, "HH:mm:ss")
            End If

            '多语言支持
            Dim myLCID = ConnDB.GetConfigInfo("system", "Language", myfile, "myconfig.xml")
            ' myLCID is a culture name such as "es-ES", the value tested below. A name CultureInfo
            ' does not recognize throws, which lands in the Catch and skips the rest of the setup.
            Dim MyCulture = New System.Globalization.CultureInfo(myLCID)
            ' Only the UI culture changes, so resource lookups through rm follow it while number
            ' and date formatting keep the thread's current culture. It is set before LoadLanguage
            ' so that call already runs under the new culture.
            Threading.Thread.CurrentThread.CurrentUICulture = MyCulture
            Me.LoadLanguage()
            ' For Spanish, the three other language menu items are hidden.
            If myLCID = "es-ES" Then
                Me.中文ToolStripMenuItem.Visible = False
                Me.繁体ToolStripMenuItem.Visible = False
                Me.TrTRToolStripMenuItem.Visible = False
            End If
            LoadStatusStrip1Name()
            '工县栏可视
            If ConnDB.GetConfigInfo("system", "ToolStripVisible", myfile, "myconfig.xml") = 0 Then
                Me.ToolStrip1.Visible = False
            Else
                Me.ToolStrip1.Visible = True
            End If
            '按钮 可视
            If ConnDB.GetConfigInfo("system", "Groupbox1", myfile, "myconfig.xml") = 0 Then
                Me.GroupBox1.Visible = False
            Else
                Me.GroupBox1.Visible = True
            End If
            '工具按钮权限
            If ConnDB.isLogin = True Then
                Me.StatusStrip1.Items(2).Text = ConnDB.LoginUserName
                Me.StatusStrip1.Items(4).Text = loadjibie(ConnDB.LoginJiBie)

                If ConnDB.LoginJiBie = "B" Or ConnDB.LoginJiBie = "C" Then
                    Me.系统ToolStripMenuItem.Enabled = False
                End If

                Me.系统设置ToolStripMenuItem.Enabled = ConnDB.mySysTemSet
                Me.数据库设置ToolStripMenuItem.Enabled = ConnDB.myDbset
                Me.备份数据库ToolStripMenuItem.Enabled = ConnDB.myBackUpData
                Me.清除过期数据ToolStripMenuItem.Enabled = ConnDB.myClearOldRecord
                Me.初始化系统ToolStripMenuItem.Enabled = ConnDB.myInitSysTem
                Me.登陆用户设置ToolStripMenuItem.Enabled = ConnDB.myUserSet

            Else
                ' With no login, every MDI child is closed and the main form closes itself. Return
                ' leaves the Sub, so neither the remaining setup nor the background-image step
                ' runs.
                For Each m In Me.MdiChildren
                    m.Close()
                Next
                Me.Close()
                Return

            End If

            ' With a transparent back color and GroupBox1 as parent, each picture shows the group
            ' box behind it rather than the form. The same two steps repeat for each of the five
            ' pictures.
            Me.PictureBox24.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox24.Parent = Me.GroupBox1

            Me.PictureBox23.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox23.Parent = Me.GroupBox1

            Me.PictureBox9.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox9.Parent = Me.GroupBox1

            Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox11.Parent = Me.GroupBox1

            Me.PictureBox15.BackColor = System.Drawing.Color.Transparent
            Me.PictureBox15.Parent = Me.GroupBox1

            ' Reached only when every earlier step in this Try succeeded.
            CardNum2to3()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "")
        End Try

        Try
            Dim sf As String = ConnDB.GetConfigInfo("system", "BackgroundImageFilePath", myfile, "myconfig.xml")
            ' An empty path leaves the form's existing background in place.
            If sf <> "" Then
                Me.BackgroundImage = Image.FromFile(sf)
            End If
        Catch ex As Exception

        End Try

    End Sub


    Sub Creatfiled()
        Try
            ' Each column is checked on its own, so columns that already exist are skipped and
            ' only the missing ones are added.
            ' A DEFAULT fills only rows inserted later, so existing users are granted the new
            ' rights here. A bit set to -1 is stored as true, since any non-zero value
            ' converts to true.
            If Not isColexisted("Dbset") Then
                conn.Execute("ALTER   TABLE   userinfo   add  Dbset  bit DEFAULT -1  ")
                conn.Execute("update userinfo set DBset= -1")
            End If
            If Not isColexisted("ClearOldRecord") Then
                conn.Execute("ALTER   TABLE   userinfo   add  ClearOldRecord  bit DEFAULT -1  ")
                conn.Execute("update userinfo set  ClearOldRecord= -1")
            End If
            If Not isColexisted("DelRecprd") Then
                conn.Execute("ALTER   TABLE   userinfo   add  DelRecprd  bit DEFAULT -1  ")
                conn.Execute("update userinfo set  DelRecprd = -1")
            End If
            If Not isColexisted("ExportData") Then
                conn.Execute("ALTER   TABLE   userinfo   add  ExportData  bit DEFAULT -1  ")
                conn.Execute("update userinfo set  ExportData = -1")
            End If
            If Not isColexisted("PlanDelorAdd") Then
                conn.Execute("ALTER   TABLE   userinfo   add  PlanDelorAdd  bit DEFAULT -1  ")
                conn.Execute("update userinfo set PlanDelorAdd = -1")
            End If

        Catch ex As Exception
            ' A failure on one column stops the columns after it, and the error is dropped.
            ' Because each column is checked on its own, a later call adds only those still
            ' missing.
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Opens every userinfo column through a keyset, read-only recordset and compares each field
    ''' name with colname, closing the recordset before either return. Any error, such as a missing
    ''' table or closed connection, yields False, so Creatfiled would then attempt the ALTER and
    ''' fall into its own Catch.
    ''' </summary>
    Public Function isColexisted(ByVal colname As String) As Boolean
        Dim myrecord As New ADODB.Recordset
        Dim mystr As String = ""
        Try
            mystr = "select * from userinfo"
            myrecord.Open(mystr, conn, 1, 1)
            For x As Integer = 0 To myrecord.Fields.Count - 1

                If myrecord.Fields.Item(x).Name = colname Then
                    myrecord.Close()
                    myrecord = Nothing
                    isColexisted = True
                    Exit Function
                End If

            Next
            myrecord.Close()
            myrecord = Nothing
            isColexisted = False
        Catch ex As Exception
            isColexisted = False
        End Try
    End Function
    ''' <summary>
    ''' Counts rows in syscolumns whose table id matches object_id of the given name in the
    ''' connection's current database; the connection must already be open. Nothing arguments are
    ''' sent as empty strings, for which object_id gives NULL, so the count is 0 and the result is
    ''' False.
    ''' </summary>
    Public Function IsColExisted2(ByVal conSource_ As SqlClient.SqlConnection, ByVal strTableName_ As String, ByVal strColName_ As String) As Boolean ' 判断表中字段是否存在     
        Dim blnRet_ As Boolean = False
        Dim iResult_ As Integer : Dim strSql_ As String
        strSql_ = "select count(*) from dbo.syscolumns where id=object_id(@tableName) and name=@colName"
        Dim cmdCheck_ As New SqlClient.SqlCommand(strSql_, conSource_)
        cmdCheck_.Parameters.AddWithValue("@tableName", If(strTableName_, ""))
        cmdCheck_.Parameters.AddWithValue("@colName", If(strColName_, ""))
        iResult_ = cmdCheck_.ExecuteScalar()
        If iResult_ <> 0 Then
            blnRet_ = True
            ' 存在     
        Else
            blnRet_ = False
            ' 不存在 
        End If
        Return blnRet_
    End Function

    Public Sub xdfinfoINDEX()
        Dim RsSchema As New ADODB.Recordset
        ' For the indexes schema rowset the fifth restriction is TABLE_NAME, so only indexes of
        ' the PatrolTime table are returned.
        Dim RestrictionList() As Object = {Nothing, Nothing, Nothing, Nothing, "PatrolTime"}
        Dim ctr As Integer
        Try
            RsSchema = conn.OpenSchema(ADODB.SchemaEnum.adSchemaIndexes, RestrictionList)

            Do While Not RsSchema.EOF
                ctr = ctr + 1
                RsSchema.MoveNext()
            Loop

            RsSchema.Close()
            ' Any existing index on PatrolTime, even one on another column, prevents creating
            ' PatrolTime_index. If an index of that name already exists, the check also avoids a
            ' duplicate-name error.
            If ctr = 0 Then
                Dim ss As String


                ss = "CREATE INDEX PatrolTime_index ON PatrolTime (PatrolTime)"
                conn.Execute(ss)

            End If

        Catch ex As Exception

            ' Reports Err.Description, which the Catch fills from the same exception.
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Fills status item 8 with where the data lives. In SQL mode it shows server and database
    ''' names passed through ConnDB.Chan with False. Otherwise it shows the Access path, falling
    ''' back to data\Mydata.mdb under the startup folder when none is configured.
    ''' </summary>
    Public Sub LoadStatusStrip1Name()

        On Error GoTo errhand
        Dim sLocation As String
        Dim myfile As String = ""
        Dim mysql As String = ConnDB.GetConfigInfo("system", "DBType", myfile, "myconfig.xml")
        If mysql = "SQL" Then
            Dim sqlservername As String
            Dim sqldbname As String
            sqlservername = ConnDB.GetConfigInfo("system", "SQLServerName", myfile, "myconfig.xml")
            sqldbname = ConnDB.GetConfigInfo("system", "SQLDBName", myfile, "myconfig.xml")
            Me.StatusStrip1.Items(8).Text = " SQLServerName:" & ConnDB.Chan(sqlservername, False) & "   SQLDBName:" & ConnDB.Chan(sqldbname, False)

        Else
            sLocation = ConnDB.GetConfigInfo("system", "AccessDbPath", myfile, "myconfig.xml")
            If sLocation = vbNullString Then

                ' The tooltip is only set for a configured path, not for this default.
                Me.StatusStrip1.Items(8).Text = String.Concat(Application.StartupPath, "\data\Mydata.mdb")
            Else

                Me.StatusStrip1.Items(8).Text = sLocation
                Me.StatusStrip1.Items(8).ToolTipText = sLocation
            End If

        End If

        ' Return keeps the error block below from running when nothing failed.
        Return
errhand:
        Dim strMsg2 As String = Err.Description
        MessageBox.Show(strMsg2, rm.GetString("str37"), MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' On Error Resume Next means a missing setting, a failed backup or a bad date still lets
    ''' DisconnMyDB run. If CDate fails, ooo keeps its default of 0.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dim BackupDay As String = ""
        Dim Backuptime As String = ""
        Dim myfile As String = ""
        On Error Resume Next
        BackupDay = ConnDB.GetConfigInfo("system", "BackupDay", myfile, "myconfig.xml")
        Backuptime = ConnDB.GetConfigInfo("system", "Backuptime", myfile, "myconfig.xml")


        ' DateDiff by day counts calendar-day boundaries crossed. Example: last backup eight days
        ' ago and BackupDay "7" gives 8 >= 7, so a backup runs.
        Dim ooo As Long = DateDiff(DateInterval.Day, CDate(Backuptime), Now)
        ' A non-numeric or empty BackupDay never triggers a backup, since IsNumeric fails first
        ' and AndAlso skips CLng.
        If IsNumeric(BackupDay) AndAlso ooo >= CLng(BackupDay) Then
            backupDB()
        End If
        DisconnMyDB()

    End Sub

    ''' <summary>
    ''' Toolbar module buttons close every MDI child first, so only one module child is open inside
    ''' the main window at a time.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnPmanGL.Click
        Dim m As FrmPmanSet

        For Each frmC As Form In Me.MdiChildren
            frmC.Close()
        Next
        m = New FrmPmanSet
        m.MdiParent = Me


        m.Show()
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnAddcardGL.Click
        Dim c As FrmCardsite
        For Each frmC As Form In Me.MdiChildren
            frmC.Close()
        Next
        c = New FrmCardsite
        c.MdiParent = Me
        c.Show()

    End Sub

    Private Sub tsptnDownData_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsBtnDownData.Click
        Dim dws As New FrmDownData
        dws.ShowDialog()
    End Sub

    ''' <summary>
    ''' Unlike the other toolbar buttons, this one leaves existing children open and shows the query
    ''' form as a separate window. It first selects tab 0, shows Button1 and sets the shared
    ''' ConnDB.TabControlVisible flag to 0 before Show.
    ''' </summary>
    Private Sub tsBtnDeviceGL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsBtnDeviceGL.Click
        Dim cjgcx As New FrmXCjgCx
        cjgcx.TabControl1.SelectTab(0)
        cjgcx.Button1.Visible = True
        ConnDB.TabControlVisible = 0
        cjgcx.Show()
    End Sub

    Private Sub tsBtnRouteGL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsBtnRouteGL.Click
        Dim r As FrmRoute
        For Each frmC As Form In Me.MdiChildren
            frmC.Close()
        Next
        r = New FrmRoute
        r.MdiParent = Me

        r.Show()
    End Sub

    Private Sub tsBtnPlanGL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsBtnPlanGL.Click
        Dim p As FrmPlan
        For Each frmC As Form In Me.MdiChildren
            frmC.Close()
        Next
        p = New FrmPlan
        p.MdiParent = Me

        p.Show()
    End Sub

    Private Sub 无顺序统计ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 无顺序统计ToolStripMenuItem.Click
        '无顺序统计
        Dim cjgcx As New FrmXCjgCx
        cjgcx.TabControl1.SelectTab(0)
        cjgcx.Show()
    End Sub

    Private Sub 关于本系统ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于本系统ToolStripMenuItem.Click
        '关于本系统
        Dim Form1 As New Form1
        Form1.Show()
    End Sub

    Private Sub 系统设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 系统设置ToolStripMenuItem.Click
        '系统设置
        Dim syssite As New FrmSysTemset
        syssite.Show()
    End Sub

    Private Sub 数据库设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 数据库设置ToolStripMenuItem.Click
        '数据库设置
        Dim dbset As New FrmDbSet
        dbset.Show()
    End Sub

    Private Sub 备份数据库ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 备份数据库ToolStripMenuItem.Click
        '备份数据库
        backupDB()
    End Sub

    ''' <summary>
    ''' Backup names carry the time to the second, and the backup folder is created if missing.
    ''' Backuptime in the config is written only after the copy or server backup completes, because
    ''' nothing here catches an error and any failure leaves the method first.
    ''' </summary>
    Public Sub backupDB()
        Dim cnBackupDbase As New ADODB.Connection()
        Dim strMydbase As String
        Dim strBackupFile As String
        Dim strMyServer As String
        Dim myfile As String
        'Backup the dbase file that is located in the app path
        strBackupFile = Format(Now(), "yyyy-MM-dd-HH-mm-ss") + ".bak"
        If Dir(Application.StartupPath + "\data\backup", vbDirectory) = vbNullString Then
            MkDir(Application.StartupPath + "\data\backup")
        End If
        ' SQL mode asks the server to write the file, so the path refers to the server machine's
        ' disk. The database name has "]" doubled for the bracketed identifier, and the path has
        ' "'" doubled for the string literal.
        If ConnDB.MySql = "SQL" Then
            strMydbase = Application.StartupPath + "\data\backup\" + strBackupFile

            strMyServer = ConnDB.Chan(ConnDB.GetConfigInfo("system", "SQLDBName", myfile, "myconfig.xml"), False)
            conn.Execute("BACKUP   DATABASE  [" + strMyServer.Replace("]", "]]") + "] TO  DISK   ='" + strMydbase.Replace("'", "''") + "'")

            MsgBox(rm.GetString("str38") & strMydbase, 64, rm.GetString("str37"))
        Else
            Dim myname As String = ConnDB.GetConfigInfo("system", "AccessDbPath", myfile, "myconfig.xml")
            strMydbase = myname
            If strMydbase = "" Then  '没有选择数据库文件
                strMydbase = String.Concat(Application.StartupPath, "\data\Mydata.mdb")
            End If
            ' File.Copy without overwrite throws if the target exists, so two Access backups
            ' started within the same second fail on the second.
            strBackupFile = String.Concat(Application.StartupPath, "\data\backup\", Format(Now(), "yyyy-MM-dd-HH-mm-ss"), ".mdb")
            System.IO.File.Copy(strMydbase, strBackupFile)
            MsgBox(rm.GetString("str38") & strBackupFile, 64, rm.GetString("str37"))
        End If
        ConnDB.WriteConfigInfo("system", "Backuptime", Now.ToString, "myconfig.xml")

    End Sub

    Private Sub 清除过期数据ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清除过期数据ToolStripMenuItem.Click
        '清除过期数据
        Dim syssite As New FrmSysTemset
        syssite.Show()
    End Sub

    Private Sub 初始化系统ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 初始化系统ToolStripMenuItem.Click
        '初始化系统
        Dim syssite As New FrmInitDb
        syssite.Show()
    End Sub

    ''' <summary>
    ''' After the user confirms, GetDevicePort is handed a new SerialPort. An empty result means no
    ''' device port was found, and the user may then open Windows Device Manager. Cancel returns
    ''' without probing, though the MDI children are already closed.
    ''' </summary>
    Private Sub 测试设备连接状态ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 测试设备连接状态ToolStripMenuItem.Click
        '测试设备连接状态
        Dim myport As String
        For Each frmC As Form In Me.MdiChildren
            frmC.Close()
        Next
        Dim CheckDevice As New System.IO.Ports.SerialPort
        If MessageBox.Show(rm.GetString("str41"), rm.GetString("str37"), MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            myport = GetDevicePort(CheckDevice)
            If myport = "" Then
                If MessageBox.Show(rm.GetString("str42"), rm.GetString("str37"), MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = DialogResult.OK Then
                    Process.Start("devmgmt.msc")
                End If
            Else
                MessageBox.Show(rm.GetString("str43"), rm.GetString("str37"), MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If


        Else
            Return
        End If

    End Sub

    Private Sub 隐藏导航条ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 隐藏导航条ToolStripMenuItem.Click
        Me.ToolStrip1.Visible = False
        ' Persists the choice that FrmMain_Load reads back on the next start.
        ConnDB.WriteConfigInfo("system", "ToolStripVisible", 0, "myconfig.xml")
    End Sub

    Private Sub 显示导航条ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示导航条ToolStripMenuItem.Click
        Me.ToolStrip1.Visible = True
        ConnDB.WriteConfigInfo("system", "ToolStripVisible", 1, "myconfig.xml")
    End Sub

    ''' <summary>
    ''' The statistics menu items open the query form modally on a preselected tab, numbered 0 to 3.
    ''' Two menu sets map to the same four tab indexes.
    ''' </summary>
    Private Sub 统计结果明细表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 统计结果明细表ToolStripMenuItem.Click
        '巡更统计查询
        Dim cjgcx As New FrmXCjgCx

        cjgcx.TabControl1.SelectTab(1)
        cjgcx.ShowDialog()
    End Sub

    Private Sub 统计汇总表ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 统计汇总表ToolStripMenuItem1.Click
        '巡更统计查询
        Dim cjgcx As New FrmXCjgCx

        cjgcx.TabControl1.SelectTab(2)
        cjgcx.ShowDialog()
    End Sub

    Private Sub 按次统计汇总表ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 按次统计汇总表ToolStripMenuItem1.Click
        '巡更统计查询
        Dim cjgcx As New FrmXCjgCx

        cjgcx.TabControl1.SelectTab(3)
        cjgcx.ShowDialog()
    End Sub

    Private Sub 无顺序统计ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 无顺序统计ToolStripMenuItem1.Click
        '巡更统计查询
        Dim cjgcx As New FrmXCjgCx

        cjgcx.TabControl1.SelectTab(0)
        cjgcx.ShowDialog()
    End Sub

    Private Sub 有顺序统计ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 有顺序统计ToolStripMenuItem1.Click
        '巡更统计查询
        Dim cjgcx As New FrmXCjgCx

        cjgcx.TabControl1.SelectTab(1)
        cjgcx.ShowDialog()
    End Sub

    Private Sub 统计汇总表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 统计汇总表ToolStripMenuItem.Click
        '巡更统计查询
        Dim cjgcx As New FrmXCjgCx

        cjgcx.TabControl1.SelectTab(2)
        cjgcx.ShowDialog()
    End Sub

    Private Sub 按次统计汇总表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 按次统计汇总表ToolStripMenuItem.Click
        '巡更统计查询
        Dim cjgcx As New FrmXCjgCx

        cjgcx.TabControl1.SelectTab(3)
        cjgcx.ShowDialog()
    End Sub

    ''' <summary>
    ''' From here on, the menu items open module forms modally rather than as MDI children, and they
    ''' do not close existing children.
    ''' </summary>
    Private Sub 采集巡更数据ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 采集巡更数据ToolStripMenuItem.Click
        '下载巡更数据
        Dim dws As New FrmDownData
        dws.ShowDialog()
    End Sub

    Private Sub 巡更棒管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 巡更棒管理ToolStripMenuItem.Click
        '巡更棒管理
        Dim dws As New FrmDeviceGL
        dws.ShowDialog()
    End Sub

    Private Sub 地点钮管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 地点钮管理ToolStripMenuItem.Click
        '地点钮设置
        Dim cardsite As New FrmCardsite
        cardsite.ShowDialog()
    End Sub

    Private Sub 人员钮管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 人员钮管理ToolStripMenuItem.Click
        '人员钮设置
        Dim pmanset As New FrmPmanSet
        pmanset.ShowDialog()
    End Sub


    Private Sub 线路设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 线路设置ToolStripMenuItem.Click
        '线路设置
        Dim s As New FrmRoute
        s.ShowDialog()
    End Sub

    Private Sub 计划设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 计划设置ToolStripMenuItem.Click
        '计划设置
        Dim s As New FrmPlan
        s.ShowDialog()
    End Sub


    ''' <summary>
    ''' Maps level codes A, B and C to localized resource strings str44 to str46 for status item 4.
    ''' Any other code, including an empty one, gives an empty string.
    ''' </summary>
    Public Function loadjibie(ByVal jibie As String) As String
        Select Case jibie
            Case "A"
                Return rm.getstring("str44")
            Case "B"
                Return rm.getstring("str45")
            Case "C"
                Return rm.getstring("str46")
            Case Else
                Return ""
        End Select
    End Function
End Class
