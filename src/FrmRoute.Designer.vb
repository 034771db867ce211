<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRoute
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRoute))
        Me.TreeViewRoute = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TreeViewAddr = New System.Windows.Forms.TreeView()
        Me.TreeViewKXcard = New System.Windows.Forms.TreeView()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnLeft = New System.Windows.Forms.Button()
        Me.btnDellroute = New System.Windows.Forms.Button()
        Me.btnRouteNameGM = New System.Windows.Forms.Button()
        Me.btnAddRoute = New System.Windows.Forms.Button()
        Me.SuspendLayout()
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
        Me.ImageList1.Images.SetKeyName(1, "下载1.png")
        Me.ImageList1.Images.SetKeyName(2, "radio-button_on.png")
        Me.ImageList1.Images.SetKeyName(3, "help.png")
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TreeViewAddr
        '
        Me.TreeViewAddr.CheckBoxes = True
        resources.ApplyResources(Me.TreeViewAddr, "TreeViewAddr")
        Me.TreeViewAddr.ImageList = Me.ImageList1
        Me.TreeViewAddr.Name = "TreeViewAddr"
        '
        'TreeViewKXcard
        '
        Me.TreeViewKXcard.CheckBoxes = True
        resources.ApplyResources(Me.TreeViewKXcard, "TreeViewKXcard")
        Me.TreeViewKXcard.ImageList = Me.ImageList1
        Me.TreeViewKXcard.Name = "TreeViewKXcard"
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnRight
        '
        resources.ApplyResources(Me.btnRight, "btnRight")
        Me.btnRight.Image = My.Resources.Resources.sign_in
        Me.btnRight.Name = "btnRight"
        Me.btnRight.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnLeft
        '
        resources.ApplyResources(Me.btnLeft, "btnLeft")
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.UseVisualStyleBackColor = True
        '
        'btnDellroute
        '
        resources.ApplyResources(Me.btnDellroute, "btnDellroute")
        Me.btnDellroute.Name = "btnDellroute"
        Me.btnDellroute.UseVisualStyleBackColor = True
        '
        'btnRouteNameGM
        '
        resources.ApplyResources(Me.btnRouteNameGM, "btnRouteNameGM")
        Me.btnRouteNameGM.Name = "btnRouteNameGM"
        Me.btnRouteNameGM.UseVisualStyleBackColor = True
        '
        'btnAddRoute
        '
        resources.ApplyResources(Me.btnAddRoute, "btnAddRoute")
        Me.btnAddRoute.Name = "btnAddRoute"
        Me.btnAddRoute.UseVisualStyleBackColor = True
        '
        'FrmRoute
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeViewKXcard)
        Me.Controls.Add(Me.TreeViewAddr)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.btnDellroute)
        Me.Controls.Add(Me.btnRouteNameGM)
        Me.Controls.Add(Me.btnAddRoute)
        Me.Controls.Add(Me.TreeViewRoute)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmRoute"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeViewRoute As System.Windows.Forms.TreeView
    Friend WithEvents btnAddRoute As System.Windows.Forms.Button
    Friend WithEvents btnRouteNameGM As System.Windows.Forms.Button
    Friend WithEvents btnDellroute As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TreeViewAddr As System.Windows.Forms.TreeView
    Friend WithEvents TreeViewKXcard As System.Windows.Forms.TreeView
End Class
