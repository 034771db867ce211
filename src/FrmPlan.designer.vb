<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPlan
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPlan))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbtnPlanadd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChkShunxu = New System.Windows.Forms.CheckBox
        Me.ChkPlanD = New System.Windows.Forms.CheckBox
        Me.TreeViewRoute = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ctmsPman = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnAll = New System.Windows.Forms.Button
        Me.btnweek7 = New System.Windows.Forms.Button
        Me.btnweek6 = New System.Windows.Forms.Button
        Me.btnweek5 = New System.Windows.Forms.Button
        Me.btnweek4 = New System.Windows.Forms.Button
        Me.btnweek3 = New System.Windows.Forms.Button
        Me.btnweek2 = New System.Windows.Forms.Button
        Me.btnweek1 = New System.Windows.Forms.Button
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnPlanadd, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator3, Me.tbtnPrint, Me.ToolStripButton1})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'tsbtnPlanadd
        '
        resources.ApplyResources(Me.tsbtnPlanadd, "tsbtnPlanadd")
        Me.tsbtnPlanadd.Name = "tsbtnPlanadd"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton2
        '
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton3
        '
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripButton4
        '
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'tbtnPrint
        '
        resources.ApplyResources(Me.tbtnPrint, "tbtnPrint")
        Me.tbtnPrint.Name = "tbtnPrint"
        '
        'ToolStripButton1
        '
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ChkShunxu)
        Me.GroupBox1.Controls.Add(Me.ChkPlanD)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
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
        'TreeViewRoute
        '
        resources.ApplyResources(Me.TreeViewRoute, "TreeViewRoute")
        Me.TreeViewRoute.ImageList = Me.ImageList1
        Me.TreeViewRoute.Name = "TreeViewRoute"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "home.png")
        Me.ImageList1.Images.SetKeyName(1, "pencil_edit.png")
        Me.ImageList1.Images.SetKeyName(2, "radio-button_on.png")
        Me.ImageList1.Images.SetKeyName(3, "help.png")
        Me.ImageList1.Images.SetKeyName(4, "user_friend.png")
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
        Me.DataGridView1.ContextMenuStrip = Me.ctmsPman
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
        '
        'ctmsPman
        '
        Me.ctmsPman.Name = "ctmsPman"
        resources.ApplyResources(Me.ctmsPman, "ctmsPman")
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnAll)
        Me.TabPage2.Controls.Add(Me.btnweek7)
        Me.TabPage2.Controls.Add(Me.btnweek6)
        Me.TabPage2.Controls.Add(Me.btnweek5)
        Me.TabPage2.Controls.Add(Me.btnweek4)
        Me.TabPage2.Controls.Add(Me.btnweek3)
        Me.TabPage2.Controls.Add(Me.btnweek2)
        Me.TabPage2.Controls.Add(Me.btnweek1)
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnAll
        '
        resources.ApplyResources(Me.btnAll, "btnAll")
        Me.btnAll.Name = "btnAll"
        Me.btnAll.UseVisualStyleBackColor = True
        '
        'btnweek7
        '
        resources.ApplyResources(Me.btnweek7, "btnweek7")
        Me.btnweek7.Name = "btnweek7"
        Me.btnweek7.UseVisualStyleBackColor = True
        '
        'btnweek6
        '
        resources.ApplyResources(Me.btnweek6, "btnweek6")
        Me.btnweek6.Name = "btnweek6"
        Me.btnweek6.UseVisualStyleBackColor = True
        '
        'btnweek5
        '
        resources.ApplyResources(Me.btnweek5, "btnweek5")
        Me.btnweek5.Name = "btnweek5"
        Me.btnweek5.UseVisualStyleBackColor = True
        '
        'btnweek4
        '
        resources.ApplyResources(Me.btnweek4, "btnweek4")
        Me.btnweek4.Name = "btnweek4"
        Me.btnweek4.UseVisualStyleBackColor = True
        '
        'btnweek3
        '
        resources.ApplyResources(Me.btnweek3, "btnweek3")
        Me.btnweek3.Name = "btnweek3"
        Me.btnweek3.UseVisualStyleBackColor = True
        '
        'btnweek2
        '
        resources.ApplyResources(Me.btnweek2, "btnweek2")
        Me.btnweek2.Name = "btnweek2"
        Me.btnweek2.UseVisualStyleBackColor = True
        '
        'btnweek1
        '
        resources.ApplyResources(Me.btnweek1, "btnweek1")
        Me.btnweek1.Name = "btnweek1"
        Me.btnweek1.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.ContextMenuStrip = Me.ctmsPman
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowTemplate.Height = 23
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'FrmPlan
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TreeViewRoute)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPlan"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtnPlanadd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkShunxu As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPlanD As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents TreeViewRoute As System.Windows.Forms.TreeView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnweek7 As System.Windows.Forms.Button
    Friend WithEvents btnweek6 As System.Windows.Forms.Button
    Friend WithEvents btnweek5 As System.Windows.Forms.Button
    Friend WithEvents btnweek4 As System.Windows.Forms.Button
    Friend WithEvents btnweek3 As System.Windows.Forms.Button
    Friend WithEvents btnweek2 As System.Windows.Forms.Button
    Friend WithEvents btnweek1 As System.Windows.Forms.Button
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ctmsPman As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents tbtnPrint As System.Windows.Forms.ToolStripButton

End Class
