' A report window that turns the rows of the owning drop-record form's grid into a local report
' and can save that report as an Excel file. The constructor keeps the owner form, and Load calls
' RefreshReport. RefreshReport copies the first four cells of each grid row into a four-column
' table, passes the column headers, a title and the date range as report parameters, binds the
' table and renders it. exlExport renders whatever local report RefreshReport last set up, so it
' relies on that call having run. Errors from both methods are shown in message boxes rather than
' thrown.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Configuration.ConfigurationSettings
Imports System
Public Class FrmReport_Drop
    Dim Fc_Form As FrmDropRecord
    ''' <summary>
    ''' rm1 supplies the error and export-finished messages, and rm supplies the window title and
    ''' the date caption.
    ''' </summary>
    Dim rm1 = New Resources.ResourceManager("quadano.Frmmain", System.Reflection.Assembly.GetExecutingAssembly) '验证消息资源文件
    Dim rm = New Resources.ResourceManager("quadano.FrmDropRecord", System.Reflection.Assembly.GetExecutingAssembly) '验证消息资源文件

    ''' <summary>
    ''' RefreshReport reads the form passed here for its grid and both date pickers, so it must not
    ''' be Nothing.
    ''' </summary>
    Public Sub New(ByVal form As FrmDropRecord)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Fc_Form = form
    End Sub

    Public Sub RefreshReport()
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized
        '获取辅助报表数据
        Dim dt As DataTable
        dt = New DataTable
        Dim drt As DataRow
        Dim dgv1 = Fc_Form.DataGridView1
        Dim n As Integer
        Dim pa As ReportParameter
        Dim pa1 As ReportParameter
        Dim pa2 As ReportParameter
        Dim pa3 As ReportParameter
        Dim pa4 As ReportParameter
        Dim i As Integer
        Try
            Me.Text = rm.GetString("str0")
            ' On an empty grid the method returns before the report path or data source is set, so
            ' the viewer stays blank and only the title changes.
            If dgv1.RowCount = 0 Then Exit Sub
            ' The names row1 to row4 must match the fields that the report definition expects for
            ' DataSet_Drop. Cells after the fourth are dropped, and a grid with fewer than four
            ' columns throws an error that the Catch shows.
            dt.Columns.Add(New DataColumn("row1", GetType(String)))
            dt.Columns.Add(New DataColumn("row2", GetType(String)))
            dt.Columns.Add(New DataColumn("row3", GetType(String)))
            dt.Columns.Add(New DataColumn("row4", GetType(String)))
            n = dgv1.Rows.Count
            ' The loop counts from 1 and reads row i-1, so three grid rows copy indexes 0, 1 and
            ' 2.
            For i = 1 To n
                drt = dt.NewRow()
                drt(0) = dgv1.Rows(i - 1).Cells(0).Value
                drt(1) = dgv1.Rows(i - 1).Cells(1).Value
                drt(2) = dgv1.Rows(i - 1).Cells(2).Value
                drt(3) = dgv1.Rows(i - 1).Cells(3).Value
                dt.Rows.Add(drt)
            Next i
            ' The path is set before any parameter because the parameters are checked against this
            ' definition.
            ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\Rpt_Drop.rdlc"
            ' Each header goes into the parameter with the same name as its data column, so the
            ' report headings follow the grid's header text.
            pa4 = New ReportParameter("row1", dgv1.Columns(0).HeaderText.ToString())
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa4})
            pa1 = New ReportParameter("row2", dgv1.Columns(1).HeaderText.ToString())
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa1})
            pa2 = New ReportParameter("row3", dgv1.Columns(2).HeaderText.ToString())
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa2})
            pa3 = New ReportParameter("row4", dgv1.Columns(3).HeaderText.ToString())
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa3})

            pa = New ReportParameter("rptc_txtbox1", rm.GetString("str0").ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa})
            ' The caption is a resource prefix followed by both picker dates as yyyy-MM-dd, joined
            ' by " - ".
            pa = New ReportParameter("rptc_txtbox3", rm.GetString("str41").ToString + Format(Fc_Form.DTPStime.Value, "yyyy-MM-dd") + " - " + Format(Fc_Form.DTPEtime.Value, "yyyy-MM-dd"))
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa})
            pa = New ReportParameter("rptc_txtbox2", " ")
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa})
            ' The sources are cleared first so that a second refresh does not leave an older table
            ' bound.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSet_Drop", dt))
            Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            Me.ReportViewer1.ZoomMode = ZoomMode.PageWidth
            Me.ReportViewer1.ZoomPercent = 100
            Me.ReportViewer1.RefreshReport()

        Catch ex As Exception
            ' This test compares the exact message text, so only this local-processing failure
            ' offers to open a web page; every other error just shows its message.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.GetString("str91").ToString + "‘Microsoft .NET Framework v2.0 SP1’，" + rm1.GetString("str92").ToString, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel, "") = MsgBoxResult.Ok Then
                    System.Diagnostics.Process.Start("http://pan.baidu.com/s/17B0To")
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
            End If
        End Try
    End Sub

    Public Sub exlExport()
        Dim warnings() As Microsoft.Reporting.WinForms.Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Try
            Dim saveDialog As New System.Windows.Forms.SaveFileDialog
            Dim exportDir As String = Nothing
            Try
                saveDialog.Filter = "Excel|*.xls|ALL|*.*"
                If saveDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                exportDir = saveDialog.FileName
            Finally
                If Not saveDialog Is Nothing Then
                    CType(saveDialog, System.IDisposable).Dispose()
                End If
            End Try
            ' If no report has been loaded, this render fails and the outer Catch shows the
            ' message.
            Dim bytes As [Byte]() = Me.ReportViewer1.LocalReport.Render("Excel", Nothing, mimeType, encoding, extension, streamids, warnings)
            ' FileMode.Create overwrites any existing file with the chosen name.
            Using fs As New FileStream(exportDir, FileMode.Create)
                fs.Write(bytes, 0, bytes.Length)
            End Using
            MessageBox.Show(rm1.GetString("str99"), "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")

        End Try
    End Sub


    Private Sub FrmReport_Drop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshReport()
    End Sub
End Class
