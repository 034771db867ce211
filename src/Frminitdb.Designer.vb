<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInitDb
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInitDb))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Chckusers = New System.Windows.Forms.CheckBox
        Me.ChkPlan = New System.Windows.Forms.CheckBox
        Me.chkman = New System.Windows.Forms.CheckBox
        Me.Chkdevice = New System.Windows.Forms.CheckBox
        Me.Chkptime = New System.Windows.Forms.CheckBox
        Me.ChkRoute = New System.Windows.Forms.CheckBox
        Me.ChkAdd = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Chckusers)
        Me.GroupBox1.Controls.Add(Me.ChkPlan)
        Me.GroupBox1.Controls.Add(Me.chkman)
        Me.GroupBox1.Controls.Add(Me.Chkdevice)
        Me.GroupBox1.Controls.Add(Me.Chkptime)
        Me.GroupBox1.Controls.Add(Me.ChkRoute)
        Me.GroupBox1.Controls.Add(Me.ChkAdd)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Chckusers
        '
        resources.ApplyResources(Me.Chckusers, "Chckusers")
        Me.Chckusers.Name = "Chckusers"
        Me.Chckusers.UseVisualStyleBackColor = True
        '
        'ChkPlan
        '
        resources.ApplyResources(Me.ChkPlan, "ChkPlan")
        Me.ChkPlan.Name = "ChkPlan"
        Me.ChkPlan.UseVisualStyleBackColor = True
        '
        'chkman
        '
        resources.ApplyResources(Me.chkman, "chkman")
        Me.chkman.Name = "chkman"
        Me.chkman.UseVisualStyleBackColor = True
        '
        'Chkdevice
        '
        resources.ApplyResources(Me.Chkdevice, "Chkdevice")
        Me.Chkdevice.Name = "Chkdevice"
        Me.Chkdevice.UseVisualStyleBackColor = True
        '
        'Chkptime
        '
        resources.ApplyResources(Me.Chkptime, "Chkptime")
        Me.Chkptime.Name = "Chkptime"
        Me.Chkptime.UseVisualStyleBackColor = True
        '
        'ChkRoute
        '
        resources.ApplyResources(Me.ChkRoute, "ChkRoute")
        Me.ChkRoute.Name = "ChkRoute"
        Me.ChkRoute.UseVisualStyleBackColor = True
        '
        'ChkAdd
        '
        resources.ApplyResources(Me.ChkAdd, "ChkAdd")
        Me.ChkAdd.Name = "ChkAdd"
        Me.ChkAdd.UseVisualStyleBackColor = True
        '
        'FrmInitDb
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmInitDb"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Chckusers As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPlan As System.Windows.Forms.CheckBox
    Friend WithEvents chkman As System.Windows.Forms.CheckBox
    Friend WithEvents Chkdevice As System.Windows.Forms.CheckBox
    Friend WithEvents Chkptime As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRoute As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAdd As System.Windows.Forms.CheckBox
End Class
