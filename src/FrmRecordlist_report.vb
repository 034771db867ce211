' Shows a printable local report built from the grid on the FrmRecordList form passed to the
' constructor, and can export the rendered report to Excel or PDF. Loading calls RefreshReport,
' which copies the first six cells of each grid row except the last into a six-column string
' table. It also sends the grid's column headers and several of the source form's control texts as
' report parameters, then binds the table and renders. Both export methods render whatever the
' viewer's LocalReport already holds, so they depend on RefreshReport having set the report path
' and data first. Each method catches its own errors and shows them in a message box.
Imports Microsoft.Reporting.WinForms  '报表控件
Imports System.IO
Imports System.Resources

Public Class FrmRecordlist_report

    ''' <summary>
    ''' Every value in the report is read from this form's controls at refresh time, so the report
    ''' reflects the grid as it is when RefreshReport runs.
    ''' </summary>
    Dim Fc_Form As FrmRecordList '窗体控件；
    ''' <summary>
    ''' Declared without a type, so calls on it are late-bound; only exlExport uses it, for its
    ''' success message.
    ''' </summary>
    Dim rm1 = New ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly())
    ''' <summary>
    ''' 建立打印报表的构架，把子窗体当成里面的参数
    ''' </summary>
    ''' <param name="form"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal form As FrmRecordList) '定义新的构架
        InitializeComponent()
        ' This must be assigned before Load fires, because RefreshReport dereferences Fc_Form.
        Fc_Form = form '把子窗体（FrmRecordList）赋值到这个子窗体的控件里（FrmRecordlist_report）
    End Sub
    Private Sub FrmReport_Records_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshReport()
    End Sub
    ''' <summary>
    ''' 整个表格的内容由子窗体的数据表载入到报表页面
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshReport()
        ' Centres the window on the screen before maximising it.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2    '窗口位置
        Me.WindowState = FormWindowState.Maximized                    '窗口大小
        Dim DtReportRecords1 As New DataTable                      '新建本地表格
        Dim DgvReportRecords As DataGridView = Fc_Form.DataGridView2 '建立控件，等于控件，把子窗体控件赋值到本地控件
        Dim dr_r1 As DataRow
        Me.Text = Fc_Form.Text                                      '本窗体标头等于子窗体标头
        ' Only the second cell of the first row is tested. VB treats a Nothing value as equal to
        ' "", so an unset cell also skips building the report and leaves the viewer unconfigured.
        If DgvReportRecords.Rows(0).Cells(1).Value = "" Then       '商品名称第一项为空则不弹出
        Else
            Try
                ' Column names are never used later; values are placed by index, so column order
                ' must follow the grid's first six columns.
                DtReportRecords1.Columns.Add(New DataColumn("row1", GetType(String))) '新建本地表格的列
                DtReportRecords1.Columns.Add(New DataColumn("row2", GetType(String)))
                DtReportRecords1.Columns.Add(New DataColumn("row3", GetType(String)))
                DtReportRecords1.Columns.Add(New DataColumn("row4", GetType(String)))
                DtReportRecords1.Columns.Add(New DataColumn("row5", GetType(String)))
                DtReportRecords1.Columns.Add(New DataColumn("row6", GetType(String)))
                ' The loop runs i from 1 to Count-1 and reads row i-1, so the last grid row is
                ' never copied. For example, a Count of 5 copies rows 0 to 3, and a Count of 1
                ' copies nothing.
                For i = 1 To DgvReportRecords.Rows.Count - 1     '子窗体的行数
                    dr_r1 = DtReportRecords1.NewRow                '子窗体的行等于 DR_r1
                    dr_r1.Item(0) = DgvReportRecords.Rows(i - 1).Cells(0).Value '写入本地表的第一行的第??列
                    dr_r1.Item(1) = DgvReportRecords.Rows(i - 1).Cells(1).Value
                    dr_r1.Item(2) = DgvReportRecords.Rows(i - 1).Cells(2).Value
                    dr_r1.Item(3) = DgvReportRecords.Rows(i - 1).Cells(3).Value
                    dr_r1.Item(4) = DgvReportRecords.Rows(i - 1).Cells(4).Value
                    dr_r1.Item(5) = DgvReportRecords.Rows(i - 1).Cells(5).Value
                    DtReportRecords1.Rows.Add(dr_r1)               '第一行的值载入到本dr_r1
                Next i

                ' The path must be set before SetParameters, because parameters are checked
                ' against the names declared in the loaded definition.
                Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\Rpt_Records_ens.rdlc" '地址
                Dim rp4 As ReportParameter '表内标题
                ' Each header text becomes a column-title parameter. Setting them one call at a
                ' time has the same effect as a single call with all six.
                rp4 = New ReportParameter("rptc_row1", DgvReportRecords.Columns(0).HeaderText.ToString) '序号
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp4})
                rp4 = New ReportParameter("rptc_row2", DgvReportRecords.Columns(1).HeaderText.ToString)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp4})
                rp4 = New ReportParameter("rptc_row3", DgvReportRecords.Columns(2).HeaderText.ToString)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp4})
                rp4 = New ReportParameter("rptc_row4", DgvReportRecords.Columns(3).HeaderText.ToString)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp4})
                rp4 = New ReportParameter("rptc_row5", DgvReportRecords.Columns(4).HeaderText.ToString)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp4})
                rp4 = New ReportParameter("rptc_row6", DgvReportRecords.Columns(5).HeaderText.ToString)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp4})

                Dim rp1 As ReportParameter   '标题
                ' The heading parameters come from the source form's route combo, its caption,
                ' Label2 and the two date pickers.
                rp1 = New ReportParameter("rptc_txtbox1", Fc_Form.CmbRoute.Text)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp1})
                Dim rp2 As ReportParameter '路线名
                rp2 = New ReportParameter("rptc_txtbox2", Fc_Form.Text)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp2})
                Dim rp3 As ReportParameter '人员
                rp3 = New ReportParameter("rptc_txtbox3", Fc_Form.Label2.Text)
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp3})
                Dim rp5 As ReportParameter '日期
                ' Both dates are formatted year-month-day and joined by a hyphen with spaces on
                ' each side.
                rp5 = New ReportParameter("rptc_txtbox4", Format(Fc_Form.DTPStime.Value, "yyyy-MM-dd") + "   -   " + Format(Fc_Form.DTPEtime.Value, "yyyy-MM-dd"))
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp5})
                Dim rp6 As ReportParameter
                ' A single space is passed here rather than an empty string.
                rp6 = New ReportParameter("rptc_txtbox5", " ")
                Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rp6})

                ' Clearing first stops a data source from an earlier refresh from remaining
                ' attached. The name given must match the dataset name the report definition
                ' expects.
                Me.ReportViewer1.LocalReport.DataSources.Clear()
                Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSetRecords_ens", DtReportRecords1))        '运行更改到报表
                Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
                Me.ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth '测试文本
                Me.ReportViewer1.ZoomPercent = 100
                Me.ReportViewer1.RefreshReport()
            Catch ex As Exception
                ' Both branches are empty, so every exception ends in the same message box.
                If ex.Message = "An error occurred during local report processing." Then
                Else
                End If
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' 导出excel表单，导出的内容正是页面内容
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub exlExport()
        Try
            Dim bytes As Byte()
            Dim file As FileStream
            Dim outFileName, mimeType As String
            Dim encoding As String
            Dim extension As String
            Dim streams() As String
            Dim warnings() As Microsoft.Reporting.WinForms.Warning = Nothing

            ' The Render output arguments are set to Nothing before they are passed by reference.
            streams = Nothing
            mimeType = Nothing
            encoding = Nothing
            extension = Nothing
            outFileName = Nothing

            Using saveFileDialog1 As New SaveFileDialog
                saveFileDialog1.Filter = "Excel|*.xls|ALL|*.*"
                ' Cancelling exits before anything is rendered, and the Using block still disposes
                ' the dialog.
                If saveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                outFileName = saveFileDialog1.FileName
            End Using

            '将报表记录输出
            bytes = Me.ReportViewer1.LocalReport.Render("Excel", Nothing, mimeType, encoding, extension, streams, warnings)

            '输出文件
            file = New FileStream(outFileName, FileMode.Create)
            ' Finally closes the stream even if Write throws; that exception then reaches the
            ' outer Catch. FileMode.Create overwrites any existing file.
            Try
                file.Write(bytes, 0, bytes.Length)
            Finally
                file.Close()
            End Try
            ' The success text is the "str99" string from the FrmMain resources.
            MessageBox.Show(rm1.getstring("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try
    End Sub
    ''' <summary>
    ''' 导出pdf文件，导出的内容正是页面内容
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pdfExport()
        ' This follows the same steps as exlExport but renders in PDF format, so the same reliance
        ' on RefreshReport applies.
        Try
            Dim bytes As Byte()
            Dim file As FileStream
            Dim outFileName, mimeType As String
            Dim encoding As String
            Dim extension As String
            Dim streams() As String
            Dim warnings() As Microsoft.Reporting.WinForms.Warning = Nothing

            streams = Nothing
            mimeType = Nothing
            encoding = Nothing
            extension = Nothing
            outFileName = Nothing
            Using saveFileDialog1 As New SaveFileDialog
                saveFileDialog1.Filter = "Adobe Pdf|*.Pdf|ALL|*.*"

                If saveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                outFileName = saveFileDialog1.FileName
            End Using

            '将报表记录输出
            bytes = Me.ReportViewer1.LocalReport.Render("pdf", Nothing, mimeType, encoding, extension, streams, warnings)

            '输出文件

            file = New FileStream(outFileName, FileMode.Create)
            ' As in exlExport, the stream is closed whether or not Write succeeds.
            Try
                file.Write(bytes, 0, bytes.Length)
            Finally
                file.Close()
            End Try
            ' Unlike the Excel export, this message is fixed English text rather than a resource
            ' string.
            MessageBox.Show("Export successfully", "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try
    End Sub

End Class
