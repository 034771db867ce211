' Loads records from a device over a serial COM port into a grid. On load it sets the UI culture
' from myconfig.xml, fills captions and grid columns through rm.getstring, checks that the route
' table has rows, and restores the port, cmboxXinghao text and AutoDel choice from the same file.
' Button1 finds the port, keeps it as "COMn" in usbport.Tag and n in usbport.Text, then picks the
' V3 or older download path by Firmware. The V3 path gathers the total count, device number and
' optional already-read count, then hands that range to ReadCRD.
Imports System.Threading
Imports System.Globalization
Partial Public Class FrmDownData
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnSetTime As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmboxXinghao As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRecordNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDeviceNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents usbport As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents check1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Record count from the older download path, copied into txtRecordNumber after downData_md_xt
    ''' returns.
    ''' </summary>
    Dim recordNumj As Long

    Private Sub FrmDownData_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Focus goes back to FrmMain before this form is disposed.
        FrmMain.Focus()
        Me.Dispose()
    End Sub

    Private Sub FrmDownData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim str As String
        Dim Autodel As String
        Dim Language As String
        ' Centers the form on the screen, e.g. a screen height of 1080 and a form height of 400
        ' give Top = 340.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        Language = ""
        str = ConnDB.GetConfigInfo("system", "Language", Language, "myconfig.xml")
        ' The culture is set before any rm.getstring call below, so captions and column headers
        ' are looked up under the configured language.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(str)
        Me.Text = rm.getstring("str0")

        GroupBox1.Text = rm.getstring("str1")
        Label1.Text = rm.getstring("str2")
        Button1.Text = rm.getstring("str3")
        btnSetTime.Text = rm.getstring("str4")
        Button4.Text = rm.getstring("str5")
        Button2.Text = rm.getstring("str6")

        Label3.Text = rm.getstring("str7")
        Label4.Text = rm.getstring("str8")
        Button3.Text = rm.getstring("str36")
        check1.Text = rm.getstring("str39")

        Button7.Text = rm.getstring("str41")
        Button8.Text = rm.getstring("str43")
        CheckBox1.Text = rm.getstring("str44")
        Label8.Text = rm.getstring("str45")
        Call isRoute()
        DataGridView1.RowHeadersWidth = 20

        DataGridView1.Columns.Add("1", rm.getstring("str9"))
        DataGridView1.Columns.Add("2", rm.getstring("str10"))
        DataGridView1.Columns.Add("3", rm.getstring("str11"))
        DataGridView1.Columns.Add("4", rm.getstring("str12"))

        DataGridView1.Columns.Add("5", rm.getstring("str13"))
        DataGridView1.Columns.Add("6", rm.getstring("str14"))
        DataGridView1.Columns.Add("7", "Rid")
        DataGridView1.Columns(0).Width = 40
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).Width = 90
        DataGridView1.Columns(3).Width = 130
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).Width = 80
        ' Column index 6 ("Rid") is hidden and not shown to the user.
        DataGridView1.Columns(6).Visible = False


        Dim Agency As String
        Agency = ConnDB.GetConfigInfo("system", "Agency", Language, "myconfig.xml")
        If Agency = "Beltevio" Then
            With Me.cmboxXinghao
                .Items.Clear()
                .Items.Add("CH-300")
                .Items.Add("CH-400")
                .Items.Add("CH-500")
                .Text = "CH-300"
            End With
        End If
        usbport.Text = ConnDB.GetConfigInfo("system", "USBPort", Language, "myconfig.xml")
        ' Rebuilds the full port name from the stored number, e.g. "3" becomes Tag "COM3".
        If usbport.Text <> "" Then usbport.Tag = "COM" & usbport.Text
        ' The saved value replaces any default text set on cmboxXinghao above.
        Me.cmboxXinghao.Text = ConnDB.GetConfigInfo("system", "Evriria", Language, "myconfig.xml")

        Call loadQuanxian()
        Autodel = ConnDB.GetConfigInfo("system", "AutoDel", Language, "myconfig.xml")

        ' Only the exact value "1" checks check1; any other value leaves it unchecked.
        If Autodel = "1" Then
            check1.Checked = True
        Else
            check1.Checked = False
        End If
        Exit Sub
err:
        MsgBox(Err.Description, 48, rm.getstring("str15"))
    End Sub
    Sub loadQuanxian()

        ' btnSetTime, Button4 and Button2 are usable only while ConnDB.myMachConnect is True.
        If ConnDB.myMachConnect = True Then
            Me.btnSetTime.Enabled = True
            Me.Button4.Enabled = True
            Me.Button2.Enabled = True
        Else
            Me.btnSetTime.Enabled = False
            Me.Button4.Enabled = False
            Me.Button2.Enabled = False
        End If
    End Sub
    Sub isRoute()
        Dim rs As New ADODB.Recordset
        Dim sql As String
        sql = "select * from route"
        ' Opens a keyset cursor (1) with read-only locking (1), so RecordCount gives a real count
        ' for the emptiness test.
        rs.Open(sql, ConnDB.conn, 1, 1)
        If rs.RecordCount = 0 Then
            rs.Close()
            MsgBox(rm.getstring("str16"), 48, rm.getstring("str15"))
            Dim fr As New FrmRoute
            ' When the route table is empty, FrmRoute opens modally, so form loading waits until
            ' it is closed.
            fr.ShowDialog()
        Else
            rs.Close()
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim port As New IO.Ports.SerialPort
        Dim portStr As String
        txtDeviceNumber.Text = ""
        txtRecordNumber.Text = ""
        ' The form stays disabled while the port is found and data is read, and is re-enabled on
        ' both the no-port exit and the normal end.
        Me.Enabled = False
        portStr = GetDevicePort(port)
        ' Errors after this point are skipped, so execution still reaches the lines that re-enable
        ' the form.
        On Error Resume Next
        If portStr = "" Then
            MessageBox.Show(rm.getstring("str18"), rm.getstring("str15"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' With no port found, Windows Device Manager is opened.
            Process.Start("devmgmt.msc")
            Me.Enabled = True
            Exit Sub
        End If
        usbport.Tag = portStr '用.TAG来保存COM信息。
        ' Mid from the 4th character strips "COM", e.g. "COM5" gives "5".
        usbport.Text = Mid(portStr, 4)
        DataGridView1.Rows.Clear()
        ' Only Firmware "V3" passes the port to its reader; every other value uses downData_md_xt
        ' and the recordNumj field.
        If Firmware = "V3" Then
            downData_md_xt_V3(portStr)
        Else
            downData_md_xt()
            txtRecordNumber.Text = recordNumj
        End If

        Me.Enabled = True
        Label7.Visible = False
    End Sub

#Region "考勤机通讯程序"

    ''' <summary>
    ''' Reads the total from RfCountV3 and the device number, then hands ReadCRD the range from
    ''' hasReadCount up to recordNumber.
    ''' </summary>
    Sub downData_md_xt_V3(ByVal port As String)
        Dim deviceNumber As String
        Dim hasReadCount As Long '已读记录数
        Dim recordNumber As Long '记录总数
        hasReadCount = 0
        recordNumber = RfCountV3
        deviceNumber = GetDeviceNO(port)
        txtDeviceNumber.Text = deviceNumber
        txtRecordNumber.Text = recordNumber
        If CheckBox1.Checked = True Then
            hasReadCount = GetCompletedCountV3(port)
            ' Shows how many records remain, e.g. 120 total with 100 already read shows 20.
            TextBox3.Text = recordNumber - hasReadCount
        Else
            ' With CheckBox1 off, reading starts from the first record.
            hasReadCount = 0
        End If

        ' A negative count from GetCompletedCountV3 shows the str18 message instead of reading.
        If hasReadCount >= 0 Then
            ReadCRD(hasReadCount, recordNumber, port, deviceNumber)

        Else
            MsgBox(rm.getstring("str18"))

        End If
    End Sub

#End Region
End Class
