' Shows a local RDLC report built from the grid on a FrmPlanCheck form, and lets the caller save
' that report as an Excel or PDF file. The constructor keeps the source form. On load,
' RefreshReport copies the grid rows into a nine-column DataTable, passes header and filter texts
' as report parameters, then binds the table and renders the viewer. exlExport and pdfExport
' render whatever the viewer currently holds, so they rely on RefreshReport having filled it
' first.
Imports System.Data.DataTable
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Windows.Forms
Public Class FrmPlanCheck_report
    ''' <summary>
    ''' Read afresh on every RefreshReport call, so the report reflects the form's state at that
    ''' moment.
    ''' </summary>
    Private Fc_Form As FrmPlanCheck
    ''' <summary>
    ''' Declared without a type, so it is an Object and its getstring call in exlExport is resolved
    ''' late, at run time.
    ''' </summary>
    Private rm1 = New Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly)

    ''' <summary>
    ''' The form is stored without a null check. A null form only fails later, inside
    ''' RefreshReport's Try, where the error is shown in a message box.
    ''' </summary>
    Public Sub New(ByVal form As FrmPlanCheck)
        Me.InitializeComponent()
        Me.Fc_Form = form
    End Sub

    ''' <summary>
    ''' Builds the report once when the form is shown. Calling RefreshReport again rebuilds it from
    ''' the grid's current contents.
    ''' </summary>
    Private Sub FrmReport_Check_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshReport()
    End Sub

    Public Sub RefreshReport()
        ' The window is centred and then maximized, so the centred position only shows if the
        ' window is later restored.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized
        Dim mydR As DataRow
        Dim dt As New DataTable
        Try
            Dim dgv As DataGridView = Fc_Form.DataGridView2
            Me.Text = Fc_Form.Text
            ' An empty or Nothing value in the first row's second cell ends the method before any
            ' data source is bound, which leaves the viewer blank. If the grid has no rows at all,
            ' Rows(0) throws and the Catch shows the message.
            If dgv.Rows(0).Cells(1).Value = "" Then Exit Sub
            ' The names row1 to row9 must match the fields of the DataSetPlancheck_en dataset in
            ' the rdlc file.
            dt.Columns.Add(New DataColumn("row1", GetType(String)))
            dt.Columns.Add(New DataColumn("row2", GetType(String)))
            dt.Columns.Add(New DataColumn("row3", GetType(String)))
            dt.Columns.Add(New DataColumn("row4", GetType(String)))
            dt.Columns.Add(New DataColumn("row5", GetType(String)))
            dt.Columns.Add(New DataColumn("row6", GetType(String)))
            dt.Columns.Add(New DataColumn("row7", GetType(String)))
            dt.Columns.Add(New DataColumn("row8", GetType(String)))
            dt.Columns.Add(New DataColumn("row9", GetType(String)))
            Dim rowscount As Integer = dgv.Rows.Count
            ' Row i-1 is read for i from 1 to Count-1, so the last grid row is never copied. For
            ' example, with 5 grid rows, rows 0 to 3 are copied.
            For i As Integer = 1 To rowscount - 1
                mydR = dt.NewRow
                ' Cells are copied by position, so the grid needs at least nine columns; fewer
                ' makes the indexer throw.
                mydR.Item(0) = dgv.Rows(i - 1).Cells(0).Value
                mydR.Item(1) = dgv.Rows(i - 1).Cells(1).Value
                mydR.Item(2) = dgv.Rows(i - 1).Cells(2).Value
                mydR.Item(3) = dgv.Rows(i - 1).Cells(3).Value
                mydR.Item(4) = dgv.Rows(i - 1).Cells(4).Value
                mydR.Item(5) = dgv.Rows(i - 1).Cells(5).Value
                mydR.Item(6) = dgv.Rows(i - 1).Cells(6).Value
                mydR.Item(7) = dgv.Rows(i - 1).Cells(7).Value
                mydR.Item(8) = dgv.Rows(i - 1).Cells(8).Value
                dt.Rows.Add(mydR)
            Next
            ' The path is resolved against the program's startup folder. It is set before the
            ' parameters because SetParameters checks them against this report definition.
            Me.ReportViewer1.LocalReport.ReportPath = (Application.StartupPath & "\Reports\Rpt_PlanCheck_en.rdlc")
            ' Each parameter is set by name in its own call, so the order of these calls does not
            ' change the result.
            Dim rpt_paramter_rptc_row1 = New ReportParameter("rptc_row1", dgv.Columns(0).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row1})
            Dim rpt_paramter_rptc_row2 = New ReportParameter("rptc_row2", dgv.Columns(1).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row2})
            Dim rpt_paramter_rptc_row3 = New ReportParameter("rptc_row3", dgv.Columns(2).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row3})
            Dim rpt_paramter_rptc_row4 = New ReportParameter("rptc_row4", dgv.Columns(3).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row4})
            Dim rpt_paramter_rptc_row5 = New ReportParameter("rptc_row5", dgv.Columns(4).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row5})
            Dim rpt_paramter_rptc_row6 = New ReportParameter("rptc_row6", dgv.Columns(5).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row6})
            Dim rpt_paramter_rptc_row7 = New ReportParameter("rptc_row7", dgv.Columns(6).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row7})
            Dim rpt_paramter_rptc_row8 = New ReportParameter("rptc_row8", dgv.Columns(7).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row8})

            Dim rpt_paramter_rptc_txtbox1 = New ReportParameter("rptc_txtbox1", Fc_Form.CmbRoute.Text) 'Function Product Line
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_txtbox1})

            Dim rpt_paramter_rptc_txtbox2 = New ReportParameter("rptc_txtbox2", Fc_Form.Text) 'Report Name
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_txtbox2})

            Dim rpt_paramter_rptc_row9 = New ReportParameter("rptc_row9", dgv.Columns(8).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_row9})

            Dim rpt_paramter_rptc_txtbox3 = New ReportParameter("rptc_txtbox3", Fc_Form.Label2.Text) 'Part Name
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_txtbox3})

            ' The two picker dates are each formatted as yyyy-MM-dd and joined with three spaces,
            ' a dash and three spaces.
            Dim rpt_paramter_rptc_txtbox4 = New ReportParameter("rptc_txtbox4", Format(Fc_Form.DTPStime.Value, "yyyy-MM-dd") & "   -   " & Format(Fc_Form.DTPEtime.Value, "yyyy-MM-dd")) 'Product Test Start time 'Product Test End time
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_txtbox4})

            ' A single space is passed here rather than an empty string.
            Dim rpt_paramter_rptc_txtbox5 = New ReportParameter("rptc_txtbox5", " ") 'Date of Report 
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rpt_paramter_rptc_txtbox5})

            ' Clearing first means repeated refreshes replace the bound table instead of adding
            ' another source under the same name.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSetPlancheck_en", dt))

            Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            Me.ReportViewer1.ZoomMode = ZoomMode.PageWidth
            Me.ReportViewer1.ZoomPercent = 100
            Me.ReportViewer1.RefreshReport()
        Catch ex As Exception
            ' This one report-processing message is swallowed silently; every other exception text
            ' is shown in an exclamation box.
            If ex.Message = "An error occurred during local report processing." Then ' 'file is open and close fro exception
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Renders the report currently loaded in the viewer to Excel bytes. Cancelling the dialog
    ''' returns before any rendering is done.
    ''' </summary>
    Public Sub exlExport()
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Dim streamIds As String() = Nothing
        Dim warnings As Warning() = Nothing
        Dim bytes As Byte() = Nothing
        Dim SaveFilePath As String = Nothing
        Try
            Using dial As New SaveFileDialog
                With dial
                    .Filter = "Excel|*.xls|ALL|*.*"
                    If .ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    SaveFilePath = .FileName
                End With
            End Using
            ' Render returns the whole file in memory. The format details it writes to the ByRef
            ' variables are not used afterwards.
            bytes = Me.ReportViewer1.LocalReport.Render("Excel", Nothing, _
                                                        mimeType, encoding, extension, streamIds, warnings)
            ' FileMode.Create overwrites any existing file at the chosen path.
            Using fs As New FileStream(SaveFilePath, FileMode.Create)
                fs.Write(bytes, 0, bytes.Length)
            End Using
            ' The success text comes from the str99 resource through rm1.
            MessageBox.Show(rm1.getstring("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try
    End Sub
    ''' <summary>
    ''' Does the same as exlExport but with the pdf render format and a fixed success message.
    ''' </summary>
    Public Sub pdfExport()
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Dim streamIds As String() = Nothing
        Dim warnings As Warning() = Nothing
        Dim bytes As Byte() = Nothing
        Dim SaveFilePath As String = Nothing
        Try
            Using dial As New SaveFileDialog
                With dial
                    .Filter = "Adobe Pdf|*.Pdf|ALL|*.*"
                    If .ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    SaveFilePath = .FileName
                End With
            End Using
            bytes = Me.ReportViewer1.LocalReport.Render("pdf", Nothing, _
                                                        mimeType, encoding, extension, streamIds, warnings)
            Using fs As New FileStream(SaveFilePath, FileMode.Create)
                fs.Write(bytes, 0, bytes.Length)
            End Using
            MessageBox.Show("Export successfully", "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try
    End Sub
End Class
