<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPmanSet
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnExcel = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtCardName = New System.Windows.Forms.TextBox()
        Me.TxtCardNumber = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnXG = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnAll, Me.tsbtnPrint, Me.tsbtnExcel})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.tsbtnAll.Name = "tsbtnAll"
        Me.tsbtnPrint.Name = "tsbtnPrint"
        Me.tsbtnExcel.Name = "tsbtnExcel"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGridView1.Location = New System.Drawing.Point(8, 32)
        Me.DataGridView1.Size = New System.Drawing.Size(464, 300)
        Me.DataGridView1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtCardName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtCardNumber)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnXG)
        Me.GroupBox1.Controls.Add(Me.btnDel)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 338)
        Me.GroupBox1.Size = New System.Drawing.Size(464, 84)
        Me.GroupBox1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Name = "GroupBox1"
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Size = New System.Drawing.Size(70, 20)
        Me.Label1.Name = "Label1"
        Me.TxtCardName.Location = New System.Drawing.Point(84, 21)
        Me.TxtCardName.Size = New System.Drawing.Size(130, 21)
        Me.TxtCardName.MaxLength = 24
        Me.TxtCardName.Name = "TxtCardName"
        Me.TxtCardName.TabIndex = 1
        Me.Label2.Location = New System.Drawing.Point(10, 52)
        Me.Label2.Size = New System.Drawing.Size(70, 20)
        Me.Label2.Name = "Label2"
        Me.TxtCardNumber.Location = New System.Drawing.Point(84, 49)
        Me.TxtCardNumber.Size = New System.Drawing.Size(130, 21)
        Me.TxtCardNumber.MaxLength = 24
        Me.TxtCardNumber.Name = "TxtCardNumber"
        Me.TxtCardNumber.TabIndex = 2
        Me.btnAdd.Location = New System.Drawing.Point(236, 34)
        Me.btnAdd.Size = New System.Drawing.Size(68, 26)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 3
        Me.btnXG.Location = New System.Drawing.Point(310, 34)
        Me.btnXG.Size = New System.Drawing.Size(68, 26)
        Me.btnXG.Name = "btnXG"
        Me.btnXG.TabIndex = 4
        Me.btnDel.Location = New System.Drawing.Point(384, 34)
        Me.btnDel.Size = New System.Drawing.Size(68, 26)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.TabIndex = 5
        '
        'TextBox1 (the report's SELECT, read by FrmRpt_Pmaninfo)
        '
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Visible = False
        '
        'FrmPmanSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 430)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MinimizeBox = False
        Me.Name = "FrmPmanSet"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtnAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnExcel As System.Windows.Forms.ToolStripButton
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtCardName As System.Windows.Forms.TextBox
    Friend WithEvents TxtCardNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnXG As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
