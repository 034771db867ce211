' Fills the main window's visible captions with localized strings from rm, then lets the Agency
' setting replace parts of the branding. LoadLanguage reads GuestLtd, Agency and Language from the
' system section of myconfig.xml through ConnDB.GetConfigInfo. It first captions the toolbar,
' menus and status strip, then runs the agency branch, which may overwrite the title, status text
' and images. The labels, buttons and remaining menus are captioned afterwards, so the branch
' never changes them. The method only assigns properties from rm and the configuration, so each
' call sets the captions again from rm's current strings.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Public Sub LoadLanguage()
        Dim sstr As String = ""
        Dim strGuestLtd As String = ConnDB.GetConfigInfo("system", "GuestLtd", sstr, "myconfig.xml")

        ' An empty GuestLtd leaves the title as the plain str0 text. Otherwise the value is
        ' appended after two spaces and a dash, so a value X gives the str0 text followed by "  --
        ' X".
        If strGuestLtd <> "" Then
            strGuestLtd = "  -- " + strGuestLtd
        End If

        Me.Text = rm.GetString("str0") & strGuestLtd

        ' Each toolbar button uses the same resource key as its matching menu item below (str1 to
        ' str5, str7, str8), so one resource entry relabels both.
        tsBtnDownData.Text = rm.GetString("str1")
        tsBtnDeviceGL.Text = rm.GetString("str2")
        tsBtnAddcardGL.Text = rm.GetString("str3")
        tsBtnPmanGL.Text = rm.GetString("str4")
        tsBtnRouteGL.Text = rm.GetString("str5")
        tsBtnPlanGL.Text = rm.GetString("str7")
        tsBtnReport.Text = rm.GetString("str8")
        tsBtnHelp.Text = rm.GetString("str9")
        tsBtnClose.Text = rm.GetString("str10")

        无顺序统计ToolStripMenuItem.Text = rm.GetString("str11")
        统计结果明细表ToolStripMenuItem.Text = rm.GetString("str12")
        统计汇总表ToolStripMenuItem1.Text = rm.GetString("str13")
        按次统计汇总表ToolStripMenuItem1.Text = rm.GetString("str14")
        系统ToolStripMenuItem.Text = rm.GetString("str15")
        系统设置ToolStripMenuItem.Text = rm.GetString("str16")
        数据库设置ToolStripMenuItem.Text = rm.GetString("str17")
        备份数据库ToolStripMenuItem.Text = rm.GetString("str18")
        清除过期数据ToolStripMenuItem.Text = rm.GetString("str19")
        初始化系统ToolStripMenuItem.Text = rm.GetString("str20")
        登陆用户设置ToolStripMenuItem.Text = rm.GetString("str21")
        维护设置ToolStripMenuItem.Text = rm.GetString("str22")
        采集巡更数据ToolStripMenuItem.Text = rm.GetString("str1")
        巡更棒管理ToolStripMenuItem.Text = rm.GetString("str2")
        地点钮管理ToolStripMenuItem.Text = rm.GetString("str3")
        人员钮管理ToolStripMenuItem.Text = rm.GetString("str4")
        线路设置ToolStripMenuItem.Text = rm.GetString("str5")
        计划设置ToolStripMenuItem.Text = rm.GetString("str7")
        报表统计ToolStripMenuItem.Text = rm.GetString("str8") & "(&R)"
        无顺序统计ToolStripMenuItem1.Text = rm.GetString("str11")
        有顺序统计ToolStripMenuItem1.Text = rm.GetString("str12")
        统计汇总表ToolStripMenuItem.Text = rm.GetString("str13")
        按次统计汇总表ToolStripMenuItem.Text = rm.GetString("str14")
        ToolStripMenuItem1.Text = rm.GetString("str23")
        测试设备连接状态ToolStripMenuItem.Text = rm.GetString("str24")

        窗体ToolStripMenuItem.Text = rm.GetString("str25")
        隐藏导航条ToolStripMenuItem.Text = rm.GetString("str26")
        显示导航条ToolStripMenuItem.Text = rm.GetString("str27")

        关于ToolStripMenuItem.Text = rm.GetString("str28")
        关于本系统ToolStripMenuItem.Text = rm.GetString("str29")
        退出本系统ToolStripMenuItem.Text = rm.GetString("str30")
        语言选择ToolStripMenuItem.Text = rm.GetString("str48")
        中文ToolStripMenuItem.Text = rm.GetString("str49")
        繁体ToolStripMenuItem.Text = rm.GetString("str50")
        EnglishToolStripMenuItem.Text = rm.GetString("str51")

        ' Status strip slots are addressed by position, and slots 2 and 4 get no text here. If the
        ' strip's items are reordered, these captions land in the wrong slots. Slot 6 first shows
        ' today's date as a four-digit year, month and day, but some agency branches overwrite it
        ' with fixed text.
        StatusStrip1.Items(0).Text = rm.GetString("str31")
        StatusStrip1.Items(1).Text = rm.GetString("str32")
        StatusStrip1.Items(3).Text = rm.GetString("str33")
        StatusStrip1.Items(5).Text = rm.GetString("str34")
        StatusStrip1.Items(6).Text = Format(Now(), "yyyy-MM-dd")
        StatusStrip1.Items(7).Text = rm.GetString("str36")

        ' Agency and Language are read once and matched only by exact string equality. Any Agency
        ' that matches no listed value falls through to the final Else.
        Dim szAgency As String = ConnDB.GetConfigInfo("system", "Agency", sstr, "myconfig.xml")
        Dim language As String = ConnDB.GetConfigInfo("system", "Language", sstr, "myconfig.xml")

        ' Several agency values have empty branches, so they keep the rm captions and leave both
        ' background images unchanged.
        If szAgency = "Beltevio" Then
        ElseIf szAgency = "welnono" Then
            If (language = "en-US") Then
                ' Image.FromFile throws if the bitmap is not in the application's startup folder.
                ' It also keeps the file locked while the image is in use.
                Dim backpath As String = Application.StartupPath + "\MainBackGround.bmp"
                Me.BackgroundImage = Image.FromFile(backpath)
            End If
        ElseIf szAgency = "evriria" Then
            ' For this agency, zh-CN and zh-TW replace the title, status slots 5 and 6 and
            ' ToolStripStatusLabel1 with fixed text, ignoring rm. zh-CN sets the form background,
            ' while zh-TW sets PictureBox1. Any other language changes only slot 5.
            If (language = "zh-CN") Then
                StatusStrip1.Items(5).Text = "  示例公司  "
                Me.Text = "智能巡更巡检管理系統 V4.5 正式版"
                ToolStripStatusLabel1.Text = "智能巡更巡检管理系統 V4.5 正式版"
                StatusStrip1.Items(6).Text = " 服务QQ: 1000 00000"
                Me.BackgroundImage = My.Resources.MainBackGround_s
            ElseIf (language = "zh-TW") Then
                StatusStrip1.Items(5).Text = "  示例公司  "
                Me.Text = "巡更管理系統 V4.5 正式版"
                ToolStripStatusLabel1.Text = "巡更管理系統 V4.5 正式版"
                StatusStrip1.Items(6).Text = " 服务热线: 010-00000000"
                PictureBox1.Image = My.Resources.MainBackGround_s

            Else
                StatusStrip1.Items(5).Text = "  Example Company  "
            End If
        ElseIf szAgency = "ellatro" Then
            ' This branch does not check Language, so its fixed text replaces the rm captions in
            ' every language.
            StatusStrip1.Items(5).Text = "  示例代理A  "
            Me.Text = "智能巡更巡检管理系统V5.5"
            ToolStripStatusLabel1.Text = "智能巡更巡检管理系统V5.5"

            StatusStrip1.Items(6).Text = " 服务电话: 13800000000"
            PictureBox1.Image = My.Resources.MainBackGround_zx
        ElseIf szAgency = "branovik" Then
        ElseIf szAgency = "garlalin" Then
        ElseIf szAgency = "dorvelor" Then

        ElseIf szAgency = "drarilia" Then
            ' Besides the fixed branding, this branch hides the language-selection menu, so no
            ' other language can be picked from this form.
            StatusStrip1.Items(5).Text = "  示例B巡更管理系统X9"
            Me.Text = "示例B巡更管理系统X9"
            ToolStripStatusLabel1.Text = "示例B巡更管理系统X9"

            StatusStrip1.Items(6).Text = " 服务热线: 022-00000000 13300000000 "
            Me.BackgroundImage = My.Resources.MainBackGround

            语言选择ToolStripMenuItem.Visible = False
        ElseIf szAgency = "belrizo" Then

        ElseIf szAgency = "zenvelin" Then
            If (language = "zh-CN") Then
                ' Prefixes the title already built from str0, including any GuestLtd suffix, and
                ' copies the result to the status label and slot 5. With zh-TW or any other
                ' language the rm title stays as it is.
                Me.Text = "示例C" + Me.Text
                ToolStripStatusLabel1.Text = Me.Text
                StatusStrip1.Items(5).Text = Me.Text
            ElseIf (language = "zh-TW") Then

            End If
            ' The image and the hidden language menu apply to this agency whatever the language
            ' is.
            PictureBox1.Image = My.Resources.MainBackGround_zx
            语言选择ToolStripMenuItem.Visible = False

        ElseIf szAgency = "Syronor" Then
        ElseIf szAgency = "lorrerel" Then
        Else
            ' Only agency values not listed above reach this default, which sets PictureBox1 and
            ' keeps every rm caption.
            PictureBox1.Image = My.Resources.MainBackGround_zx

        End If

        ' From here on every assignment comes after the agency branch, so branding never
        ' overwrites these captions. Later on, 报表统计ToolStripMenuItem receives str98, which
        ' replaces the str8 caption with its "(&R)" suffix set above.
        Label10.Text = rm.GetString("str70")
        Label21.Text = rm.GetString("str71")
        Label22.Text = rm.GetString("str72")

        Label14.Text = rm.GetString("str73")
        Label13.Text = rm.GetString("str74")
        Label12.Text = rm.GetString("str75")
        Label20.Text = rm.GetString("str76")

        Label17.Text = rm.GetString("str77")
        Label1.Text = rm.GetString("str78")
        Label16.Text = rm.GetString("str79")

        Label4.Text = rm.GetString("str80")
        Label19.Text = rm.GetString("str81")

        Label2.Text = rm.GetString("str82")
        Label9.Text = rm.GetString("str83")

        Label5.Text = rm.GetString("str11")
        Label6.Text = rm.GetString("str12")
        Label7.Text = rm.GetString("str13")
        Label8.Text = rm.GetString("str14")

        Button6.Text = rm.GetString("str3")
        Button9.Text = rm.GetString("str2")
        Button8.Text = rm.GetString("str4")
        Button7.Text = rm.GetString("str7")

        Button1.Text = rm.GetString("str1")
        Button2.Text = rm.GetString("str8")

        ' ToolStripButton5 uses str89 for both its text and its tooltip, and 统计汇总ToolStripMenuItem
        ' below shares that key.
        ToolStripButton3.Text = rm.GetString("str86")
        ToolStripButton1.Text = rm.GetString("str87")
        ToolStripButton4.Text = rm.GetString("str88")
        ToolStripButton5.Text = rm.GetString("str89")
        ToolStripButton5.ToolTipText = rm.GetString("str89")


        隐藏向导ToolStripMenuItem.Text = rm.GetString("str84")
        显示向导ToolStripMenuItem.Text = rm.GetString("str85")

        压缩数据库ToolStripMenuItem.Text = rm.GetString("str96")

        报表统计ToolStripMenuItem.Text = rm.GetString("str98")
        巡检记录ToolStripMenuItem.Text = rm.GetString("str86")
        计划考核ToolStripMenuItem.Text = rm.GetString("str87")
        统计汇总ToolStripMenuItem.Text = rm.GetString("str89")
        跌落撞击查询ToolStripMenuItem.Text = rm.GetString("str100")
        跌落撞击查询ToolStripMenuItem1.Text = rm.GetString("str101")
    End Sub


End Class
