<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDeviceGL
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtMachineName = New System.Windows.Forms.TextBox()
        Me.TxtMachineNumber = New System.Windows.Forms.TextBox()
        Me.CmbRoute = New System.Windows.Forms.ComboBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnXG = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGridView1.Location = New System.Drawing.Point(8, 8)
        Me.DataGridView1.Size = New System.Drawing.Size(464, 280)
        Me.DataGridView1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtMachineName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtMachineNumber)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CmbRoute)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnXG)
        Me.GroupBox1.Controls.Add(Me.btnDel)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 294)
        Me.GroupBox1.Size = New System.Drawing.Size(464, 112)
        Me.GroupBox1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "巡更棒信息"
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "巡更棒名称"
        Me.TxtMachineName.Location = New System.Drawing.Point(94, 21)
        Me.TxtMachineName.Size = New System.Drawing.Size(130, 21)
        Me.TxtMachineName.MaxLength = 20
        Me.TxtMachineName.Name = "TxtMachineName"
        Me.TxtMachineName.TabIndex = 1
        Me.Label2.Location = New System.Drawing.Point(10, 52)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "巡更棒号"
        Me.TxtMachineNumber.Location = New System.Drawing.Point(94, 49)
        Me.TxtMachineNumber.Size = New System.Drawing.Size(130, 21)
        Me.TxtMachineNumber.MaxLength = 9
        Me.TxtMachineNumber.Name = "TxtMachineNumber"
        Me.TxtMachineNumber.TabIndex = 2
        Me.Label3.Location = New System.Drawing.Point(10, 80)
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "所属线路"
        Me.CmbRoute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRoute.Location = New System.Drawing.Point(94, 77)
        Me.CmbRoute.Size = New System.Drawing.Size(130, 20)
        Me.CmbRoute.Name = "CmbRoute"
        Me.CmbRoute.TabIndex = 3
        Me.btnAdd.Location = New System.Drawing.Point(236, 46)
        Me.btnAdd.Size = New System.Drawing.Size(68, 26)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Text = "添加"
        Me.btnAdd.TabIndex = 4
        Me.btnXG.Location = New System.Drawing.Point(310, 46)
        Me.btnXG.Size = New System.Drawing.Size(68, 26)
        Me.btnXG.Name = "btnXG"
        Me.btnXG.Text = "修改"
        Me.btnXG.TabIndex = 5
        Me.btnDel.Location = New System.Drawing.Point(384, 46)
        Me.btnDel.Size = New System.Drawing.Size(68, 26)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Text = "删除"
        Me.btnDel.TabIndex = 6
        '
        'FrmDeviceGL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 414)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimizeBox = False
        Me.Name = "FrmDeviceGL"
        Me.Text = "巡更棒管理"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtMachineName As System.Windows.Forms.TextBox
    Friend WithEvents TxtMachineNumber As System.Windows.Forms.TextBox
    Friend WithEvents CmbRoute As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnXG As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
End Class
