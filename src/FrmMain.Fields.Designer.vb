Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBtnDownData As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnDeviceGL As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnAddcardGL As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnPmanGL As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnRouteGL As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnPlanGL As System.Windows.Forms.ToolStripButton
    Friend WithEvents 系统ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 维护设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 报表统计ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 窗体ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关于ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBtnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents 关于本系统ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 退出本系统ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 系统设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 数据库设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 备份数据库ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 清除过期数据ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 初始化系统ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 登陆用户设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 采集巡更数据ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 巡更棒管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 地点钮管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 人员钮管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 线路设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 计划设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 无顺序统计ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 有顺序统计ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 隐藏导航条ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示导航条ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel

End Class
