Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Data.OleDb

Public Class FrmRpt_Pmaninfo

    Private Fc_Form As FrmPmanSet

    Dim rm = New System.Resources.ResourceManager("quadano.FrmPmanset", _
            System.Reflection.Assembly.GetExecutingAssembly())

    Dim rm1 = New System.Resources.ResourceManager("quadano.FrmMain", _
                System.Reflection.Assembly.GetExecutingAssembly())

    ''' <summary>
    ''' The form must be given its owner here, before Load fires, because RefreshReport reads
    ''' Fc_Form and would fail if it were Nothing.
    ''' </summary>
    Public Sub New(ByVal form As FrmPmanSet)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Fc_Form = form
    End Sub

    '刷新程序
    Public Sub RefreshReport()
        ' Centering happens before maximizing, so it only decides where the window sits when it is
        ' later restored.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        ' The report title parameter is read from Me.Text, so this copy from the owner must come
        ' before those parameters are set.
        Me.Text = Fc_Form.Text

        Me.WindowState = FormWindowState.Maximized

        Try
            Dim cmd As New OleDbCommand
            Dim da As New OleDbDataAdapter
            Dim ds As New DataSet
            Dim connection As New OleDb.OleDbConnection(ConnDB.constr)
            ' The whole text of the owner's TextBox1 is run as the query. Empty or invalid text
            ' makes Fill throw, which falls through to the outer Catch below.
            Dim CommandText As String = Fc_Form.TextBox1.Text.ToString
            Dim adp As New System.Data.OleDb.OleDbDataAdapter(CommandText, connection)
            Dim newDS As New System.Data.DataSet()

            ' The Finally closes the connection even when Fill fails, and the error still reaches
            ' the outer handler.
            Try
                connection.Open()
                adp.Fill(newDS)
            Finally
                connection.Close()
            End Try
            Dim RDLCFile As String = "Reports/Rpt_pmaninfo.rdlc"
            Dim ReportDS As String = "DataSet1"
            Me.ReportViewer1.ProcessingMode = ProcessingMode.Local

            ' Each parameter is set in its own call. The title comes from the window caption, and
            ' the four column labels come from the settings form's resource strings.
            Dim rptparameter As New ReportParameter("rpt_txtbox1", Me.Text)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rptparameter})

            Dim rparameter1 As New ReportParameter("rpt_t1", rm.getstring("str16").ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rparameter1})

            Dim rparameter2 As New ReportParameter("rpt_t2", rm.getstring("str17").ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rparameter2})

            Dim rparameter3 As New ReportParameter("rpt_t3", rm.getstring("str18").ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rparameter3})

            Dim rparameter4 As New ReportParameter("rpt_t4", rm.getstring("str36").ToString)
            ReportViewer1.LocalReport.SetParameters(New ReportParameter() {rparameter4})

            ' Only the first table of the filled DataSet is bound, so the query's first result set
            ' is what the report shows.
            GetReport(newDS, CommandText, RDLCFile, ReportDS, False)

        Catch ex As Exception
            ' Report processing failures are recognised only by this exact English message text.
            ' Any other error is shown as is, with its own message.
            If ex.Message = "An error occurred during local report processing." Then
                ' Choosing OK opens a download page in the default browser. Cancel just closes the
                ' box.
                If MsgBox(rm1.getstring("str91").ToString _
                    & "‘Microsoft .NET Framework v2.0 SP1’，" _
                    & rm1.getstring("str92").ToString, MsgBoxStyle.Critical _
                    + MsgBoxStyle.OkCancel, rm.getstring("str24").ToString) _
                    = MsgBoxResult.Ok Then
                    Process.Start("http://downloads.example/s/framework")
                End If
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, rm.getstring("str24").ToString)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' This renders whatever report is already loaded in the viewer, so it only yields the data if
    ''' RefreshReport has completed first.
    ''' </summary>
    Public Sub exlExport()
        Dim bytes() As Byte
        Dim warnings() As Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Dim filename As String = Nothing
        Try
            Dim fstream As FileStream
            Using ff As New SaveFileDialog
                With ff
                    .Filter = "Excel|*.xls|ALL|*.*"
                    ' Cancel leaves before any rendering happens or any file is written.
                    If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    filename = .FileName
                End With
            End Using
            ' The Excel bytes are produced fully in memory before the file is opened.
            bytes = ReportViewer1.LocalReport.Render("Excel", Nothing, mimeType, encoding, extension, streamids, warnings)
            ' FileMode.Create replaces any existing file with the same name.
            fstream = New FileStream(filename, FileMode.Create)
            Try
                fstream.Write(bytes, 0, bytes.Length)
            Finally
                fstream.Close()
            End Try
            MessageBox.Show(rm1.getstring("str99"), "Info")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub

    Private Sub FrmRpt_Pmaninfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshReport()
    End Sub

    Private Sub GetReport(ByVal ds As DataSet, ByVal Commandtext As String, ByVal RDLCFile As String, _
               ByVal ReportDS As String, ByVal isLandscape As Boolean)
        Me.ReportViewer1.ProcessingMode = ProcessingMode.Local
        ' Clearing first keeps a binding from an earlier call from lingering beside the new one
        ' under the same name.
        Me.ReportViewer1.LocalReport.DataSources.Clear()
        With ReportViewer1.LocalReport
            .ReportPath = RDLCFile
            ' ds.Tables(0) throws if the query returned no result set.
            .DataSources.Add(New ReportDataSource(ReportDS, ds.Tables(0)))
        End With
        Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        Me.ReportViewer1.ZoomMode = ZoomMode.PageWidth
        Me.ReportViewer1.ZoomPercent = 100
        ' The report is only processed with the new path, data and parameters when this final
        ' refresh runs.
        Me.ReportViewer1.RefreshReport()
    End Sub
End Class
