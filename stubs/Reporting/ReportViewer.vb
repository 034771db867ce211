' Stands in for Microsoft.Reporting.WinForms (the ReportViewer control of Microsoft Report Viewer),
' which no package registry serves. Only what the program calls: a plain control that shows the
' report's title text boxes and its table (header and rows) from the data sources; LocalReport
' reads the .rdlc named by ReportPath or ReportEmbeddedResource, refuses parameter and data-set
' names the report does not declare, and Render("Excel"|"pdf") writes those rows as a SpreadsheetML
' workbook or a small PDF.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml.Linq

Namespace Global.Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local
        Remote
    End Enum

    Public Enum DisplayMode
        Normal
        PrintLayout
    End Enum

    Public Enum ZoomMode
        FullPage
        PageWidth
        Percent
    End Enum

    Public Class Warning
        Public Property Message As String
    End Class

    Public Class ReportParameter
        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Values.Add(value)
        End Sub
        Public Property Name As String
        Public ReadOnly Property Values As New List(Of String)
    End Class

    Public Class ReportDataSource
        Public Sub New()
        End Sub
        Public Sub New(ByVal name As String, ByVal value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class ReportDataSourceCollection
        Inherits Collection(Of ReportDataSource)
    End Class

    ''' <summary>The report as processed: title text boxes, table headings and table rows.</summary>
    Friend Class ReportPage
        Public Titles As New List(Of String)
        Public Headers As New List(Of String)
        Public Rows As New List(Of String())
    End Class

    Public Class LocalReport
        Private m_Path As String
        Private m_Resource As String
        Private m_Def As XElement
        Private ReadOnly m_Values As New Dictionary(Of String, String)

        Public ReadOnly Property DataSources As New ReportDataSourceCollection

        ' Setting one source of the definition drops the other, as the real control does.
        Public Property ReportPath As String
            Get
                Return m_Path
            End Get
            Set(ByVal value As String)
                m_Path = value
                m_Resource = Nothing
                m_Def = Nothing
            End Set
        End Property

        Public Property ReportEmbeddedResource As String
            Get
                Return m_Resource
            End Get
            Set(ByVal value As String)
                m_Resource = value
                m_Path = Nothing
                m_Def = Nothing
            End Set
        End Property

        Public Sub SetParameters(ByVal parameter As ReportParameter)
            SetParameters(New ReportParameter() {parameter})
        End Sub

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            Dim declared = Names(Definition(), "ReportParameters", "ReportParameter")
            For Each p In parameters
                If Not declared.Contains(p.Name) Then
                    Throw New ArgumentException("An attempt was made to set a report parameter '" & p.Name & "' that is not defined in this report.")
                End If
            Next
            For Each p In parameters
                ' Only the first value of each parameter is kept, so a multi-value parameter ends
                ' up with one value; the real LocalReport keeps every value it is given.
                m_Values(p.Name) = If(p.Values.Count > 0, p.Values(0), Nothing)
            Next
        End Sub

        ''' <summary>
        ''' deviceInfo is ignored, and warnings and streams always come back empty; the real
        ''' LocalReport takes page size and other settings from deviceInfo and can return warnings.
        ''' </summary>
        Public Function Render(ByVal format As String, ByVal deviceInfo As String, ByRef mimeType As String, ByRef encoding As String,
                               ByRef fileNameExtension As String, ByRef streams As String(), ByRef warnings As Warning()) As Byte()
            Dim page = Process()
            streams = New String() {}
            warnings = New Warning() {}
            encoding = Nothing
            ' Only Excel and PDF are recognised; the real LocalReport also renders formats such as
            ' Word and Image, which throw here.
            Select Case format.ToUpperInvariant()
                Case "EXCEL"
                    mimeType = "application/vnd.ms-excel"
                    fileNameExtension = "xls"
                    ' The bytes are SpreadsheetML text even though the extension is xls; the real
                    ' Excel renderer writes a binary Excel workbook.
                    Return SpreadsheetOf(page)
                Case "PDF"
                    mimeType = "application/pdf"
                    fileNameExtension = "pdf"
                    Return PdfOf(page)
            End Select
            Throw New ArgumentException("Specified argument was out of the range of valid values." & vbCrLf & "Parameter name: " & format)
        End Function

        ''' <summary>Loads the definition (once per source) from the file or the embedded resource.</summary>
        Private Function Definition() As XElement
            If m_Def IsNot Nothing Then Return m_Def
            If Not String.IsNullOrEmpty(m_Path) Then
                ' Backslash paths as written on Windows; a relative path is taken from the program's folder.
                Dim p = m_Path.Replace("\"c, Path.DirectorySeparatorChar)
                If Not Path.IsPathRooted(p) Then p = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, p)
                If Not File.Exists(p) Then Throw New FileNotFoundException("The report definition '" & m_Path & "' was not found.", p)
                m_Def = XDocument.Load(p).Root
            ElseIf Not String.IsNullOrEmpty(m_Resource) Then
                Using s = GetType(LocalReport).Assembly.GetManifestResourceStream(m_Resource)
                    If s Is Nothing Then Throw New FileNotFoundException("The embedded report definition '" & m_Resource & "' was not found.")
                    m_Def = XDocument.Load(s).Root
                End Using
            Else
                Throw New InvalidOperationException("The report definition for report '' has not been specified.")
            End If
            Return m_Def
        End Function

        Private Shared Function Kids(ByVal e As XElement, ByVal name As String) As IEnumerable(Of XElement)
            If e Is Nothing Then Return New XElement() {}
            Return e.Elements().Where(Function(x) x.Name.LocalName = name)
        End Function

        Private Shared Function Kid(ByVal e As XElement, ByVal ParamArray path As String()) As XElement
            For Each n In path
                e = Kids(e, n).FirstOrDefault()
            Next
            Return e
        End Function

        Private Shared Function Names(ByVal def As XElement, ByVal group As String, ByVal item As String) As HashSet(Of String)
            Return New HashSet(Of String)(Kids(Kid(def, group), item).Select(Function(x) CStr(x.Attribute("Name"))))
        End Function

        ''' <summary>Processes the report: checks the data sources against the data sets, then
        ''' evaluates the title text boxes and the table's header and detail rows.</summary>
        Friend Function Process() As ReportPage
            Dim def = Definition()
            Dim dataSets = Names(def, "DataSets", "DataSet")
            For Each ds In DataSources
                If Not dataSets.Contains(ds.Name) Then
                    Throw New InvalidOperationException("The data source '" & ds.Name & "' is not a data set of this report.")
                End If
            Next
            Dim page As New ReportPage
            ' Only Textbox and Table items directly in the body are read, and each table uses only
            ' its first header row and first detail row. There is no grouping, sorting or other
            ' report item, all of which the real processor handles.
            Dim items = Kid(def, "Body", "ReportItems")
            For Each tb In Kids(items, "Textbox")
                page.Titles.Add(Evaluate(CStr(Kid(tb, "Value")), Nothing))
            Next
            For Each table In Kids(items, "Table")
                Dim dsName = CStr(Kid(table, "DataSetName"))
                Dim source = DataSources.FirstOrDefault(Function(d) d.Name = dsName)
                If source Is Nothing Then
                    Throw New InvalidOperationException("A data source instance has not been supplied for the data source '" & dsName & "'.")
                End If
                Dim fieldMap = Kids(Kid(def, "DataSets"), "DataSet").First(Function(d) CStr(d.Attribute("Name")) = dsName)
                Dim header = CellValues(Kid(table, "Header", "TableRows", "TableRow"))
                Dim detail = CellValues(Kid(table, "Details", "TableRows", "TableRow"))
                page.Headers.AddRange(header.Select(Function(v) Evaluate(v, Nothing)))
                For Each item In ItemsOf(source.Value)
                    Dim current = item
                    page.Rows.Add(detail.Select(Function(v) Evaluate(v, Function(f) FieldOf(fieldMap, current, f))).ToArray())
                Next
            Next
            Return page
        End Function

        Private Shared Function CellValues(ByVal row As XElement) As List(Of String)
            Return Kids(Kid(row, "TableCells"), "TableCell").Select(Function(c) CStr(Kid(c, "ReportItems", "Textbox", "Value"))).ToList()
        End Function

        ''' <summary>The expressions of the plain reports: =Parameters!x.Value, =Fields!x.Value, a literal.</summary>
        Private Function Evaluate(ByVal expr As String, ByVal field As Func(Of String, Object)) As String
            If expr Is Nothing Then Return ""
            If Not expr.StartsWith("=") Then Return expr
            Dim e = expr.Substring(1).Trim()
            If e.StartsWith("Parameters!") AndAlso e.EndsWith(".Value") Then
                Dim v As String = Nothing
                m_Values.TryGetValue(e.Substring(11, e.Length - 17), v)
                Return If(v, "")
            End If
            If e.StartsWith("Fields!") AndAlso e.EndsWith(".Value") AndAlso field IsNot Nothing Then
                Dim v = field(e.Substring(7, e.Length - 13))
                Return If(v Is Nothing OrElse TypeOf v Is DBNull, "", v.ToString())
            End If
            ' Any other expression is not evaluated: its text comes back with surrounding quotes
            ' removed, whereas the real engine evaluates full Visual Basic expressions.
            Return e.Trim(""""c)
        End Function

        ''' <summary>The value of a report field in one item: its DataField, looked up as DataTable does (case-insensitive when no exact match).</summary>
        Private Shared Function FieldOf(ByVal dataSet As XElement, ByVal item As Object, ByVal field As String) As Object
            Dim f = Kids(Kid(dataSet, "Fields"), "Field").FirstOrDefault(Function(x) CStr(x.Attribute("Name")) = field)
            Dim column = If(f Is Nothing, field, If(CStr(Kid(f, "DataField")), field))
            If TypeOf item Is DataRowView Then item = DirectCast(item, DataRowView).Row
            If TypeOf item Is DataRow Then
                Dim r = DirectCast(item, DataRow)
                Return If(r.Table.Columns.Contains(column), r(column), Nothing)
            End If
            Dim prop = TypeDescriptor.GetProperties(item).Find(column, True)
            Return If(prop Is Nothing, Nothing, prop.GetValue(item))
        End Function

        Private Shared Function ItemsOf(ByVal value As Object) As IEnumerable
            If value Is Nothing Then Return New Object() {}
            If TypeOf value Is DataTable Then Return DirectCast(value, DataTable).Rows
            If TypeOf value Is DataSet Then Return DirectCast(value, DataSet).Tables(0).Rows
            Return DirectCast(value, IEnumerable)
        End Function

        ''' <summary>An Excel 2003 XML workbook (SpreadsheetML): title lines, the heading row, the rows.</summary>
        Private Shared Function SpreadsheetOf(ByVal page As ReportPage) As Byte()
            Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim table = New XElement(ss + "Table")
            Dim addRow = Sub(cells As IEnumerable(Of String))
                             table.Add(New XElement(ss + "Row", cells.Select(Function(c) New XElement(ss + "Cell",
                                 New XElement(ss + "Data", New XAttribute(ss + "Type", "String"), c)))))
                         End Sub
            For Each t In page.Titles
                addRow({t})
            Next
            addRow(page.Headers)
            For Each r In page.Rows
                addRow(r)
            Next
            Dim doc = New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""),
                New XElement(ss + "Workbook", New XAttribute("xmlns", ss.NamespaceName), New XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName),
                    New XElement(ss + "Worksheet", New XAttribute(ss + "Name", "Sheet1"), table)))
            Using ms As New MemoryStream
                Using w As New StreamWriter(ms, New UTF8Encoding(False))
                    doc.Save(w)
                End Using
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>A small PDF (A4 landscape): title lines, then the heading and rows in columns.
        ''' Text is in the standard STSong-Light CJK font (UCS-2), so Chinese and Latin both show.</summary>
        Private Shared Function PdfOf(ByVal page As ReportPage) As Byte()
            ' Pages break every 40 lines at fixed positions, not by the report's own page size and
            ' layout as the real PDF renderer does.
            Const linesPerPage As Integer = 40
            Dim cols = Math.Max(1, page.Headers.Count)
            Dim lines As New List(Of String())
            For Each t In page.Titles
                lines.Add({t})
            Next
            lines.Add(page.Headers.ToArray())
            lines.AddRange(page.Rows)
            Dim contents As New List(Of String)
            For first = 0 To lines.Count - 1 Step linesPerPage
                Dim sb As New StringBuilder("BT /F1 10 Tf" & vbLf)
                For i = first To Math.Min(lines.Count, first + linesPerPage) - 1
                    Dim y = 560 - (i - first) * 13
                    For c = 0 To lines(i).Length - 1
                        If String.IsNullOrEmpty(lines(i)(c)) Then Continue For
                        Dim x = If(lines(i).Length = 1, 40, 40 + c * (762 \ cols))
                        Dim hex = BitConverter.ToString(Encoding.BigEndianUnicode.GetBytes(lines(i)(c))).Replace("-", "")
                        sb.Append("1 0 0 1 " & x & " " & y & " Tm <" & hex & "> Tj" & vbLf)
                    Next
                Next
                contents.Add(sb.Append("ET").ToString())
            Next
            Dim objs As New List(Of String)
            objs.Add("<< /Type /Catalog /Pages 2 0 R >>")
            Dim kidsRef = String.Join(" ", Enumerable.Range(0, contents.Count).Select(Function(k) (5 + 2 * k) & " 0 R"))
            objs.Add("<< /Type /Pages /Kids [" & kidsRef & "] /Count " & contents.Count & " >>")
            objs.Add("<< /Type /Font /Subtype /Type0 /BaseFont /STSong-Light /Encoding /UniGB-UCS2-H /DescendantFonts [4 0 R] >>")
            objs.Add("<< /Type /Font /Subtype /CIDFontType0 /BaseFont /STSong-Light /CIDSystemInfo << /Registry (Adobe) /Ordering (GB1) /Supplement 2 >> /FontDescriptor << /Type /FontDescriptor /FontName /STSong-Light /Flags 6 /FontBBox [0 -200 1000 900] /ItalicAngle 0 /Ascent 880 /Descent -120 /CapHeight 880 /StemV 93 >> >>")
            For k = 0 To contents.Count - 1
                objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 842 595] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (6 + 2 * k) & " 0 R >>")
                objs.Add("<< /Length " & contents(k).Length & " >>" & vbLf & "stream" & vbLf & contents(k) & vbLf & "endstream")
            Next
            Dim ascii = Encoding.ASCII
            Using ms As New MemoryStream
                Dim write = Sub(s As String)
                                Dim b = ascii.GetBytes(s)
                                ms.Write(b, 0, b.Length)
                            End Sub
                write("%PDF-1.4" & vbLf)
                Dim offsets As New List(Of Long)
                For n = 0 To objs.Count - 1
                    offsets.Add(ms.Position)
                    write((n + 1) & " 0 obj" & vbLf & objs(n) & vbLf & "endobj" & vbLf)
                Next
                Dim xref = ms.Position
                write("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each o In offsets
                    write(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                write("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
                Return ms.ToArray()
            End Using
        End Function
    End Class

    ''' <summary>The viewer: the title text boxes above, the table below; an error shows in their place.</summary>
    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly m_Titles As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Top, .BorderStyle = BorderStyle.None, .Name = "Titles"}
        Private ReadOnly m_Table As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .Name = "Table"}

        Public Sub New()
            Controls.Add(m_Table)
            Controls.Add(m_Titles)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property LocalReport As New LocalReport
        ''' <summary>
        ''' ProcessingMode and the zoom settings are only stored: the stub always processes
        ''' LocalReport and never zooms, while the real control uses a server report in Remote mode
        ''' and scales the page by zoom.
        ''' </summary>
        Public Property ProcessingMode As ProcessingMode = ProcessingMode.Local
        Public Property ZoomMode As ZoomMode = ZoomMode.FullPage
        Public Property ZoomPercent As Integer = 100
        Private m_DisplayMode As DisplayMode = DisplayMode.Normal

        ''' <summary>
        ''' The mode is only stored and nothing reads it, so the display does not change, unlike the
        ''' real control's print-layout preview.
        ''' </summary>
        Public Sub SetDisplayMode(ByVal mode As DisplayMode)
            m_DisplayMode = mode
        End Sub

        ''' <summary>Processes the report and shows it; a processing error is shown in the viewer, as
        ''' the real control does, and not thrown.</summary>
        Public Sub RefreshReport()
            m_Table.Columns.Clear()
            Try
                Dim page = LocalReport.Process()
                m_Titles.Lines = page.Titles.ToArray()
                For Each h In page.Headers
                    m_Table.Columns.Add("c" & m_Table.Columns.Count, h)
                Next
                For Each r In page.Rows
                    m_Table.Rows.Add(r)
                Next
            Catch ex As Exception
                m_Titles.Lines = {ex.Message}
            End Try
            m_Titles.Height = (Math.Max(1, m_Titles.Lines.Length) + 1) * m_Titles.Font.Height
        End Sub
    End Class
End Namespace
