' Shows the owning download-data form's grid as a local RDLC report and can export that report to
' an Excel file. The constructor keeps the owning form. The Load handler calls RefreshReport,
' which copies the first five grid columns into a string DataTable, passes headers and label text
' as report parameters, and binds the table. exlExport renders whatever report the viewer
' currently holds, so it relies on RefreshReport having loaded one.
Imports Microsoft.Reporting.WinForms

Public Class FrmReport_DownData
    ''' <summary>
    ''' Owning form whose grid, label and record-number box supply every value in the report; set
    ''' only by the constructor.
    ''' </summary>
    Private Fc_Form As FrmDownData

    Public Sub New(ByVal form As FrmDownData)
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form
    End Sub
    ''' <summary>
    ''' Looks up localized strings by key from the main form's resources, for the window title,
    ''' report title and message texts.
    ''' </summary>
    Dim rm1 As Object = New Resources.ResourceManager("quadano.Frmmain", System.Reflection.Assembly.GetExecutingAssembly)
    Public Sub RefreshReport()
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized
        Dim dr As DataRow
        Dim MydataDataSet1 As New DataTable
        Dim dt_printdata As DataGridView = Fc_Form.DataGridView1
        Dim len1 As Integer
        Try
            '--获取参数----------------------------------------
            Me.Text = rm1.GetString("str86").ToString
            ' With an empty grid, no report path or data source is ever set, so the viewer stays
            ' blank.
            If dt_printdata.RowCount = 0 Then Exit Sub

            ' These five column names have to match the fields of the report's DataSet_downdata
            ' dataset. Every value is stored as a string.
            MydataDataSet1.Columns.Add(New DataColumn("row1", GetType(String)))
            MydataDataSet1.Columns.Add(New DataColumn("row2", GetType(String)))
            MydataDataSet1.Columns.Add(New DataColumn("row3", GetType(String)))
            MydataDataSet1.Columns.Add(New DataColumn("row4", GetType(String)))
            MydataDataSet1.Columns.Add(New DataColumn("row5", GetType(String)))

            len1 = dt_printdata.Rows.Count
            ' The counter runs from 1, so each grid row is read at i - 1. For example, three rows
            ' give i = 1..3, which reads rows 0..2.
            For i As Integer = 1 To len1
                dr = MydataDataSet1.NewRow
                dr.Item(0) = dt_printdata.Rows(i - 1).Cells(0).Value
                dr.Item(1) = dt_printdata.Rows(i - 1).Cells(1).Value
                dr.Item(2) = dt_printdata.Rows(i - 1).Cells(2).Value
                dr.Item(3) = dt_printdata.Rows(i - 1).Cells(3).Value
                dr.Item(4) = dt_printdata.Rows(i - 1).Cells(4).Value
                MydataDataSet1.Rows.Add(dr)
            Next
            ' The report definition is loaded from the Reports folder next to the executable.
            ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\Rpt_downdata.rdlc"
            '-----------------------------
            Dim comboname As New ReportParameter("row1", dt_printdata.Columns(0).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {comboname})

            Dim comboname1 As New ReportParameter("row2", dt_printdata.Columns(1).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {comboname1})

            Dim comboname2 As New ReportParameter("row3", dt_printdata.Columns(2).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {comboname2})

            Dim comboname3 As New ReportParameter("row4", dt_printdata.Columns(3).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {comboname3})

            Dim comboname4 As New ReportParameter("row5", dt_printdata.Columns(4).HeaderText.ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {comboname4})
            '-----------------------------------


            Dim ReportParameter1 As New ReportParameter("rptc_txtbox1", rm1.GetString("str86").ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {ReportParameter1})


            ' The label text and record number are joined with no separator.
            Dim ReportParameter3 As New ReportParameter("rptc_txtbox3", Fc_Form.Label4.Text & Fc_Form.txtRecordNumber.Text)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {ReportParameter3})

            ' Joins the sixth column's header and the first row's sixth cell with a colon, so
            ' header "X" and value "5" give "X:5". Only row 0's value appears.
            Dim ReportParameter2 As New ReportParameter("rptc_txtbox2", Fc_Form.DataGridView1.Columns(5).HeaderText.ToString & ":" & _
                                               Fc_Form.DataGridView1.Rows(0).Cells(5).Value.ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {ReportParameter2})

            ' Clearing first means a repeated refresh does not stack extra data sources on the
            ' report.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet_downdata", MydataDataSet1))
            ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth

            ReportViewer1.ZoomPercent = 100
            ReportViewer1.RefreshReport()
        Catch ex As Exception
            ' Matches the exception text exactly. On a match it offers, via OK/Cancel, to open a
            ' download page for the named .NET Framework runtime. Any other error just shows its
            ' message.
            If ex.Message = "An error occurred during local report processing." Then
                If MsgBox(rm1.GetString("str91").ToString & "‘Microsoft .NET Framework v2.0 SP1’，" & rm1.GetString("str92").ToString, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "") = MsgBoxResult.Ok Then
                    Process.Start("http://pan.baidu.com/s/17B0To")
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End If
        End Try
    End Sub
    Public Sub exlExport()
        Try
            '*写到excel类型  
            Dim rpWarnings As Microsoft.Reporting.WinForms.Warning() = Nothing
            Dim strEncoding As String = Nothing
            Dim strMimeType As String = Nothing
            Dim mstrFileExtension As String = Nothing
            Dim streamIds As String() = Nothing '串流数(据)集合 
            ' ''选择导出后文件存储路径 

            Dim ObjSFD As SaveFileDialog
            Dim mstrPath_strRowCirculMS As String = Nothing

            ObjSFD = New SaveFileDialog
            ' The Finally disposes the dialog on both paths, after Exit Sub on Cancel and after a
            ' file name is taken.
            Try
                ObjSFD.Filter = "Excel|*.xls|ALL|*.*"
                '--------------------
                Dim dlgResult As DialogResult
                dlgResult = ObjSFD.ShowDialog
                If dlgResult = DialogResult.Cancel Then
                    Exit Sub
                End If
                mstrPath_strRowCirculMS = ObjSFD.FileName '文件保存路径

            Finally
                If Not ObjSFD Is Nothing Then ObjSFD.Dispose()

            End Try

            ' The "Excel" format returns the whole workbook as one byte array. The ByRef arguments
            ' receive the MIME type, encoding, extension, stream ids and warnings, which are not
            ' used afterwards.
            Dim bytes As Byte() = ReportViewer1.LocalReport.Render("Excel", Nothing, strMimeType, strEncoding, mstrFileExtension, streamIds, rpWarnings)
            ' FileMode.Create replaces any existing file at the chosen path.
            Using fs As New System.IO.FileStream(mstrPath_strRowCirculMS, System.IO.FileMode.Create)
                fs.Write(bytes, 0, bytes.Length)
            End Using
            MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            ' A failure in rendering or writing is shown as a message, not rethrown.
            MessageBox.Show(ex.Message, "Info")
        End Try
    End Sub

    Private Sub FrmReport_DownData_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The report is rebuilt from the grid each time the form loads.
        Call RefreshReport()
    End Sub
End Class
