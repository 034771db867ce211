<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm1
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
  Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
  Friend WithEvents UsernameLabel As System.Windows.Forms.Label
  Friend WithEvents PasswordLabel As System.Windows.Forms.Label
  Friend WithEvents TxtUserAccount As System.Windows.Forms.TextBox
  Friend WithEvents TxtPassWord As System.Windows.Forms.TextBox
  Friend WithEvents OK As System.Windows.Forms.Button
  Friend WithEvents Cancel As System.Windows.Forms.Button

  'Windows 窗体设计器所必需的
  Private components As System.ComponentModel.IContainer

  '注意: 以下过程是 Windows 窗体设计器所必需的
  '可以使用 Windows 窗体设计器修改它。  
  '不要使用代码编辑器修改它。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginForm1))
    Me.UsernameLabel = New System.Windows.Forms.Label
    Me.PasswordLabel = New System.Windows.Forms.Label
    Me.TxtUserAccount = New System.Windows.Forms.TextBox
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.TxtPassWord = New System.Windows.Forms.TextBox
    Me.OK = New System.Windows.Forms.Button
    Me.Cancel = New System.Windows.Forms.Button
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    Me.Label1 = New System.Windows.Forms.Label
    Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
    Me.LogoPictureBox = New System.Windows.Forms.PictureBox
    CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'UsernameLabel
    '
    resources.ApplyResources(Me.UsernameLabel, "UsernameLabel")
    Me.UsernameLabel.Name = "UsernameLabel"
    '
    'PasswordLabel
    '
    resources.ApplyResources(Me.PasswordLabel, "PasswordLabel")
    Me.PasswordLabel.Name = "PasswordLabel"
    '
    'TxtUserAccount
    '
    Me.TxtUserAccount.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtUserAccount.ContextMenuStrip = Me.ContextMenuStrip1
    resources.ApplyResources(Me.TxtUserAccount, "TxtUserAccount")
    Me.TxtUserAccount.Name = "TxtUserAccount"
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
    '
    'TxtPassWord
    '
    Me.TxtPassWord.BorderStyle = System.Windows.Forms.BorderStyle.None
    resources.ApplyResources(Me.TxtPassWord, "TxtPassWord")
    Me.TxtPassWord.Name = "TxtPassWord"
    '
    'OK
    '
    Me.OK.BackColor = System.Drawing.SystemColors.Control
    resources.ApplyResources(Me.OK, "OK")
    Me.OK.Name = "OK"
    Me.OK.UseVisualStyleBackColor = False
    '
    'Cancel
    '
    Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    resources.ApplyResources(Me.Cancel, "Cancel")
    Me.Cancel.Name = "Cancel"
    '
    'ImageList1
    '
    Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList1.Images.SetKeyName(0, "friends_group.png")
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'ImageList2
    '
    Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList2.Images.SetKeyName(0, "登陆界面1-小_TW.jpg")
    Me.ImageList2.Images.SetKeyName(1, "登陆界面1-小_chs.jpg")
    Me.ImageList2.Images.SetKeyName(2, "登陆界面1-小-en.jpg")
    '
    'LogoPictureBox
    '
    resources.ApplyResources(Me.LogoPictureBox, "LogoPictureBox")
    Me.LogoPictureBox.Name = "LogoPictureBox"
    Me.LogoPictureBox.TabStop = False
    '
    'LoginForm1
    '
    Me.AcceptButton = Me.OK
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.Cancel
    Me.Controls.Add(Me.Cancel)
    Me.Controls.Add(Me.OK)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.TxtPassWord)
    Me.Controls.Add(Me.TxtUserAccount)
    Me.Controls.Add(Me.UsernameLabel)
    Me.Controls.Add(Me.PasswordLabel)
    Me.Controls.Add(Me.LogoPictureBox)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "LoginForm1"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents ImageList2 As System.Windows.Forms.ImageList

End Class
