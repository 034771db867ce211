<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRecordList
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRecordList))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbRoute = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.comboxReaderNum = New System.Windows.Forms.ComboBox
        Me.comboxCheckpoint = New System.Windows.Forms.ComboBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.ComboPman = New System.Windows.Forms.ComboBox
        Me.chkPerson = New System.Windows.Forms.CheckBox
        Me.chkRoute = New System.Windows.Forms.CheckBox
        Me.chkReaderNum = New System.Windows.Forms.CheckBox
        Me.DTPEtime = New System.Windows.Forms.DateTimePicker
        Me.DTPStime = New System.Windows.Forms.DateTimePicker
        Me.chkDatatime = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmbOrderBy = New System.Windows.Forms.ComboBox
        Me.TreeViewRoute = New System.Windows.Forms.TreeView
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRecordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton5, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButton1
        '
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripButton5
        '
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripButton2
        '
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CmbRoute)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.comboxReaderNum)
        Me.GroupBox1.Controls.Add(Me.comboxCheckpoint)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.ComboPman)
        Me.GroupBox1.Controls.Add(Me.chkPerson)
        Me.GroupBox1.Controls.Add(Me.chkRoute)
        Me.GroupBox1.Controls.Add(Me.chkReaderNum)
        Me.GroupBox1.Controls.Add(Me.DTPEtime)
        Me.GroupBox1.Controls.Add(Me.DTPStime)
        Me.GroupBox1.Controls.Add(Me.chkDatatime)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'CmbRoute
        '
        Me.CmbRoute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRoute.FormattingEnabled = True
        resources.ApplyResources(Me.CmbRoute, "CmbRoute")
        Me.CmbRoute.Name = "CmbRoute"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'comboxReaderNum
        '
        Me.comboxReaderNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboxReaderNum, "comboxReaderNum")
        Me.comboxReaderNum.FormattingEnabled = True
        Me.comboxReaderNum.Name = "comboxReaderNum"
        '
        'comboxCheckpoint
        '
        Me.comboxCheckpoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.comboxCheckpoint, "comboxCheckpoint")
        Me.comboxCheckpoint.FormattingEnabled = True
        Me.comboxCheckpoint.Items.AddRange(New Object() {resources.GetString("comboxCheckpoint.Items"), resources.GetString("comboxCheckpoint.Items1")})
        Me.comboxCheckpoint.Name = "comboxCheckpoint"
        '
        'CheckBox5
        '
        resources.ApplyResources(Me.CheckBox5, "CheckBox5")
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'ComboPman
        '
        Me.ComboPman.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboPman, "ComboPman")
        Me.ComboPman.FormattingEnabled = True
        Me.ComboPman.Name = "ComboPman"
        '
        'chkPerson
        '
        resources.ApplyResources(Me.chkPerson, "chkPerson")
        Me.chkPerson.Name = "chkPerson"
        Me.chkPerson.UseVisualStyleBackColor = True
        '
        'chkRoute
        '
        resources.ApplyResources(Me.chkRoute, "chkRoute")
        Me.chkRoute.Checked = True
        Me.chkRoute.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRoute.Name = "chkRoute"
        Me.chkRoute.UseVisualStyleBackColor = True
        '
        'chkReaderNum
        '
        resources.ApplyResources(Me.chkReaderNum, "chkReaderNum")
        Me.chkReaderNum.Name = "chkReaderNum"
        Me.chkReaderNum.UseVisualStyleBackColor = True
        '
        'DTPEtime
        '
        Me.DTPEtime.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DTPEtime, "DTPEtime")
        Me.DTPEtime.Name = "DTPEtime"
        '
        'DTPStime
        '
        Me.DTPStime.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DTPStime, "DTPStime")
        Me.DTPStime.Name = "DTPStime"
        Me.DTPStime.Value = New Date(2014, 3, 20, 15, 21, 38, 0)
        '
        'chkDatatime
        '
        resources.ApplyResources(Me.chkDatatime, "chkDatatime")
        Me.chkDatatime.Checked = True
        Me.chkDatatime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDatatime.Name = "chkDatatime"
        Me.chkDatatime.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.cmbOrderBy)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmbOrderBy
        '
        Me.cmbOrderBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrderBy.FormattingEnabled = True
        Me.cmbOrderBy.Items.AddRange(New Object() {resources.GetString("cmbOrderBy.Items"), resources.GetString("cmbOrderBy.Items1"), resources.GetString("cmbOrderBy.Items2"), resources.GetString("cmbOrderBy.Items3")})
        resources.ApplyResources(Me.cmbOrderBy, "cmbOrderBy")
        Me.cmbOrderBy.Name = "cmbOrderBy"
        '
        'TreeViewRoute
        '
        Me.TreeViewRoute.CheckBoxes = True
        resources.ApplyResources(Me.TreeViewRoute, "TreeViewRoute")
        Me.TreeViewRoute.Name = "TreeViewRoute"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowTemplate.Height = 23
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRecordToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'DeleteRecordToolStripMenuItem
        '
        Me.DeleteRecordToolStripMenuItem.Name = "DeleteRecordToolStripMenuItem"
        resources.ApplyResources(Me.DeleteRecordToolStripMenuItem, "DeleteRecordToolStripMenuItem")
        '
        'FrmRecordList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TreeViewRoute)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MinimizeBox = False
        Me.Name = "FrmRecordList"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDatatime As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerson As System.Windows.Forms.CheckBox
    Friend WithEvents chkRoute As System.Windows.Forms.CheckBox
    Friend WithEvents chkReaderNum As System.Windows.Forms.CheckBox
    Friend WithEvents comboxReaderNum As System.Windows.Forms.ComboBox
    Friend WithEvents DTPEtime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPStime As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbRoute As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents comboxCheckpoint As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboPman As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbOrderBy As System.Windows.Forms.ComboBox
    Friend WithEvents TreeViewRoute As System.Windows.Forms.TreeView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRecordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
