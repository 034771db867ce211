' Gives the grid in DataGridView2 a merged-cell look and row colouring, and turns week-day numbers
' into localized text. Hbcel_W and Hbcel_D work the same way: each compares every row with the row
' below it and blanks the repeated text so that only the first row of each run shows it. They
' differ in which columns they group, blank and colour, and only Hbcel_W drives ProgressBar1. All
' text comes from the resource manager in rm.
Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared As Object, so calls such as getstring are late-bound and resolved at run time
    ''' against the "quadano.FrmXCjgCx" resources.
    ''' </summary>
    Dim rm As Object = New Resources.ResourceManager("quadano.FrmXCjgCx", System.Reflection.Assembly.GetExecutingAssembly)

    Public Sub Hbcel_W()
        Dim j As Integer
        Dim tff As Boolean

        ' With one row or none there is no pair to compare, so the bar is hidden and nothing is
        ' changed.
        If DataGridView2.Rows.Count <= 1 Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ' The loop's last index is Count - 2 because each pass also reads row i + 1, so the bar's
        ' maximum matches the final i.
        ProgressBar1.Maximum = DataGridView2.Rows.Count - 2
        ProgressBar1.Visible = True

        For i As Integer = 0 To DataGridView2.Rows.Count - 2
            Dim 值一 As String = CStr(DataGridView2.Rows(i).Cells(0).Value)
            Dim 值下二 As String = CStr(DataGridView2.Rows(i + 1).Cells(0).Value)
            Dim 值一1 As String = CStr(DataGridView2.Rows(i).Cells(1).Value)
            Dim 值下二1 As String = CStr(DataGridView2.Rows(i + 1).Cells(1).Value)

            ' Runs are grouped by column 1. j counts how many matching pairs in a row have been
            ' seen, and tff records that a run is open.
            If 值一1 = 值下二1 Then
                If j = 0 Then
                    '终止合并后,开始新的合并
                    DataGridView2.Rows(i).Cells(1) = New GridViewCustomCellAIJ02412001(False, False)
                    DataGridView2.Rows(i).Cells(2) = New GridViewCustomCellAIJ02412001(False, False)

                ElseIf j > 0 Then
                    '已有合并,后续合并
                    DataGridView2.Rows(i).Cells(1) = New GridViewCustomCellAIJ02412001(False, False)
                    DataGridView2.Rows(i).Cells(1).Value = ""
                    DataGridView2.Rows(i).Cells(2) = New GridViewCustomCellAIJ02412001(False, False)
                    DataGridView2.Rows(i).Cells(2).Value = ""

                End If
                j += 1
                tff = True

            Else

                ' Row i differs from the next row, so it is the last row of an open run and its
                ' text is blanked too. For column 1 values A, A, A, B: row 0 keeps "A", and rows 1
                ' and 2 are blanked.
                j = 0
                If tff = True Then
                    DataGridView2.Rows(i).Cells(1).Value = ""
                    DataGridView2.Rows(i).Cells(2).Value = ""
                    tff = False

                End If

            End If


            ' Rows whose column 8 equals resource "str31" get pink in columns 3 to 9, and all
            ' other rows get AliceBlue.
            If DataGridView2.Rows(i).Cells(8).Value = rm.getstring("str31") Then
                For cm As Integer = 3 To 9
                    DataGridView2.Rows(i).Cells(cm).Style.BackColor = Color.Pink
                Next
            Else
                For cm As Integer = 3 To 9
                    DataGridView2.Rows(i).Cells(cm).Style.BackColor = Color.AliceBlue
                Next
            End If
            ProgressBar1.Value = i

        Next

        ProgressBar1.Visible = False

    End Sub
    Public Sub Hbcel_D()
        Dim j As Integer
        Dim tff As Boolean


        ' Same grouping as Hbcel_W but keyed on column 1 and blanking columns 0 and 1. With fewer
        ' than two rows the loop body never runs.
        For i As Integer = 0 To DataGridView2.Rows.Count - 2
            Dim 值一 As String = CStr(DataGridView2.Rows(i).Cells(1).Value)
            Dim 值下二 As String = CStr(DataGridView2.Rows(i + 1).Cells(1).Value)
            If 值一 = 值下二 Then
                If j = 0 Then
                    '终止合并后,开始新的合并
                    DataGridView2.Rows(i).Cells(0) = New GridViewCustomCellAIJ02412001(False, False)
                    DataGridView2.Rows(i).Cells(1) = New GridViewCustomCellAIJ02412001(False, False)
                ElseIf j > 0 Then
                    '已有合并,后续合并
                    DataGridView2.Rows(i).Cells(0) = New GridViewCustomCellAIJ02412001(False, False)
                    DataGridView2.Rows(i).Cells(0).Value = ""
                    DataGridView2.Rows(i).Cells(1) = New GridViewCustomCellAIJ02412001(False, False)
                    DataGridView2.Rows(i).Cells(1).Value = ""
                End If
                j += 1
                tff = True
            Else
                j = 0
                If tff = True Then
                    DataGridView2.Rows(i).Cells(0).Value = ""
                    DataGridView2.Rows(i).Cells(1).Value = ""
                    tff = False
                End If

            End If

            ' Here the flag column is 7 and the coloured range is columns 3 to 8.
            If DataGridView2.Rows(i).Cells(7).Value = rm.getstring("str31") Then
                For cm As Integer = 3 To 8
                    DataGridView2.Rows(i).Cells(cm).Style.BackColor = Color.Pink
                Next
            Else
                For cm As Integer = 3 To 8
                    DataGridView2.Rows(i).Cells(cm).Style.BackColor = Color.AliceBlue
                Next
            End If

        Next

    End Sub


    Public Function weekintotostr(ByVal number As String) As String
        Dim mv As String = number
        ' The String is compared with Integer cases, so the text is converted to a number first.
        ' Values 1 to 7 map to resources "str32" to "str38", and any other number returns "".
        Select Case mv
            Case 1
                Return rm.getstring("str32")
            Case 2
                Return rm.getstring("str33")
            Case 3
                Return rm.getstring("str34")
            Case 4
                Return rm.getstring("str35")
            Case 5
                Return rm.getstring("str36")
            Case 6
                Return rm.getstring("str37")
            Case 7
                Return rm.getstring("str38")
            Case Else
                Return ""
        End Select
    End Function
End Class
