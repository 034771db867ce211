<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAlarmClock
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.usbport1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker8 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker9 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker11 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker12 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker13 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker14 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker15 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker16 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker17 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker18 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker19 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker20 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker21 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker22 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker23 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker24 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker25 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker26 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker27 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker28 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox29 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker29 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox30 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker30 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox31 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker31 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox32 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker32 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox33 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker33 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox34 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker34 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox35 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker35 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox36 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker36 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox37 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker37 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox38 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker38 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox39 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker39 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox40 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker40 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox41 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker41 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox42 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker42 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox43 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker43 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox44 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker44 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox45 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker45 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox46 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker46 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox47 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker47 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox48 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker48 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox49 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker49 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox50 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker50 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox51 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker51 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox52 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker52 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox53 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker53 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox54 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker54 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox55 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker55 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox56 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker56 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox57 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker57 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox58 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker58 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox59 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker59 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox60 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker60 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox61 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker61 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox62 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker62 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox63 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker63 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox64 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker64 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox65 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker65 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox66 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker66 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox67 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker67 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox68 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker68 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox69 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker69 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox70 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker70 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox71 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker71 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox72 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker72 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmbRoute = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.DateTimePicker73 = New System.Windows.Forms.DateTimePicker()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.usbport1, Me.ToolStripSeparator10, Me.ToolStripButton17, Me.ToolStripSeparator11, Me.ToolStripButton9, Me.ToolStripSeparator12, Me.tbtnPrint, Me.ToolStripSeparator13, Me.ToolStripButton16})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(690, 25)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Text = "端口"
        Me.usbport1.Name = "usbport1"
        Me.usbport1.ReadOnly = True
        Me.usbport1.Size = New System.Drawing.Size(60, 25)
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Visible = False
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Visible = False
        Me.tbtnPrint.Name = "tbtnPrint"
        Me.tbtnPrint.Visible = False
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Visible = False
        '
        'GroupBox1: the 72 alarm slots, a check box (on/off) and an HH:mm picker each
        '
        Me.GroupBox1.Location = New System.Drawing.Point(5, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(680, 320)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "闹钟时间"
        Me.AddSlot(Me.CheckBox1, Me.DateTimePicker1, 1)
        Me.AddSlot(Me.CheckBox2, Me.DateTimePicker2, 2)
        Me.AddSlot(Me.CheckBox3, Me.DateTimePicker3, 3)
        Me.AddSlot(Me.CheckBox4, Me.DateTimePicker4, 4)
        Me.AddSlot(Me.CheckBox5, Me.DateTimePicker5, 5)
        Me.AddSlot(Me.CheckBox6, Me.DateTimePicker6, 6)
        Me.AddSlot(Me.CheckBox7, Me.DateTimePicker7, 7)
        Me.AddSlot(Me.CheckBox8, Me.DateTimePicker8, 8)
        Me.AddSlot(Me.CheckBox9, Me.DateTimePicker9, 9)
        Me.AddSlot(Me.CheckBox10, Me.DateTimePicker10, 10)
        Me.AddSlot(Me.CheckBox11, Me.DateTimePicker11, 11)
        Me.AddSlot(Me.CheckBox12, Me.DateTimePicker12, 12)
        Me.AddSlot(Me.CheckBox13, Me.DateTimePicker13, 13)
        Me.AddSlot(Me.CheckBox14, Me.DateTimePicker14, 14)
        Me.AddSlot(Me.CheckBox15, Me.DateTimePicker15, 15)
        Me.AddSlot(Me.CheckBox16, Me.DateTimePicker16, 16)
        Me.AddSlot(Me.CheckBox17, Me.DateTimePicker17, 17)
        Me.AddSlot(Me.CheckBox18, Me.DateTimePicker18, 18)
        Me.AddSlot(Me.CheckBox19, Me.DateTimePicker19, 19)
        Me.AddSlot(Me.CheckBox20, Me.DateTimePicker20, 20)
        Me.AddSlot(Me.CheckBox21, Me.DateTimePicker21, 21)
        Me.AddSlot(Me.CheckBox22, Me.DateTimePicker22, 22)
        Me.AddSlot(Me.CheckBox23, Me.DateTimePicker23, 23)
        Me.AddSlot(Me.CheckBox24, Me.DateTimePicker24, 24)
        Me.AddSlot(Me.CheckBox25, Me.DateTimePicker25, 25)
        Me.AddSlot(Me.CheckBox26, Me.DateTimePicker26, 26)
        Me.AddSlot(Me.CheckBox27, Me.DateTimePicker27, 27)
        Me.AddSlot(Me.CheckBox28, Me.DateTimePicker28, 28)
        Me.AddSlot(Me.CheckBox29, Me.DateTimePicker29, 29)
        Me.AddSlot(Me.CheckBox30, Me.DateTimePicker30, 30)
        Me.AddSlot(Me.CheckBox31, Me.DateTimePicker31, 31)
        Me.AddSlot(Me.CheckBox32, Me.DateTimePicker32, 32)
        Me.AddSlot(Me.CheckBox33, Me.DateTimePicker33, 33)
        Me.AddSlot(Me.CheckBox34, Me.DateTimePicker34, 34)
        Me.AddSlot(Me.CheckBox35, Me.DateTimePicker35, 35)
        Me.AddSlot(Me.CheckBox36, Me.DateTimePicker36, 36)
        Me.AddSlot(Me.CheckBox37, Me.DateTimePicker37, 37)
        Me.AddSlot(Me.CheckBox38, Me.DateTimePicker38, 38)
        Me.AddSlot(Me.CheckBox39, Me.DateTimePicker39, 39)
        Me.AddSlot(Me.CheckBox40, Me.DateTimePicker40, 40)
        Me.AddSlot(Me.CheckBox41, Me.DateTimePicker41, 41)
        Me.AddSlot(Me.CheckBox42, Me.DateTimePicker42, 42)
        Me.AddSlot(Me.CheckBox43, Me.DateTimePicker43, 43)
        Me.AddSlot(Me.CheckBox44, Me.DateTimePicker44, 44)
        Me.AddSlot(Me.CheckBox45, Me.DateTimePicker45, 45)
        Me.AddSlot(Me.CheckBox46, Me.DateTimePicker46, 46)
        Me.AddSlot(Me.CheckBox47, Me.DateTimePicker47, 47)
        Me.AddSlot(Me.CheckBox48, Me.DateTimePicker48, 48)
        Me.AddSlot(Me.CheckBox49, Me.DateTimePicker49, 49)
        Me.AddSlot(Me.CheckBox50, Me.DateTimePicker50, 50)
        Me.AddSlot(Me.CheckBox51, Me.DateTimePicker51, 51)
        Me.AddSlot(Me.CheckBox52, Me.DateTimePicker52, 52)
        Me.AddSlot(Me.CheckBox53, Me.DateTimePicker53, 53)
        Me.AddSlot(Me.CheckBox54, Me.DateTimePicker54, 54)
        Me.AddSlot(Me.CheckBox55, Me.DateTimePicker55, 55)
        Me.AddSlot(Me.CheckBox56, Me.DateTimePicker56, 56)
        Me.AddSlot(Me.CheckBox57, Me.DateTimePicker57, 57)
        Me.AddSlot(Me.CheckBox58, Me.DateTimePicker58, 58)
        Me.AddSlot(Me.CheckBox59, Me.DateTimePicker59, 59)
        Me.AddSlot(Me.CheckBox60, Me.DateTimePicker60, 60)
        Me.AddSlot(Me.CheckBox61, Me.DateTimePicker61, 61)
        Me.AddSlot(Me.CheckBox62, Me.DateTimePicker62, 62)
        Me.AddSlot(Me.CheckBox63, Me.DateTimePicker63, 63)
        Me.AddSlot(Me.CheckBox64, Me.DateTimePicker64, 64)
        Me.AddSlot(Me.CheckBox65, Me.DateTimePicker65, 65)
        Me.AddSlot(Me.CheckBox66, Me.DateTimePicker66, 66)
        Me.AddSlot(Me.CheckBox67, Me.DateTimePicker67, 67)
        Me.AddSlot(Me.CheckBox68, Me.DateTimePicker68, 68)
        Me.AddSlot(Me.CheckBox69, Me.DateTimePicker69, 69)
        Me.AddSlot(Me.CheckBox70, Me.DateTimePicker70, 70)
        Me.AddSlot(Me.CheckBox71, Me.DateTimePicker71, 71)
        Me.AddSlot(Me.CheckBox72, Me.DateTimePicker72, 72)
        '
        'GroupBox2: fill the slots from a route's plans
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CmbRoute)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 355)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(680, 50)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "按计划设置"
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.Text = "线路"
        Me.CmbRoute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRoute.Location = New System.Drawing.Point(55, 19)
        Me.CmbRoute.Name = "CmbRoute"
        Me.CmbRoute.Size = New System.Drawing.Size(160, 20)
        Me.CmbRoute.TabIndex = 0
        Me.Label2.Location = New System.Drawing.Point(230, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "提前提醒(分钟)"
        Me.TextBox1.Location = New System.Drawing.Point(345, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(50, 21)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "0"
        Me.Button3.Location = New System.Drawing.Point(410, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 26)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "按计划填入"
        '
        'Button1, Button2, ProgressBar1
        '
        Me.Button1.Location = New System.Drawing.Point(420, 412)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 28)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "写入巡检器"
        Me.Button2.Location = New System.Drawing.Point(560, 412)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 28)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "读取巡检器"
        Me.Button4.Name = "Button4"
        Me.Button4.Visible = False
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 415)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(400, 20)
        Me.ProgressBar1.Visible = False
        Me.DateTimePicker73.Name = "DateTimePicker73"
        Me.DateTimePicker73.Visible = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Visible = False
        '
        'FrmAlarmClock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 450)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.DateTimePicker73)
        Me.Controls.Add(Me.DataGridView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FrmAlarmClock"
        Me.Text = "巡检器闹钟设置"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Places alarm slot n (1-72) in GroupBox1: six columns of twelve, the check box captioned
    ''' with the slot number and the picker beside it.
    ''' </summary>
    Private Sub AddSlot(ByVal chk As System.Windows.Forms.CheckBox, ByVal dtp As System.Windows.Forms.DateTimePicker, ByVal n As Integer)
        Dim x As Integer = 8 + ((n - 1) \ 12) * 112
        Dim y As Integer = 20 + ((n - 1) Mod 12) * 24
        chk.Name = "CheckBox" & n
        chk.Text = CStr(n)
        chk.Location = New System.Drawing.Point(x, y + 2)
        chk.Size = New System.Drawing.Size(40, 18)
        dtp.Name = "DateTimePicker" & n
        dtp.Location = New System.Drawing.Point(x + 42, y)
        dtp.Size = New System.Drawing.Size(62, 21)
        Me.GroupBox1.Controls.Add(chk)
        Me.GroupBox1.Controls.Add(dtp)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker72 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox72 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker71 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox71 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker70 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox70 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker69 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox69 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker68 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox68 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker67 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox67 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker66 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox66 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker65 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox65 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker64 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox64 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker63 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox63 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker62 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox62 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker61 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox61 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker60 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox60 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker59 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox59 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker58 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox58 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker57 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox57 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker56 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox56 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker55 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox55 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker54 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox54 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker53 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox53 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker52 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox52 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker51 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox51 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker50 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox50 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker49 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox49 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker48 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox48 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker47 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox47 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker46 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox46 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker45 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox45 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker44 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox44 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker43 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox43 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker42 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox42 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker41 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox41 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker40 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox40 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker39 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox39 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker38 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox38 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker37 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox37 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker36 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox36 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker35 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox35 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker34 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
End Class
