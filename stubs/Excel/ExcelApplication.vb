' Stands in for Microsoft Excel's COM automation object (ProgId "Excel.Application"), which is not
' here. CreateObject("Excel.Application") finds this class by its ProgId. Only the members
' ExportXLsD calls: a workbook of worksheets keeping cell values; formatting calls are accepted
' and dropped. Setting Visible shows the first sheet's cells in a window.
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Property Visible As Boolean
            Get
                Return m_Window IsNot Nothing AndAlso m_Window.Visible
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Workbooks.Items.Count > 0 Then
                    ' The window is a snapshot of the first sheet's cells at this moment, so later
                    ' writes are not shown, unlike Excel, whose window follows every change.
                    m_Window = Workbooks.Items(0).Worksheets(1).Window()
                    m_Window.Show()
                ElseIf Not value AndAlso m_Window IsNot Nothing Then
                    m_Window.Hide()
                End If
            End Set
        End Property
        Private m_Window As Form
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)
        Public Function Add() As Workbook
            Items.Add(New Workbook)
            Return Items(Items.Count - 1)
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets
    End Class

    Public Class Sheets
        Private ReadOnly m_Sheets As New List(Of Worksheet) From {New Worksheet With {.Name = "Sheet1"}}
        Default Public ReadOnly Property Item(ByVal index As Object) As Worksheet
            Get
                ' Only a numeric index works here; Excel's Sheets also takes a sheet name, which
                ' CInt cannot convert.
                Return m_Sheets(CInt(index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Public Property Name As String
        Friend ReadOnly Values As New Dictionary(Of Long, Object)
        Friend MaxRow, MaxCol As Integer

        Friend Function Key(ByVal row As Integer, ByVal col As Integer) As Long
            Return CLng(row) * 100000 + col
        End Function

        Friend Sub SetCell(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            Values(Key(row, col)) = value
            MaxRow = Math.Max(MaxRow, row)
            MaxCol = Math.Max(MaxCol, col)
        End Sub

        Friend Function GetCell(ByVal row As Integer, ByVal col As Integer) As Object
            Dim v As Object = Nothing
            Values.TryGetValue(Key(row, col), v)
            Return v
        End Function

        ''' <summary>All cells; Cells(r, c) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        ''' <summary>Range("A4"), Range("B1:c1:d1:e1") (first to last reference), Range(cell1, cell2).</summary>
        Public ReadOnly Property Range(ByVal cell1 As Object, Optional ByVal cell2 As Object = Nothing) As Range
            Get
                If TypeOf cell1 Is Range Then
                    Dim a = DirectCast(cell1, Range)
                    Dim b = If(TypeOf cell2 Is Range, DirectCast(cell2, Range), a)
                    Return New Range(Me, a.Row, a.Column, b.Row + b.RowCount - a.Row, b.Column + b.ColumnCount - a.Column)
                End If
                Dim refs = CStr(cell1).Split(":"c)
                Dim r1 = 0, c1 = 0, r2 = 0, c2 = 0
                ParseA1(refs(0), r1, c1)
                ParseA1(refs(refs.Length - 1), r2, c2)
                Return New Range(Me, r1, c1, r2 - r1 + 1, c2 - c1 + 1)
            End Get
        End Property

        Private Shared Sub ParseA1(ByVal a1 As String, ByRef row As Integer, ByRef col As Integer)
            col = 0
            Dim i = 0
            Do While i < a1.Length AndAlso Char.IsLetter(a1(i))
                col = col * 26 + (AscW(Char.ToUpperInvariant(a1(i))) - 64)
                i += 1
            Loop
            row = CInt(a1.Substring(i))
        End Sub

        ''' <summary>A window showing the cells, row and column numbers as Excel gives them.</summary>
        Friend Function Window() As Form
            Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .Name = "Cells", .AllowUserToAddRows = False}
            For c = 1 To MaxCol
                Dim name = ""
                Dim n = c
                Do While n > 0
                    name = ChrW(65 + (n - 1) Mod 26) & name
                    n = (n - 1) \ 26
                Loop
                grid.Columns.Add(name, name)
            Next
            For r = 1 To MaxRow
                Dim cells(MaxCol - 1) As Object
                For c = 1 To MaxCol
                    cells(c - 1) = GetCell(r, c)
                Next
                grid.Rows.Add(cells)
                grid.Rows(r - 1).HeaderCell.Value = CStr(r)
            Next
            Dim f As New Form With {.Text = "Excel - " & Name, .Width = 800, .Height = 500}
            f.Controls.Add(grid)
            Return f
        End Function
    End Class

    ''' <summary>A block of cells of one sheet. Its default member is the cell (row, col) within it.</summary>
    Public Class Range
        Private ReadOnly m_Sheet As Worksheet

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal col As Integer, ByVal rows As Integer, ByVal cols As Integer)
            m_Sheet = sheet
            Me.Row = row
            Me.Column = col
            RowCount = rows
            ColumnCount = cols
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend ReadOnly RowCount, ColumnCount As Integer

        Default Public Property Item(ByVal row As Object, ByVal col As Object) As Object
            Get
                Return New Range(m_Sheet, Me.Row + CInt(row) - 1, Column + CInt(col) - 1, 1, 1)
            End Get
            Set(ByVal value As Object)
                Item(row, col).Value = value
            End Set
        End Property

        ''' <summary>One value for one cell, a 2-D array for a block (a scalar fills the block).</summary>
        Public Property Value As Object
            Get
                ' A multi-cell range gives only its top-left value here, whereas Excel returns a
                ' 2-D array of all its cells.
                Return m_Sheet.GetCell(Row, Column)
            End Get
            Set(ByVal v As Object)
                If TypeOf v Is Range Then v = DirectCast(v, Range).Value
                ' A one-dimensional array writes nothing in this stub, while Excel spreads it
                ' along a row; cells beyond a smaller 2-D array are left as they were, where Excel
                ' puts #N/A.
                Dim a = TryCast(v, Array)
                For r = 0 To RowCount - 1
                    For c = 0 To ColumnCount - 1
                        If a Is Nothing Then
                            m_Sheet.SetCell(Row + r, Column + c, v)
                        ElseIf a.Rank = 2 AndAlso r <= a.GetUpperBound(0) AndAlso c <= a.GetUpperBound(1) Then
                            m_Sheet.SetCell(Row + r, Column + c, a.GetValue(r, c))
                        End If
                    Next
                Next
            End Set
        End Property

        Public Function Resize(ByVal rows As Object, ByVal cols As Object) As Range
            Return New Range(m_Sheet, Row, Column, CInt(rows), CInt(cols))
        End Function

        ' Formatting the stand-in accepts and does not show.
        Public Property MergeCells As Object
        Public Property HorizontalAlignment As Object
        Public Property NumberFormatLocal As Object
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Borders As New Borders

        Public ReadOnly Property EntireColumn As Range
            Get
                ' Excel widens the range to whole columns; here it stays the same block.
                Return Me
            End Get
        End Property

        Public Function AutoFit() As Object
            Return True
        End Function
    End Class

    Public Class Font
        Public Property Size As Object
        Public Property FontStyle As Object
    End Class

    Public Class Borders
        Public Property LineStyle As Object
    End Class
End Namespace
