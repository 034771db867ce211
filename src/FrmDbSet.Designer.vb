<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDbSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDbSet))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDBpath = New System.Windows.Forms.TextBox
        Me.BtnAccessSelect = New System.Windows.Forms.Button
        Me.btnCreatAccessDB = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnselectSql = New System.Windows.Forms.Button
        Me.txtSQLDBName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSQLpws = New System.Windows.Forms.TextBox
        Me.txtSQLUser = New System.Windows.Forms.TextBox
        Me.txtSQLServerName = New System.Windows.Forms.TextBox
        Me.btnCreatSQL = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.TabPage1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtDBpath)
        Me.TabPage1.Controls.Add(Me.BtnAccessSelect)
        Me.TabPage1.Controls.Add(Me.btnCreatAccessDB)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtDBpath
        '
        resources.ApplyResources(Me.txtDBpath, "txtDBpath")
        Me.txtDBpath.Name = "txtDBpath"
        '
        'BtnAccessSelect
        '
        resources.ApplyResources(Me.BtnAccessSelect, "BtnAccessSelect")
        Me.BtnAccessSelect.Name = "BtnAccessSelect"
        Me.BtnAccessSelect.UseVisualStyleBackColor = True
        '
        'btnCreatAccessDB
        '
        resources.ApplyResources(Me.btnCreatAccessDB, "btnCreatAccessDB")
        Me.btnCreatAccessDB.Name = "btnCreatAccessDB"
        Me.btnCreatAccessDB.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPage2.Controls.Add(Me.btnselectSql)
        Me.TabPage2.Controls.Add(Me.txtSQLDBName)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.txtSQLpws)
        Me.TabPage2.Controls.Add(Me.txtSQLUser)
        Me.TabPage2.Controls.Add(Me.txtSQLServerName)
        Me.TabPage2.Controls.Add(Me.btnCreatSQL)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'btnselectSql
        '
        resources.ApplyResources(Me.btnselectSql, "btnselectSql")
        Me.btnselectSql.Name = "btnselectSql"
        Me.btnselectSql.UseVisualStyleBackColor = True
        '
        'txtSQLDBName
        '
        resources.ApplyResources(Me.txtSQLDBName, "txtSQLDBName")
        Me.txtSQLDBName.Name = "txtSQLDBName"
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
        'txtSQLpws
        '
        resources.ApplyResources(Me.txtSQLpws, "txtSQLpws")
        Me.txtSQLpws.Name = "txtSQLpws"
        '
        'txtSQLUser
        '
        resources.ApplyResources(Me.txtSQLUser, "txtSQLUser")
        Me.txtSQLUser.Name = "txtSQLUser"
        '
        'txtSQLServerName
        '
        resources.ApplyResources(Me.txtSQLServerName, "txtSQLServerName")
        Me.txtSQLServerName.Name = "txtSQLServerName"
        '
        'btnCreatSQL
        '
        resources.ApplyResources(Me.btnCreatSQL, "btnCreatSQL")
        Me.btnCreatSQL.Name = "btnCreatSQL"
        Me.btnCreatSQL.UseVisualStyleBackColor = True
        '
        'FrmDbSet
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDbSet"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnCreatAccessDB As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtSQLDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSQLpws As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLUser As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents btnCreatSQL As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDBpath As System.Windows.Forms.TextBox
    Friend WithEvents BtnAccessSelect As System.Windows.Forms.Button
    Friend WithEvents btnselectSql As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
