''' <summary>
''' Shows a local report built from the grid on the form passed to the constructor. On Load, the
''' first eight cells of each grid row are copied into an eight-column DataTable. The grid's first
''' eight column headers, the route combo text and the source form's title become report parameters.
''' The table is then bound as the report's data source and the report is rendered. Nothing is
''' rendered when the first row's second cell is empty, and report errors are shown in message
''' boxes.
''' </summary>
Public Class FrmReport_Records
    ''' <summary>
    ''' Load reads the grid, the route combo and the caption from this form, so it must be set by
    ''' the constructor before the form is shown.
    ''' </summary>
    Dim Fc_Form As FrmXCjgCx
    Sub New(ByVal form As FrmXCjgCx)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form
    End Sub
    Private Sub FrmReport_Records_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The centred position is the normal-state bounds, which is where the window returns when
        ' the maximized state set next is restored.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized
        Dim objdatatable As New DataTable
        Dim Fc_Form_Dgv As DataGridView = Fc_Form.DataGridView1
        Dim countr As Integer
        Dim row As DataRow
        Dim i As Integer
        Dim pn01 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn02 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn03 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn04 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn05 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn06 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn07 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn08 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn09 As Microsoft.Reporting.WinForms.ReportParameter
        Dim pn10 As Microsoft.Reporting.WinForms.ReportParameter
        Me.Text = Fc_Form.Text
        ' With late-bound comparison a Nothing cell also equals an empty string, so either case
        ' leaves the viewer empty. This check sits outside the Try, so a grid with no rows is not
        ' handled by the Catch below.
        If Fc_Form_Dgv.Rows(0).Cells(1).Value = "" Then
        Else
            Try
                ' The column names and their order must match the fields of the report dataset,
                ' because the values are assigned by position, row(0) to row(7).
                objdatatable.Columns.Add(New DataColumn("row1", GetType(String)))
                objdatatable.Columns.Add(New DataColumn("row2", GetType(String)))
                objdatatable.Columns.Add(New DataColumn("row3", GetType(String)))
                objdatatable.Columns.Add(New DataColumn("row4", GetType(String)))
                objdatatable.Columns.Add(New DataColumn("row5", GetType(String)))
                objdatatable.Columns.Add(New DataColumn("row6", GetType(String)))
                objdatatable.Columns.Add(New DataColumn("row7", GetType(String)))
                objdatatable.Columns.Add(New DataColumn("row8", GetType(String)))
                countr = Fc_Form_Dgv.Rows.Count
                ' The last grid row is never copied. For example, a grid reporting 5 rows copies
                ' rows 0 to 3, because i runs from 1 to 4 and reads Rows(i - 1). The grid needs at
                ' least eight columns, or Cells(7) throws and the Catch shows the message.
                For i = 1 To countr - 1
                    row = objdatatable.NewRow()
                    row(0) = Fc_Form_Dgv.Rows(i - 1).Cells(0).Value
                    row(1) = Fc_Form_Dgv.Rows(i - 1).Cells(1).Value
                    row(2) = Fc_Form_Dgv.Rows(i - 1).Cells(2).Value
                    row(3) = Fc_Form_Dgv.Rows(i - 1).Cells(3).Value
                    row(4) = Fc_Form_Dgv.Rows(i - 1).Cells(4).Value
                    row(5) = Fc_Form_Dgv.Rows(i - 1).Cells(5).Value
                    row(6) = Fc_Form_Dgv.Rows(i - 1).Cells(6).Value
                    row(7) = Fc_Form_Dgv.Rows(i - 1).Cells(7).Value
                    objdatatable.Rows.Add(row)
                Next
                ' The report definition must be set before SetParameters, because the parameters
                ' below are checked against the parameters that file declares.
                Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "Rpt_records.rdlc"
                ' Each call sets one parameter, and parameters rptc_row1 to rptc_row8 carry the
                ' grid headers. This lets the report's column titles follow whatever captions the
                ' grid shows.
                pn01 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row1", Fc_Form_Dgv.Columns(0).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn01})
                pn02 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row2", Fc_Form_Dgv.Columns(1).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn02})
                pn03 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row3", Fc_Form_Dgv.Columns(2).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn03})
                pn04 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row4", Fc_Form_Dgv.Columns(3).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn04})
                pn05 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row5", Fc_Form_Dgv.Columns(4).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn05})
                pn06 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row6", Fc_Form_Dgv.Columns(5).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn06})
                pn07 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row7", Fc_Form_Dgv.Columns(6).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn07})
                pn08 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_row8", Fc_Form_Dgv.Columns(7).HeaderText.ToString)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn08})
                ' The two text-box parameters come from the route combo's current text and from
                ' the source form's title.
                pn09 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_txtbox1", Fc_Form.CmbRoute.Text)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn09})
                pn10 = New Microsoft.Reporting.WinForms.ReportParameter("rptc_txtbox2", Fc_Form.Text)
                ReportViewer1.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {pn10})
                ' Clearing first ensures that the dataset named below is bound only to this table.
                Me.ReportViewer1.LocalReport.DataSources.Clear()
                Me.ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet_records", objdatatable))
                Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)    '默认能全部显示
                Me.ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
                Me.ReportViewer1.ZoomPercent = 100
                Me.ReportViewer1.RefreshReport()
            Catch ex As Exception
                ' Only this exact processing-error text leads to the runtime install prompt, and
                ' choosing OK opens the download page. Any other exception, including errors from
                ' copying the grid rows, is shown as its own message.
                If ex.Message = "An error occurred during local report processing." Then
                    If MsgBox(rm1.getstring("str91").ToString + "‘Microsoft .NET Framework v2.0 SP1’，" & rm1.getstring("str92").ToString, vbOKCancel + vbCritical + vbDefaultButton1 + vbApplicationModal, "") = vbOK Then
                        Process.Start("http://downloads.example/dotnetfx")
                    End If
                Else
                    MsgBox(ex.Message, vbExclamation + vbDefaultButton1 + vbApplicationModal, "")
                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' This resource manager supplies the localized prompt strings, and its field initializer runs
    ''' during construction, so it is ready before Load.
    ''' </summary>
    Dim rm1 = New Resources.ResourceManager("quadano.FrmMain", Reflection.Assembly.GetExecutingAssembly())
End Class
