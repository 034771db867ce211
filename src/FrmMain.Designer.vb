Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsBtnDownData = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnDeviceGL = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnAddcardGL = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnPmanGL = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnRouteGL = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnPlanGL = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnReport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnHelp = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnClose = New System.Windows.Forms.ToolStripButton()
        Me.无顺序统计ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.统计结果明细表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.统计汇总表ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.按次统计汇总表ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.维护设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.采集巡更数据ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.地点钮管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.人员钮管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.巡更棒管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.线路设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.计划设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.跌落撞击查询ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.跌落撞击查询ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.测试设备连接状态ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.报表统计ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.巡检记录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.计划考核ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.统计汇总ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.无顺序统计ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.有顺序统计ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.统计汇总表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.按次统计汇总表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.系统ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.系统设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.数据库设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.备份数据库ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.清除过期数据ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.初始化系统ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.压缩数据库ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.登陆用户设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.窗体ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.隐藏导航条ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示导航条ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.隐藏向导ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示向导ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于本系统ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.语言选择ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.中文ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.繁体ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrTRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.退出本系统ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel8, Me.ToolStripStatusLabel9})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        '
        'ToolStripStatusLabel4
        '
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        resources.ApplyResources(Me.ToolStripStatusLabel5, "ToolStripStatusLabel5")
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        resources.ApplyResources(Me.ToolStripStatusLabel6, "ToolStripStatusLabel6")
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        resources.ApplyResources(Me.ToolStripStatusLabel7, "ToolStripStatusLabel7")
        '
        'ToolStripStatusLabel8
        '
        resources.ApplyResources(Me.ToolStripStatusLabel8, "ToolStripStatusLabel8")
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        resources.ApplyResources(Me.ToolStripStatusLabel9, "ToolStripStatusLabel9")
        Me.ToolStripStatusLabel9.Spring = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnDownData, Me.ToolStripButton2, Me.ToolStripButton3, Me.tsBtnDeviceGL, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.tsBtnAddcardGL, Me.tsBtnPmanGL, Me.ToolStripSeparator2, Me.ToolStripButton4, Me.tsBtnRouteGL, Me.ToolStripSeparator3, Me.ToolStripButton5, Me.ToolStripSeparator4, Me.tsBtnPlanGL, Me.tsBtnReport, Me.ToolStripSeparator5, Me.tsBtnHelp, Me.tsBtnClose})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'tsBtnDownData
        '
        resources.ApplyResources(Me.tsBtnDownData, "tsBtnDownData")
        Me.tsBtnDownData.Name = "tsBtnDownData"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ToolStripButton2.Name = "ToolStripButton2"
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        '
        'ToolStripButton3
        '
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'tsBtnDeviceGL
        '
        resources.ApplyResources(Me.tsBtnDeviceGL, "tsBtnDeviceGL")
        Me.tsBtnDeviceGL.Name = "tsBtnDeviceGL"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton1
        '
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'tsBtnAddcardGL
        '
        resources.ApplyResources(Me.tsBtnAddcardGL, "tsBtnAddcardGL")
        Me.tsBtnAddcardGL.Name = "tsBtnAddcardGL"
        '
        'tsBtnPmanGL
        '
        resources.ApplyResources(Me.tsBtnPmanGL, "tsBtnPmanGL")
        Me.tsBtnPmanGL.Name = "tsBtnPmanGL"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton4
        '
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'tsBtnRouteGL
        '
        resources.ApplyResources(Me.tsBtnRouteGL, "tsBtnRouteGL")
        Me.tsBtnRouteGL.Name = "tsBtnRouteGL"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripButton5
        '
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'tsBtnPlanGL
        '
        resources.ApplyResources(Me.tsBtnPlanGL, "tsBtnPlanGL")
        Me.tsBtnPlanGL.Name = "tsBtnPlanGL"
        '
        'tsBtnReport
        '
        resources.ApplyResources(Me.tsBtnReport, "tsBtnReport")
        Me.tsBtnReport.Name = "tsBtnReport"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'tsBtnHelp
        '
        resources.ApplyResources(Me.tsBtnHelp, "tsBtnHelp")
        Me.tsBtnHelp.Name = "tsBtnHelp"
        '
        'tsBtnClose
        '
        resources.ApplyResources(Me.tsBtnClose, "tsBtnClose")
        Me.tsBtnClose.Name = "tsBtnClose"
        '
        '无顺序统计ToolStripMenuItem
        '
        Me.无顺序统计ToolStripMenuItem.Name = "无顺序统计ToolStripMenuItem"
        resources.ApplyResources(Me.无顺序统计ToolStripMenuItem, "无顺序统计ToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        '统计结果明细表ToolStripMenuItem
        '
        Me.统计结果明细表ToolStripMenuItem.Name = "统计结果明细表ToolStripMenuItem"
        resources.ApplyResources(Me.统计结果明细表ToolStripMenuItem, "统计结果明细表ToolStripMenuItem")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        '统计汇总表ToolStripMenuItem1
        '
        Me.统计汇总表ToolStripMenuItem1.Name = "统计汇总表ToolStripMenuItem1"
        resources.ApplyResources(Me.统计汇总表ToolStripMenuItem1, "统计汇总表ToolStripMenuItem1")
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        '按次统计汇总表ToolStripMenuItem1
        '
        Me.按次统计汇总表ToolStripMenuItem1.Name = "按次统计汇总表ToolStripMenuItem1"
        resources.ApplyResources(Me.按次统计汇总表ToolStripMenuItem1, "按次统计汇总表ToolStripMenuItem1")
        '
        '维护设置ToolStripMenuItem
        '
        Me.维护设置ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.采集巡更数据ToolStripMenuItem, Me.地点钮管理ToolStripMenuItem, Me.人员钮管理ToolStripMenuItem, Me.ToolStripSeparator9, Me.巡更棒管理ToolStripMenuItem, Me.ToolStripSeparator10, Me.线路设置ToolStripMenuItem, Me.ToolStripSeparator11, Me.计划设置ToolStripMenuItem, Me.ToolStripMenuItem10, Me.跌落撞击查询ToolStripMenuItem, Me.ToolStripMenuItem9, Me.跌落撞击查询ToolStripMenuItem1})
        Me.维护设置ToolStripMenuItem.Name = "维护设置ToolStripMenuItem"
        resources.ApplyResources(Me.维护设置ToolStripMenuItem, "维护设置ToolStripMenuItem")
        '
        '采集巡更数据ToolStripMenuItem
        '
        Me.采集巡更数据ToolStripMenuItem.Name = "采集巡更数据ToolStripMenuItem"
        resources.ApplyResources(Me.采集巡更数据ToolStripMenuItem, "采集巡更数据ToolStripMenuItem")
        '
        '地点钮管理ToolStripMenuItem
        '
        Me.地点钮管理ToolStripMenuItem.Name = "地点钮管理ToolStripMenuItem"
        resources.ApplyResources(Me.地点钮管理ToolStripMenuItem, "地点钮管理ToolStripMenuItem")
        '
        '人员钮管理ToolStripMenuItem
        '
        Me.人员钮管理ToolStripMenuItem.Name = "人员钮管理ToolStripMenuItem"
        resources.ApplyResources(Me.人员钮管理ToolStripMenuItem, "人员钮管理ToolStripMenuItem")
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        '巡更棒管理ToolStripMenuItem
        '
        Me.巡更棒管理ToolStripMenuItem.Name = "巡更棒管理ToolStripMenuItem"
        resources.ApplyResources(Me.巡更棒管理ToolStripMenuItem, "巡更棒管理ToolStripMenuItem")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        '线路设置ToolStripMenuItem
        '
        Me.线路设置ToolStripMenuItem.Name = "线路设置ToolStripMenuItem"
        resources.ApplyResources(Me.线路设置ToolStripMenuItem, "线路设置ToolStripMenuItem")
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        '计划设置ToolStripMenuItem
        '
        Me.计划设置ToolStripMenuItem.Name = "计划设置ToolStripMenuItem"
        resources.ApplyResources(Me.计划设置ToolStripMenuItem, "计划设置ToolStripMenuItem")
        '
        '跌落撞击查询ToolStripMenuItem
        '
        Me.跌落撞击查询ToolStripMenuItem.Name = "跌落撞击查询ToolStripMenuItem"
        resources.ApplyResources(Me.跌落撞击查询ToolStripMenuItem, "跌落撞击查询ToolStripMenuItem")
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        resources.ApplyResources(Me.ToolStripMenuItem9, "ToolStripMenuItem9")
        '
        '跌落撞击查询ToolStripMenuItem1
        '
        Me.跌落撞击查询ToolStripMenuItem1.Name = "跌落撞击查询ToolStripMenuItem1"
        resources.ApplyResources(Me.跌落撞击查询ToolStripMenuItem1, "跌落撞击查询ToolStripMenuItem1")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.测试设备连接状态ToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        '测试设备连接状态ToolStripMenuItem
        '
        Me.测试设备连接状态ToolStripMenuItem.Name = "测试设备连接状态ToolStripMenuItem"
        resources.ApplyResources(Me.测试设备连接状态ToolStripMenuItem, "测试设备连接状态ToolStripMenuItem")
        '
        '报表统计ToolStripMenuItem
        '
        Me.报表统计ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.巡检记录ToolStripMenuItem, Me.ToolStripSeparator16, Me.计划考核ToolStripMenuItem, Me.ToolStripSeparator17, Me.统计汇总ToolStripMenuItem})
        Me.报表统计ToolStripMenuItem.Name = "报表统计ToolStripMenuItem"
        resources.ApplyResources(Me.报表统计ToolStripMenuItem, "报表统计ToolStripMenuItem")
        '
        '巡检记录ToolStripMenuItem
        '
        Me.巡检记录ToolStripMenuItem.Name = "巡检记录ToolStripMenuItem"
        resources.ApplyResources(Me.巡检记录ToolStripMenuItem, "巡检记录ToolStripMenuItem")
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        '计划考核ToolStripMenuItem
        '
        Me.计划考核ToolStripMenuItem.Name = "计划考核ToolStripMenuItem"
        resources.ApplyResources(Me.计划考核ToolStripMenuItem, "计划考核ToolStripMenuItem")
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        '统计汇总ToolStripMenuItem
        '
        Me.统计汇总ToolStripMenuItem.Name = "统计汇总ToolStripMenuItem"
        resources.ApplyResources(Me.统计汇总ToolStripMenuItem, "统计汇总ToolStripMenuItem")
        '
        '无顺序统计ToolStripMenuItem1
        '
        Me.无顺序统计ToolStripMenuItem1.Name = "无顺序统计ToolStripMenuItem1"
        resources.ApplyResources(Me.无顺序统计ToolStripMenuItem1, "无顺序统计ToolStripMenuItem1")
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        '有顺序统计ToolStripMenuItem1
        '
        Me.有顺序统计ToolStripMenuItem1.Name = "有顺序统计ToolStripMenuItem1"
        resources.ApplyResources(Me.有顺序统计ToolStripMenuItem1, "有顺序统计ToolStripMenuItem1")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        '统计汇总表ToolStripMenuItem
        '
        Me.统计汇总表ToolStripMenuItem.Name = "统计汇总表ToolStripMenuItem"
        resources.ApplyResources(Me.统计汇总表ToolStripMenuItem, "统计汇总表ToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        '按次统计汇总表ToolStripMenuItem
        '
        Me.按次统计汇总表ToolStripMenuItem.Name = "按次统计汇总表ToolStripMenuItem"
        resources.ApplyResources(Me.按次统计汇总表ToolStripMenuItem, "按次统计汇总表ToolStripMenuItem")
        '
        '系统ToolStripMenuItem
        '
        Me.系统ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.系统设置ToolStripMenuItem, Me.数据库设置ToolStripMenuItem, Me.ToolStripSeparator7, Me.备份数据库ToolStripMenuItem, Me.清除过期数据ToolStripMenuItem, Me.ToolStripSeparator14, Me.初始化系统ToolStripMenuItem, Me.ToolStripSeparator8, Me.压缩数据库ToolStripMenuItem, Me.ToolStripSeparator15, Me.登陆用户设置ToolStripMenuItem})
        Me.系统ToolStripMenuItem.Name = "系统ToolStripMenuItem"
        resources.ApplyResources(Me.系统ToolStripMenuItem, "系统ToolStripMenuItem")
        '
        '系统设置ToolStripMenuItem
        '
        Me.系统设置ToolStripMenuItem.Name = "系统设置ToolStripMenuItem"
        resources.ApplyResources(Me.系统设置ToolStripMenuItem, "系统设置ToolStripMenuItem")
        '
        '数据库设置ToolStripMenuItem
        '
        Me.数据库设置ToolStripMenuItem.Name = "数据库设置ToolStripMenuItem"
        resources.ApplyResources(Me.数据库设置ToolStripMenuItem, "数据库设置ToolStripMenuItem")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        '备份数据库ToolStripMenuItem
        '
        Me.备份数据库ToolStripMenuItem.Name = "备份数据库ToolStripMenuItem"
        resources.ApplyResources(Me.备份数据库ToolStripMenuItem, "备份数据库ToolStripMenuItem")
        '
        '清除过期数据ToolStripMenuItem
        '
        Me.清除过期数据ToolStripMenuItem.Name = "清除过期数据ToolStripMenuItem"
        resources.ApplyResources(Me.清除过期数据ToolStripMenuItem, "清除过期数据ToolStripMenuItem")
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        '初始化系统ToolStripMenuItem
        '
        Me.初始化系统ToolStripMenuItem.Name = "初始化系统ToolStripMenuItem"
        resources.ApplyResources(Me.初始化系统ToolStripMenuItem, "初始化系统ToolStripMenuItem")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        '压缩数据库ToolStripMenuItem
        '
        Me.压缩数据库ToolStripMenuItem.Name = "压缩数据库ToolStripMenuItem"
        resources.ApplyResources(Me.压缩数据库ToolStripMenuItem, "压缩数据库ToolStripMenuItem")
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        '登陆用户设置ToolStripMenuItem
        '
        Me.登陆用户设置ToolStripMenuItem.Name = "登陆用户设置ToolStripMenuItem"
        resources.ApplyResources(Me.登陆用户设置ToolStripMenuItem, "登陆用户设置ToolStripMenuItem")
        '
        '窗体ToolStripMenuItem
        '
        Me.窗体ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.隐藏导航条ToolStripMenuItem, Me.显示导航条ToolStripMenuItem, Me.ToolStripMenuItem7, Me.隐藏向导ToolStripMenuItem, Me.显示向导ToolStripMenuItem})
        Me.窗体ToolStripMenuItem.Name = "窗体ToolStripMenuItem"
        resources.ApplyResources(Me.窗体ToolStripMenuItem, "窗体ToolStripMenuItem")
        '
        '隐藏导航条ToolStripMenuItem
        '
        Me.隐藏导航条ToolStripMenuItem.Name = "隐藏导航条ToolStripMenuItem"
        resources.ApplyResources(Me.隐藏导航条ToolStripMenuItem, "隐藏导航条ToolStripMenuItem")
        '
        '显示导航条ToolStripMenuItem
        '
        Me.显示导航条ToolStripMenuItem.Name = "显示导航条ToolStripMenuItem"
        resources.ApplyResources(Me.显示导航条ToolStripMenuItem, "显示导航条ToolStripMenuItem")
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        '隐藏向导ToolStripMenuItem
        '
        Me.隐藏向导ToolStripMenuItem.Name = "隐藏向导ToolStripMenuItem"
        resources.ApplyResources(Me.隐藏向导ToolStripMenuItem, "隐藏向导ToolStripMenuItem")
        '
        '显示向导ToolStripMenuItem
        '
        Me.显示向导ToolStripMenuItem.Name = "显示向导ToolStripMenuItem"
        resources.ApplyResources(Me.显示向导ToolStripMenuItem, "显示向导ToolStripMenuItem")
        '
        '关于ToolStripMenuItem
        '
        Me.关于ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.关于本系统ToolStripMenuItem, Me.ToolStripSeparator6, Me.语言选择ToolStripMenuItem, Me.ToolStripSeparator13, Me.退出本系统ToolStripMenuItem})
        Me.关于ToolStripMenuItem.Name = "关于ToolStripMenuItem"
        resources.ApplyResources(Me.关于ToolStripMenuItem, "关于ToolStripMenuItem")
        '
        '关于本系统ToolStripMenuItem
        '
        Me.关于本系统ToolStripMenuItem.Name = "关于本系统ToolStripMenuItem"
        resources.ApplyResources(Me.关于本系统ToolStripMenuItem, "关于本系统ToolStripMenuItem")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        '语言选择ToolStripMenuItem
        '
        Me.语言选择ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.中文ToolStripMenuItem, Me.繁体ToolStripMenuItem, Me.EnglishToolStripMenuItem, Me.TrTRToolStripMenuItem, Me.EsESToolStripMenuItem})
        Me.语言选择ToolStripMenuItem.Name = "语言选择ToolStripMenuItem"
        resources.ApplyResources(Me.语言选择ToolStripMenuItem, "语言选择ToolStripMenuItem")
        '
        '中文ToolStripMenuItem
        '
        Me.中文ToolStripMenuItem.Name = "中文ToolStripMenuItem"
        resources.ApplyResources(Me.中文ToolStripMenuItem, "中文ToolStripMenuItem")
        '
        '繁体ToolStripMenuItem
        '
        Me.繁体ToolStripMenuItem.Name = "繁体ToolStripMenuItem"
        resources.ApplyResources(Me.繁体ToolStripMenuItem, "繁体ToolStripMenuItem")
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        '
        'TrTRToolStripMenuItem
        '
        Me.TrTRToolStripMenuItem.Name = "TrTRToolStripMenuItem"
        resources.ApplyResources(Me.TrTRToolStripMenuItem, "TrTRToolStripMenuItem")
        '
        'EsESToolStripMenuItem
        '
        Me.EsESToolStripMenuItem.Name = "EsESToolStripMenuItem"
        resources.ApplyResources(Me.EsESToolStripMenuItem, "EsESToolStripMenuItem")
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        '退出本系统ToolStripMenuItem
        '
        Me.退出本系统ToolStripMenuItem.Name = "退出本系统ToolStripMenuItem"
        resources.ApplyResources(Me.退出本系统ToolStripMenuItem, "退出本系统ToolStripMenuItem")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.维护设置ToolStripMenuItem, Me.报表统计ToolStripMenuItem, Me.系统ToolStripMenuItem, Me.ToolStripMenuItem1, Me.窗体ToolStripMenuItem, Me.关于ToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.PictureBox25)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.PictureBox12)
        Me.GroupBox1.Controls.Add(Me.PictureBox11)
        Me.GroupBox1.Controls.Add(Me.PictureBox10)
        Me.GroupBox1.Controls.Add(Me.PictureBox9)
        Me.GroupBox1.Controls.Add(Me.PictureBox8)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.PictureBox6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox27)
        Me.GroupBox1.Controls.Add(Me.PictureBox26)
        Me.GroupBox1.Controls.Add(Me.PictureBox14)
        Me.GroupBox1.Controls.Add(Me.PictureBox15)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.PictureBox16)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.PictureBox17)
        Me.GroupBox1.Controls.Add(Me.PictureBox18)
        Me.GroupBox1.Controls.Add(Me.PictureBox19)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.PictureBox20)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.PictureBox21)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.PictureBox22)
        Me.GroupBox1.Controls.Add(Me.PictureBox23)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.PictureBox24)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'PictureBox25
        '
        resources.ApplyResources(Me.PictureBox25, "PictureBox25")
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'PictureBox12
        '
        resources.ApplyResources(Me.PictureBox12, "PictureBox12")
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.TabStop = False
        '
        'PictureBox11
        '
        resources.ApplyResources(Me.PictureBox11, "PictureBox11")
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.TabStop = False
        '
        'PictureBox10
        '
        resources.ApplyResources(Me.PictureBox10, "PictureBox10")
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.TabStop = False
        '
        'PictureBox9
        '
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox27
        '
        resources.ApplyResources(Me.PictureBox27, "PictureBox27")
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.TabStop = False
        '
        'PictureBox26
        '
        resources.ApplyResources(Me.PictureBox26, "PictureBox26")
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.TabStop = False
        '
        'PictureBox14
        '
        resources.ApplyResources(Me.PictureBox14, "PictureBox14")
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        resources.ApplyResources(Me.PictureBox15, "PictureBox15")
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.TabStop = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'PictureBox16
        '
        resources.ApplyResources(Me.PictureBox16, "PictureBox16")
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.TabStop = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'PictureBox17
        '
        resources.ApplyResources(Me.PictureBox17, "PictureBox17")
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        resources.ApplyResources(Me.PictureBox18, "PictureBox18")
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.TabStop = False
        '
        'PictureBox19
        '
        resources.ApplyResources(Me.PictureBox19, "PictureBox19")
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.TabStop = False
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'PictureBox20
        '
        resources.ApplyResources(Me.PictureBox20, "PictureBox20")
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.TabStop = False
        '
        'Button6
        '
        Me.Button6.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'PictureBox21
        '
        resources.ApplyResources(Me.PictureBox21, "PictureBox21")
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.TabStop = False
        '
        'Button7
        '
        Me.Button7.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'PictureBox22
        '
        resources.ApplyResources(Me.PictureBox22, "PictureBox22")
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.TabStop = False
        '
        'PictureBox23
        '
        resources.ApplyResources(Me.PictureBox23, "PictureBox23")
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.TabStop = False
        '
        'Button9
        '
        Me.Button9.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'PictureBox24
        '
        resources.ApplyResources(Me.PictureBox24, "PictureBox24")
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.TabStop = False
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.Resources.MainBackGround_s
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(Me.ToolStripMenuItem10, "ToolStripMenuItem10")
        '
        'FrmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmMain"
        Me.TransparencyKey = System.Drawing.Color.White
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
