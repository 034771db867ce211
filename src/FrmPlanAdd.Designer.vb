<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPlanAdd
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPlanAdd))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ChkShunxu = New System.Windows.Forms.CheckBox()
        Me.ChkPlanD = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ChkKua0 = New System.Windows.Forms.CheckBox()
        Me.ABtnAddtime = New System.Windows.Forms.Button()
        Me.ChkAllAdd = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtRestTime = New System.Windows.Forms.TextBox()
        Me.TxtPlanTime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTPETime = New System.Windows.Forms.DateTimePicker()
        Me.DTPSTime = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TreeViewKXcard = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnAddpan = New System.Windows.Forms.Button()
        Me.ChkPman = New System.Windows.Forms.CheckBox()
        Me.ChkPcard = New System.Windows.Forms.CheckBox()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.btnPlanOk = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnDelAll = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TreeView2 = New System.Windows.Forms.TreeView()
        Me.chkSelAll = New System.Windows.Forms.CheckBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.btnLeft = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.ChkShunxu)
        Me.GroupBox1.Controls.Add(Me.ChkPlanD)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'ChkShunxu
        '
        resources.ApplyResources(Me.ChkShunxu, "ChkShunxu")
        Me.ChkShunxu.Name = "ChkShunxu"
        Me.ChkShunxu.UseVisualStyleBackColor = True
        '
        'ChkPlanD
        '
        resources.ApplyResources(Me.ChkPlanD, "ChkPlanD")
        Me.ChkPlanD.Checked = True
        Me.ChkPlanD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPlanD.Name = "ChkPlanD"
        Me.ChkPlanD.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ChkKua0)
        Me.GroupBox2.Controls.Add(Me.ABtnAddtime)
        Me.GroupBox2.Controls.Add(Me.ChkAllAdd)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.TxtRestTime)
        Me.GroupBox2.Controls.Add(Me.TxtPlanTime)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.DTPETime)
        Me.GroupBox2.Controls.Add(Me.DTPSTime)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'ChkKua0
        '
        Me.ChkKua0.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.ChkKua0, "ChkKua0")
        Me.ChkKua0.Name = "ChkKua0"
        Me.ChkKua0.UseVisualStyleBackColor = True
        '
        'ABtnAddtime
        '
        resources.ApplyResources(Me.ABtnAddtime, "ABtnAddtime")
        Me.ABtnAddtime.Name = "ABtnAddtime"
        Me.ABtnAddtime.UseVisualStyleBackColor = True
        '
        'ChkAllAdd
        '
        resources.ApplyResources(Me.ChkAllAdd, "ChkAllAdd")
        Me.ChkAllAdd.Checked = True
        Me.ChkAllAdd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAllAdd.Name = "ChkAllAdd"
        Me.ChkAllAdd.UseVisualStyleBackColor = True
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
        'TxtRestTime
        '
        resources.ApplyResources(Me.TxtRestTime, "TxtRestTime")
        Me.TxtRestTime.Name = "TxtRestTime"
        '
        'TxtPlanTime
        '
        resources.ApplyResources(Me.TxtPlanTime, "TxtPlanTime")
        Me.TxtPlanTime.Name = "TxtPlanTime"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'DTPETime
        '
        Me.DTPETime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.DTPETime, "DTPETime")
        Me.DTPETime.Name = "DTPETime"
        Me.DTPETime.ShowUpDown = True
        Me.DTPETime.Value = New Date(2014, 3, 18, 22, 0, 0, 0)
        '
        'DTPSTime
        '
        Me.DTPSTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.DTPSTime, "DTPSTime")
        Me.DTPSTime.Name = "DTPSTime"
        Me.DTPSTime.ShowUpDown = True
        Me.DTPSTime.Value = New Date(2014, 3, 18, 8, 0, 0, 0)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.TreeViewKXcard)
        Me.GroupBox4.Controls.Add(Me.btnDown)
        Me.GroupBox4.Controls.Add(Me.btnUp)
        Me.GroupBox4.Controls.Add(Me.btnAddpan)
        Me.GroupBox4.Controls.Add(Me.ChkPman)
        Me.GroupBox4.Controls.Add(Me.ChkPcard)
        Me.GroupBox4.Controls.Add(Me.TreeView1)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'TreeViewKXcard
        '
        Me.TreeViewKXcard.CheckBoxes = True
        resources.ApplyResources(Me.TreeViewKXcard, "TreeViewKXcard")
        Me.TreeViewKXcard.ImageList = Me.ImageList1
        Me.TreeViewKXcard.Name = "TreeViewKXcard"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "config-users.png")
        Me.ImageList1.Images.SetKeyName(1, "accessibility-directory.png")
        Me.ImageList1.Images.SetKeyName(2, "ppa.png")
        Me.ImageList1.Images.SetKeyName(3, "time_clock.png")
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnAddpan
        '
        resources.ApplyResources(Me.btnAddpan, "btnAddpan")
        Me.btnAddpan.Name = "btnAddpan"
        Me.btnAddpan.UseVisualStyleBackColor = True
        '
        'ChkPman
        '
        resources.ApplyResources(Me.ChkPman, "ChkPman")
        Me.ChkPman.Name = "ChkPman"
        Me.ChkPman.UseVisualStyleBackColor = True
        '
        'ChkPcard
        '
        resources.ApplyResources(Me.ChkPcard, "ChkPcard")
        Me.ChkPcard.Checked = True
        Me.ChkPcard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPcard.Name = "ChkPcard"
        Me.ChkPcard.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Name = "TreeView1"
        '
        'btnPlanOk
        '
        resources.ApplyResources(Me.btnPlanOk, "btnPlanOk")
        Me.btnPlanOk.Name = "btnPlanOk"
        Me.btnPlanOk.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        resources.ApplyResources(Me.btnDel, "btnDel")
        Me.btnDel.Name = "btnDel"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnDelAll
        '
        resources.ApplyResources(Me.btnDelAll, "btnDelAll")
        Me.btnDelAll.Name = "btnDelAll"
        Me.btnDelAll.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 23
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TreeView2)
        Me.TabPage2.Controls.Add(Me.chkSelAll)
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        Me.TabPage2.Controls.Add(Me.btnRight)
        Me.TabPage2.Controls.Add(Me.btnLeft)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TreeView2
        '
        Me.TreeView2.CheckBoxes = True
        resources.ApplyResources(Me.TreeView2, "TreeView2")
        Me.TreeView2.ImageList = Me.ImageList1
        Me.TreeView2.Name = "TreeView2"
        '
        'chkSelAll
        '
        resources.ApplyResources(Me.chkSelAll, "chkSelAll")
        Me.chkSelAll.Name = "chkSelAll"
        Me.chkSelAll.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowTemplate.Height = 23
        '
        'btnRight
        '
        resources.ApplyResources(Me.btnRight, "btnRight")
        Me.btnRight.Name = "btnRight"
        Me.btnRight.UseVisualStyleBackColor = True
        '
        'btnLeft
        '
        resources.ApplyResources(Me.btnLeft, "btnLeft")
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmPlanAdd
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnDelAll)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnPlanOk)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPlanAdd"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkShunxu As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPlanD As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ABtnAddtime As System.Windows.Forms.Button
    Friend WithEvents ChkAllAdd As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtRestTime As System.Windows.Forms.TextBox
    Friend WithEvents TxtPlanTime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DTPETime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddpan As System.Windows.Forms.Button
    Friend WithEvents ChkPman As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPcard As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnPlanOk As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnDelAll As System.Windows.Forms.Button
    Friend WithEvents ChkKua0 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TreeViewKXcard As System.Windows.Forms.TreeView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents chkSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents DTPSTime As System.Windows.Forms.DateTimePicker

End Class
