' Builds a window with three tabs, each hosting a ReportViewer that renders a local RDLC report
' from one of three grids on the FrmSummaryreport passed to the constructor. Load copies the
' source form's tab captions and then calls the three RefreshReport methods, which copy grid rows
' into a fresh string-only DataTable and pass the column headers, the route combo text and a tab
' caption as report parameters. The export methods render what a viewer already holds, so each
' depends on its RefreshReport having run first. The source form is the only input and must be
' supplied through the constructor before Load fires.
Imports System
Imports System.Linq
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Reporting.WinForms
Public Class FrmReport_Hz_en
    ''' <summary>
    ''' Source form that supplies the grids, tab captions, route text and window title; it is read
    ''' at load and on every refresh, so it must stay usable while this form is open.
    ''' </summary>
    Dim Fc_Form As quadano.FrmSummaryreport
    ''' <summary>
    ''' Typed as Object, so the GetString calls below are bound at run time rather than checked at
    ''' compile time; the resources come from the executing assembly.
    ''' </summary>
    Dim rm1 As Object = New Resources.ResourceManager("quadano.FrmMain", System.Reflection.Assembly.GetExecutingAssembly)
    ''' <summary>
    ''' Load dereferences the stored form immediately, so a Nothing argument would fail on the first
    ''' caption copy.
    ''' </summary>
    Public Sub New(ByVal form As FrmSummaryreport)
        MyBase.New()
        InitializeComponent()
        Fc_Form = form
    End Sub
    ''' <summary>
    ''' Centers the form on the screen and then maximizes it; the centered Top and Left only matter
    ''' once the window is restored. The divisions produce a Double that VB rounds when assigning
    ''' it: for a 1080-pixel screen and a 501-pixel form, (1080 - 501) / 2 = 289.5, which rounds to
    ''' the even number 290.
    ''' </summary>
    Private Sub FrmReport_Hz_en_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.WindowState = FormWindowState.Maximized
        ' Mirrors the source form's tab labels so each report tab carries the same caption as the
        ' grid it was built from.
        Me.TabPage1.Text = Fc_Form.TabPage1.Text
        Me.TabPage2.Text = Fc_Form.TabPage2.Text
        Me.TabPage3.Text = Fc_Form.TabPage3.Text
        ' Each refresh catches its own exceptions, so a failure building one report does not stop
        ' the other two from loading.
        RefreshReport1()
        RefreshReport2()
        RefreshReport3()
    End Sub

    ''' <summary>
    ''' Asks for a target path, renders ReportViewer1's current local report as Excel and writes the
    ''' bytes to that path. If the dialog is cancelled, nothing is rendered or written. Any
    ''' rendering or file error goes to the single Catch and is shown as a message.
    ''' </summary>
    Public Sub exlExport1()
        Dim m_Bytes() As Byte
        Dim fstream As FileStream
        Dim warnings() As Warning = Nothing
        Dim mimeType, encoding, fileNameExtension As String
        Dim fileName As String
        Dim streamids() As String = Nothing
        Try
            Using ssfd As New SaveFileDialog
                With ssfd
                    .Filter = "Excel|*.xls|ALL|*.*"
                    ' Only Cancel aborts; any other dialog result goes on to use the chosen file
                    ' name.
                    If ssfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    fileName = .FileName
                End With
            End Using
            ' Device info is Nothing, so the renderer uses its defaults. The out values for mime
            ' type, encoding, extension, stream ids and warnings are filled in but not used
            ' afterwards.
            m_Bytes = ReportViewer1.LocalReport.Render("Excel", Nothing, mimeType, encoding, fileNameExtension, streamids, warnings)
            ' FileMode.Create truncates an existing file of the same name, so the user's chosen
            ' file is overwritten without a further prompt.
            fstream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            Try
                fstream.Write(m_Bytes, 0, m_Bytes.Length)
            Finally
                ' Closes the stream even when Write throws; the exception then still reaches the
                ' outer Catch.
                fstream.Close()
            End Try
            ' The success text comes from the resource key str99, read through the late-bound
            ' resource manager.
            MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub
    ''' <summary>
    ''' Same dialog, render and write sequence as exlExport1, but renders ReportViewer2, the grid
    ''' shown on the second tab.
    ''' </summary>
    Public Sub exlExport2()

        Dim m_Bytes() As Byte
        Dim fstream As FileStream
        Dim warnings() As Warning = Nothing
        Dim mimeType, encoding, fileNameExtension As String
        Dim fileName As String
        Dim streamids() As String = Nothing
        Try
            Using ssfd As New SaveFileDialog
                With ssfd
                    .Filter = "Excel|*.xls|ALL|*.*"
                    If ssfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    fileName = .FileName
                End With
            End Using
            m_Bytes = ReportViewer2.LocalReport.Render("Excel", Nothing, mimeType, encoding, fileNameExtension, streamids, warnings)
            fstream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            Try
                fstream.Write(m_Bytes, 0, m_Bytes.Length)
            Finally
                fstream.Close()
            End Try
            MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub
    ''' <summary>
    ''' Same sequence as exlExport1 applied to ReportViewer3, the third tab's report.
    ''' </summary>
    Public Sub exlExport3()
        Dim m_Bytes() As Byte
        Dim fstream As FileStream
        Dim warnings() As Warning = Nothing
        Dim mimeType, encoding, fileNameExtension As String
        Dim fileName As String
        Dim streamids() As String = Nothing
        Try
            Using ssfd As New SaveFileDialog
                With ssfd
                    .Filter = "Excel|*.xls|ALL|*.*"
                    If ssfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    fileName = .FileName
                End With
            End Using
            m_Bytes = ReportViewer3.LocalReport.Render("Excel", Nothing, mimeType, encoding, fileNameExtension, streamids, warnings)
            fstream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            Try
                fstream.Write(m_Bytes, 0, m_Bytes.Length)
            Finally
                fstream.Close()
            End Try
            MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the Excel exports, but it requests the "pdf" render format and offers a PDF
    ''' filter; the export reflects whatever data RefreshReport1 last bound to ReportViewer1.
    ''' </summary>
    Public Sub pdfExport1()

        Dim m_Bytes() As Byte
        Dim fstream As FileStream
        Dim warnings() As Warning = Nothing
        Dim mimeType, encoding, fileNameExtension As String
        Dim fileName As String
        Dim streamids() As String = Nothing
        Try
            Using ssfd As New SaveFileDialog
                With ssfd
                    .Filter = "Adobe Pdf|*.Pdf|ALL|*.*"
                    If ssfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    fileName = .FileName
                End With
            End Using
            m_Bytes = ReportViewer1.LocalReport.Render("pdf", Nothing, mimeType, encoding, fileNameExtension, streamids, warnings)
            fstream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            Try
                fstream.Write(m_Bytes, 0, m_Bytes.Length)
            Finally
                fstream.Close()
            End Try
            MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub
    ''' <summary>
    ''' PDF export of ReportViewer2, with the same cancel, overwrite and error handling as
    ''' pdfExport1.
    ''' </summary>
    Public Sub pdfExport2()

        Dim m_Bytes() As Byte
        Dim fstream As FileStream
        Dim warnings() As Warning = Nothing
        Dim mimeType, encoding, fileNameExtension As String
        Dim fileName As String
        Dim streamids() As String = Nothing
        Try
            Using ssfd As New SaveFileDialog
                With ssfd
                    .Filter = "Adobe Pdf|*.Pdf|ALL|*.*"
                    If ssfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    fileName = .FileName
                End With
            End Using
            m_Bytes = ReportViewer2.LocalReport.Render("pdf", Nothing, mimeType, encoding, fileNameExtension, streamids, warnings)
            fstream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            Try
                fstream.Write(m_Bytes, 0, m_Bytes.Length)
            Finally
                fstream.Close()
            End Try
            MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub
    ''' <summary>
    ''' PDF export of ReportViewer3, with the same cancel, overwrite and error handling as
    ''' pdfExport1.
    ''' </summary>
    Public Sub pdfExport3()

        Dim m_Bytes() As Byte
        Dim fstream As FileStream
        Dim warnings() As Warning = Nothing
        Dim mimeType, encoding, fileNameExtension As String
        Dim fileName As String
        Dim streamids() As String = Nothing
        Try
            Using ssfd As New SaveFileDialog
                With ssfd
                    .Filter = "Adobe Pdf|*.Pdf|ALL|*.*"
                    If ssfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    fileName = .FileName
                End With
            End Using
            m_Bytes = ReportViewer3.LocalReport.Render("pdf", Nothing, mimeType, encoding, fileNameExtension, streamids, warnings)
            fstream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            Try
                fstream.Write(m_Bytes, 0, m_Bytes.Length)
            Finally
                fstream.Close()
            End Try
            MessageBox.Show(rm1.GetString("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub

    ''' <summary>
    ''' Fills ReportViewer1 from DataGridView5 by position: grid cells 0 to 5 go to columns row1 to
    ''' row6, and the grid's header texts become the report's column-title parameters. The column
    ''' and data-set names must match the fields and data set defined in Rpt_hz_en.rdlc.
    ''' </summary>
    Public Sub RefreshReport1()


        Dim rptdt As New DataTable
        Dim dgv = Fc_Form.DataGridView5
        ' Set outside the Try, so the title is updated even if building the report fails.
        Me.Text = Fc_Form.Text
        Try
            rptdt.Columns.Add(New DataColumn("row1", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row2", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row3", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row4", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row5", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row6", GetType(String)))
            ' Rows.Count includes the grid's blank new-row when the grid allows adding rows, in
            ' which case that row is copied too. With three data rows, i runs from 0 to 2 and the
            ' table gets three rows; with none, the loop is skipped and the report is bound to an
            ' empty table.
            Dim rowCount = dgv.Rows.Count
            Dim newrw As DataRow
            For i = 0 To rowCount - 1
                newrw = rptdt.NewRow()
                ' Cells are read by index, so a grid with fewer than six columns throws here and
                ' the exception goes to the Catch. Values are stored into String-typed columns.
                newrw.Item(0) = dgv.Rows(i).Cells(0).Value
                newrw.Item(1) = dgv.Rows(i).Cells(1).Value
                newrw.Item(2) = dgv.Rows(i).Cells(2).Value
                newrw.Item(3) = dgv.Rows(i).Cells(3).Value
                newrw.Item(4) = dgv.Rows(i).Cells(4).Value
                newrw.Item(5) = dgv.Rows(i).Cells(5).Value
                rptdt.Rows.Add(newrw)
            Next
            ' The report path is set before any parameters because SetParameters works against the
            ' loaded report definition. The file is resolved relative to the executable's folder.
            Me.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\Rpt_hz_en.rdlc"
            Dim pa7 As New ReportParameter("rptc_row1", dgv.Columns(0).HeaderText.ToString)
            ' Parameters are sent one per call; each name must exist in the RDLC, or the call
            ' throws and the remaining parameters and data binding are skipped.
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa7})
            Dim pa8 As New ReportParameter("rptc_row2", dgv.Columns(1).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa8})
            Dim pa9 As New ReportParameter("rptc_row3", dgv.Columns(2).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa9})
            Dim pa10 As New ReportParameter("rptc_row4", dgv.Columns(3).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa10})
            Dim pa11 As New ReportParameter("rptc_row5", dgv.Columns(4).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa11})
            Dim pa12 As New ReportParameter("rptc_row6", dgv.Columns(5).HeaderText.ToString)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa12})
            ' rptc_txtbox2 receives the source form's route selection and rptc_txtbox1 the first
            ' tab's caption, so the printed heading follows the source form's current state.
            Dim pa5 As New ReportParameter("rptc_txtbox2", Fc_Form.CmbRoute.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa5})
            Dim pa6 As New ReportParameter("rptc_txtbox1", Fc_Form.TabPage1.Text)
            Me.ReportViewer1.LocalReport.SetParameters(New ReportParameter() {pa6})
            ' Clearing first keeps a repeated refresh from leaving a second data source with the
            ' same name on the report.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            ' The name DataSethz_en1 must match the data set name declared in the report file for
            ' the table to reach the report's fields.
            Me.ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSethz_en1", rptdt))
            Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            Me.ReportViewer1.ZoomMode = ZoomMode.PageWidth
            Me.ReportViewer1.ZoomPercent = 100
            ' RefreshReport applies the new data, parameters and layout settings; exports read
            ' from this same LocalReport afterwards.
            Me.ReportViewer1.RefreshReport()
        Catch ex As Exception
            ' This exact message is dropped silently, and the comparison matches only that literal
            ' text. Any other failure, such as a missing grid column or report file, is shown to
            ' the user.
            If ex.Message = "An error occurred during local report processing." Then
                Exit Sub
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Works like RefreshReport1, but copies five columns from DataGridView6 into Rpt_hz1_en.rdlc
    ''' and binds the data set DataSetRpt2_en1. Its column-title parameters use the prefix rpt_row
    ''' rather than rptc_row, which must match that report's definitions.
    ''' </summary>
    Public Sub RefreshReport2()


        Dim rptdt As New DataTable
        Dim dgv = Fc_Form.DataGridView6
        Me.Text = Fc_Form.Text
        Try
            rptdt.Columns.Add(New DataColumn("row1", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row2", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row3", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row4", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row5", GetType(String)))
            ' As in RefreshReport1, the loop runs once per grid row, including any new-row
            ' placeholder, and reads cells 0 to 4 by position.
            Dim rowCount = dgv.Rows.Count
            Dim newrw As DataRow
            For i = 0 To rowCount - 1
                newrw = rptdt.NewRow()
                newrw.Item(0) = dgv.Rows(i).Cells(0).Value
                newrw.Item(1) = dgv.Rows(i).Cells(1).Value
                newrw.Item(2) = dgv.Rows(i).Cells(2).Value
                newrw.Item(3) = dgv.Rows(i).Cells(3).Value
                newrw.Item(4) = dgv.Rows(i).Cells(4).Value
                rptdt.Rows.Add(newrw)
            Next
            Me.ReportViewer2.LocalReport.ReportPath = Application.StartupPath & "\Reports\Rpt_hz1_en.rdlc"
            Dim pa7 As New ReportParameter("rpt_row1", dgv.Columns(0).HeaderText.ToString)
            Me.ReportViewer2.LocalReport.SetParameters(New ReportParameter() {pa7})
            Dim pa8 As New ReportParameter("rpt_row2", dgv.Columns(1).HeaderText.ToString)
            Me.ReportViewer2.LocalReport.SetParameters(New ReportParameter() {pa8})
            Dim pa9 As New ReportParameter("rpt_row3", dgv.Columns(2).HeaderText.ToString)
            Me.ReportViewer2.LocalReport.SetParameters(New ReportParameter() {pa9})
            Dim pa10 As New ReportParameter("rpt_row4", dgv.Columns(3).HeaderText.ToString)
            Me.ReportViewer2.LocalReport.SetParameters(New ReportParameter() {pa10})
            Dim pa11 As New ReportParameter("rpt_row5", dgv.Columns(4).HeaderText.ToString)
            Me.ReportViewer2.LocalReport.SetParameters(New ReportParameter() {pa11})
            Dim pa5 As New ReportParameter("rptc_txtbox2", Fc_Form.CmbRoute.Text)
            Me.ReportViewer2.LocalReport.SetParameters(New ReportParameter() {pa5})
            ' The second tab's caption feeds the report heading.
            Dim pa6 As New ReportParameter("rptc_txtbox1", Fc_Form.TabPage2.Text)
            Me.ReportViewer2.LocalReport.SetParameters(New ReportParameter() {pa6})
            Me.ReportViewer2.LocalReport.DataSources.Clear()
            ' The data-set name differs from the other two reports and must match the one declared
            ' inside Rpt_hz1_en.rdlc.
            Me.ReportViewer2.LocalReport.DataSources.Add(New ReportDataSource("DataSetRpt2_en1", rptdt))
            Me.ReportViewer2.SetDisplayMode(DisplayMode.PrintLayout)
            Me.ReportViewer2.ZoomMode = ZoomMode.PageWidth
            Me.ReportViewer2.ZoomPercent = 100
            Me.ReportViewer2.RefreshReport()
        Catch ex As Exception
            ' Same silent handling of this one processing message as in RefreshReport1.
            If ex.Message = "An error occurred during local report processing." Then
                Exit Sub
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Same five-column build as RefreshReport2, but sourced from DataGridView7, using
    ''' Rpt_hz2_en.rdlc with rptc_row parameter names and binding the data set DataSethz2_en.
    ''' </summary>
    Public Sub RefreshReport3()


        Dim rptdt As New DataTable
        Dim dgv = Fc_Form.DataGridView7
        Me.Text = Fc_Form.Text
        Try
            rptdt.Columns.Add(New DataColumn("row1", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row2", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row3", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row4", GetType(String)))
            rptdt.Columns.Add(New DataColumn("row5", GetType(String)))
            ' As in the other two refresh methods, one table row is added per grid row, with cells
            ' 0 to 4 copied by position.
            Dim rowCount = dgv.Rows.Count
            Dim newrw As DataRow
            For i = 0 To rowCount - 1
                newrw = rptdt.NewRow()
                newrw.Item(0) = dgv.Rows(i).Cells(0).Value
                newrw.Item(1) = dgv.Rows(i).Cells(1).Value
                newrw.Item(2) = dgv.Rows(i).Cells(2).Value
                newrw.Item(3) = dgv.Rows(i).Cells(3).Value
                newrw.Item(4) = dgv.Rows(i).Cells(4).Value
                rptdt.Rows.Add(newrw)
            Next
            Me.ReportViewer3.LocalReport.ReportPath = Application.StartupPath & "\Reports\Rpt_hz2_en.rdlc"
            Dim pa7 As New ReportParameter("rptc_row1", dgv.Columns(0).HeaderText.ToString)
            Me.ReportViewer3.LocalReport.SetParameters(New ReportParameter() {pa7})
            Dim pa8 As New ReportParameter("rptc_row2", dgv.Columns(1).HeaderText.ToString)
            Me.ReportViewer3.LocalReport.SetParameters(New ReportParameter() {pa8})
            Dim pa9 As New ReportParameter("rptc_row3", dgv.Columns(2).HeaderText.ToString)
            Me.ReportViewer3.LocalReport.SetParameters(New ReportParameter() {pa9})
            Dim pa10 As New ReportParameter("rptc_row4", dgv.Columns(3).HeaderText.ToString)
            Me.ReportViewer3.LocalReport.SetParameters(New ReportParameter() {pa10})
            Dim pa11 As New ReportParameter("rptc_row5", dgv.Columns(4).HeaderText.ToString)
            Me.ReportViewer3.LocalReport.SetParameters(New ReportParameter() {pa11})
            Dim pa5 As New ReportParameter("rptc_txtbox2", Fc_Form.CmbRoute.Text)
            Me.ReportViewer3.LocalReport.SetParameters(New ReportParameter() {pa5})
            ' The third tab's caption feeds this report's heading.
            Dim pa6 As New ReportParameter("rptc_txtbox1", Fc_Form.TabPage3.Text)
            Me.ReportViewer3.LocalReport.SetParameters(New ReportParameter() {pa6})
            Me.ReportViewer3.LocalReport.DataSources.Clear()
            Me.ReportViewer3.LocalReport.DataSources.Add(New ReportDataSource("DataSethz2_en", rptdt))
            Me.ReportViewer3.SetDisplayMode(DisplayMode.PrintLayout)
            Me.ReportViewer3.ZoomMode = ZoomMode.PageWidth
            Me.ReportViewer3.ZoomPercent = 100
            Me.ReportViewer3.RefreshReport()
        Catch ex As Exception
            ' Same silent handling of this one processing message as in the other two refresh
            ' methods.
            If ex.Message = "An error occurred during local report processing." Then
                Exit Sub
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            End If
        End Try

    End Sub


    ''' <summary>
    ''' On every resize, including the maximize done in Load, the tab control is set to the form's
    ''' outer Width and Height rather than its client size.
    ''' </summary>
    Private Sub FrmReport_Hz_en_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        TabControl1.Width = Me.Width
        TabControl1.Height = Me.Height
    End Sub
End Class
