''' <summary>
''' Exports a DataGridView's contents into a new, visible Excel workbook through late-bound COM
''' automation. Both functions write a title built from exceltitle and routename in row 1, a
''' timestamp in row 2 and bold column headers in row 3. They then copy the cell values into a
''' two-dimensional object array and assign it in one step to the block starting at A4. The first
''' function formats the bordered area as text before filling it. The second turns Nothing cells
''' into empty strings and draws borders after filling and autofitting. Each returns True on
''' success, or False after showing a message box when the grid has no rows or any step throws.
''' </summary>
Module ExportXLsD
    Public Function myExportXLsD(ByVal x As DataGridView, ByVal exceltitle As String, ByVal routename As String) As Boolean
        Try
            If x.Rows.Count <= 0 Then
                MessageBox.Show("没有记录可以导出", "没有可以导出的项目", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Dim xlapp, xlbok As Object
            Dim i As Integer
            ' CreateObject starts a separate Excel instance, and every member call below resolves
            ' only at run time, so a failing call surfaces as an exception caught at the end.
            xlapp = CreateObject("Excel.Application")
            xlbok = xlapp.workbooks.add
            Dim ir As Integer = 0
            Dim ic As Integer = 0
            With xlbok
                .worksheets(1).cells(1, 2) = exceltitle & "[" & routename & "]"
                .worksheets(1).cells(2, 1) = "Date:" & Now
                .worksheets(1).Range("B1:c1:d1:e1").MergeCells = True
                .worksheets(1).Range("A2:b2:c2").MergeCells = True
                .worksheets(1).cells(1, 2).Font.Size = 18
                .worksheets(1).cells(1, 2).Font.FontStyle = "加粗"
                .worksheets(1).cells(1, 2).HorizontalAlignment = -4108
                For i = 1 To x.Columns.Count
                    .Worksheets(1).Cells(3, i) = x.Columns(i - 1).HeaderCell.Value
                    .Worksheets(1).Cells(3, i).Font.FontStyle = "加粗"
                Next
            End With
            ' The bounds use Rows.Count, new-row line included, so the array has exactly the shape
            ' of the A4 block it is assigned to later.
            Dim daSet(x.Rows.Count - 1, x.Columns.Count - 1) As Object
            ' The grid's new-row line, where it has one, is not copied; its row in daSet stays empty.
            For ir = 1 To x.Rows.Count - IIf(x.AllowUserToAddRows, 1, 0)
                For ic = 1 To x.Columns.Count
                    ' An empty cell (Nothing) stays empty.
                    If TypeOf x.Item(ic - 1, ir - 1).Value IsNot Guid Then
                        daSet(ir - 1, ic - 1) = x.Item(ic - 1, ir - 1).Value
                    Else
                        daSet(ir - 1, ic - 1) = x.Item(ic - 1, ir - 1).Value.ToString
                    End If
                Next
            Next

            With xlbok.Worksheets(1)
                ' After the loops ir = copied rows + 1 and ic = Columns.Count + 1. For example, 9
                ' copied rows and 5 columns give A1:E12.
                Dim _ranged As Object = .Range(.Cells(1, 1), .Cells(ir + 2, ic - 1))
                ' The borders span the title, date, header and copied data rows.
                _ranged.Borders.LineStyle = 1
                Dim _rangeh As Object = .Range(.Cells(1, 1), .Cells(ir + 2, ic - 1))
                With _rangeh
                    ' This runs before the values are assigned, so numbers and dates arrive stored
                    ' as text rather than being converted by Excel.
                    _rangeh.NumberFormatLocal = "@" '设置单元格，在Excel 中为文本格式
                End With
            End With
            ' Rows.Count by Columns.Count matches the daSet bounds, so 10 rows and 5 columns fill
            ' A4:E13.
            Dim xlsheet = xlbok.worksheets(1).range("A4").Resize(x.Rows.Count, x.Columns.Count)
            xlsheet.Value = daSet
            xlbok.worksheets(1).Cells.EntireColumn.AutoFit()

            ' The workbook is left open and unsaved for the user, and the local references are
            ' dropped.
            xlapp.visible = True
            xlbok = Nothing
            xlapp = Nothing
            Return True
        Catch ex As Exception
            ' Inside this Catch, Err.Description carries the caught exception's message.
            MessageBox.Show(Err.Description.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Function myExportXLsD_c(ByVal x As DataGridView, ByVal exceltitle As String, ByVal routename As String) As Boolean
        Try
            If x.Rows.Count <= 0 Then
                MessageBox.Show("没有记录可以导出", "没有可以导出的项目", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Dim xlapp, xlbok As Object
            Dim i As Integer
            xlapp = CreateObject("Excel.Application")
            xlbok = xlapp.workbooks.add
            Dim ir As Integer = 0
            Dim ic As Integer = 0
            With xlbok
                .worksheets(1).cells(1, 2) = exceltitle & "[" & routename & "]"
                .worksheets(1).cells(2, 1) = "Date:" & Now
                .worksheets(1).Range("B1:c1:d1:e1").MergeCells = True
                .worksheets(1).Range("A2:b2:c2").MergeCells = True
                .worksheets(1).cells(1, 2).Font.Size = 18
                .worksheets(1).cells(1, 2).Font.FontStyle = "加粗"
                .worksheets(1).cells(1, 2).HorizontalAlignment = -4108
                For i = 1 To x.Columns.Count
                    .Worksheets(1).Cells(3, i) = x.Columns(i - 1).HeaderCell.Value
                    .Worksheets(1).Cells(3, i).Font.FontStyle = "加粗"
                Next
            End With
            Dim daSet(x.Rows.Count - 1, x.Columns.Count - 1) As Object
            For ir = 1 To x.Rows.Count - IIf(x.AllowUserToAddRows, 1, 0)
                For ic = 1 To x.Columns.Count
                    ' Unlike the first function, empty cells become empty strings.
                    If x.Item(ic - 1, ir - 1).Value Is Nothing Then
                        daSet(ir - 1, ic - 1) = ""
                    ElseIf x.Item(ic - 1, ir - 1).Value.GetType.ToString <> "System.Guid" Then
                        daSet(ir - 1, ic - 1) = x.Item(ic - 1, ir - 1).Value
                    Else
                        daSet(ir - 1, ic - 1) = x.Item(ic - 1, ir - 1).Value.ToString
                    End If
                Next
            Next

            ' No text format is applied here, so Excel interprets numbers and dates as it receives
            ' them.
            Dim xlsheet = xlbok.Worksheets(1).range("A4").Resize(x.Rows.Count, x.Columns.Count)
            xlsheet.Value = daSet
            xlbok.worksheets(1).Cells.EntireColumn.AutoFit()

            With xlbok.Worksheets(1)
                ' The border range is taken from the loop counters, so 3 copied rows and 2 columns
                ' give A1:B6.
                Dim _ranged As Object = .Range(.Cells(1, 1), .Cells(ir + 2, ic - 1))
                With _ranged
                    _ranged.Borders.LineStyle = 1
                End With
            End With
            xlapp.visible = True
            xlbok = Nothing
            xlapp = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module
