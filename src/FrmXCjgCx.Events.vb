' Event handlers for a form of tabbed result grids: they build the grid columns, export the grid
' on the current tab, rerun the query when a filter checkbox is ticked, delete patrol records and
' open report dialogs. DataGridView1's selection handler stores the current row in a field, and
' the delete menu item later reads that field to find the record to remove. The selected tab index
' picks which grid is exported and which report dialog opens. The same index also decides whether
' Button1 is shown. Every checkbox handler that fires its query calls TjCxOk_W first and then
' Hbcel_W, and sorting DataGridView2 calls Hbcel_W again.
Partial Public Class FrmXCjgCx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row and column of DataGridView1's current cell, written by its SelectionChanged handler; the
    ''' delete menu reads only the row. Both fall back to 0 when there is no current cell or
    ''' myPlanDelorAdd is False.
    ''' </summary>
    Private mySelRow0 As Integer
    Private mySelCol0 As Integer
    ''' <summary>
    ''' Adds every column to the seven grids, with captions looked up in the resource manager by key
    ''' and fixed widths in pixels. Column names are just "1", "2" and so on. Other code in this
    ''' file reads cells by index, such as DataGridView1 cells 3 and 4 in the delete handler, so
    ''' adding or reordering columns here shifts those indexes.
    ''' </summary>
    Public Sub LoadDataGridView_Columns_HeaderText()
        DataGridView1.Columns.Add("1", rm.getstring("str53"))
        DataGridView1.Columns.Add("2", rm.getstring("str52"))
        DataGridView1.Columns.Add("3", rm.getstring("str43"))
        DataGridView1.Columns.Add("4", rm.getstring("str44"))
        DataGridView1.Columns.Add("5", rm.getstring("str49"))
        DataGridView1.Columns.Add("6", rm.getstring("str48"))
        DataGridView1.Columns.Add("7", rm.getstring("str54"))
        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).Width = 100
        DataGridView1.Columns(3).Width = 120
        DataGridView1.Columns(4).Width = 100
        DataGridView1.Columns(5).Width = 100
        DataGridView1.Columns(6).Width = 100

        ' Columns 0, 2 and 3 of DataGridView1 cannot be edited by the user. Column 3 holds the
        ' card number that the delete statement matches on.
        DataGridView1.Columns(3).ReadOnly = True

        DataGridView1.Columns(2).ReadOnly = True

        DataGridView1.Columns(0).ReadOnly = True

        ' Some keys are used in more than one grid. For example, "str43" captions DataGridView1
        ' column 2 and DataGridView2 column 3.
        DataGridView2.Columns.Add("1", rm.getstring("str39"))
        DataGridView2.Columns.Add("2", rm.getstring("str41"))
        DataGridView2.Columns.Add("3", rm.getstring("str42"))
        DataGridView2.Columns.Add("4", rm.getstring("str43"))
        DataGridView2.Columns.Add("5", rm.getstring("str56"))
        DataGridView2.Columns.Add("6", rm.getstring("str46"))
        DataGridView2.Columns.Add("7", rm.getstring("str47"))
        DataGridView2.Columns.Add("8", rm.getstring("str48"))
        DataGridView2.Columns.Add("9", rm.getstring("str49"))
        DataGridView2.Columns(0).Width = 60
        DataGridView2.Columns(1).Width = 100
        DataGridView2.Columns(2).Width = 100
        DataGridView2.Columns(3).Width = 100
        DataGridView2.Columns(4).Width = 100
        DataGridView2.Columns(5).Width = 100
        DataGridView2.Columns(6).Width = 100
        DataGridView2.Columns(7).Width = 100
        DataGridView2.Columns(8).Width = 100


        DataGridView3.Columns.Add("1", rm.getstring("str18"))
        DataGridView3.Columns.Add("2", rm.getstring("str19"))
        DataGridView3.Columns.Add("3", rm.getstring("str20"))
        DataGridView3.Columns.Add("4", rm.getstring("str21"))
        DataGridView3.Columns.Add("5", rm.getstring("str22"))
        DataGridView3.Columns.Add("6", rm.getstring("str23"))
        DataGridView3.Columns.Add("7", rm.getstring("str24"))
        DataGridView3.Columns.Add("8", rm.getstring("str25"))
        DataGridView3.Columns.Add("9", rm.getstring("str26"))
        DataGridView3.Columns.Add("10", rm.getstring("str27"))
        DataGridView3.Columns.Add("11", rm.getstring("str28"))
        DataGridView3.Columns.Add("12", rm.getstring("str29"))
        DataGridView3.Columns(0).Width = 80
        DataGridView3.Columns(1).Width = 80
        DataGridView3.Columns(2).Width = 80
        DataGridView3.Columns(3).Width = 80
        DataGridView3.Columns(4).Width = 80
        DataGridView3.Columns(5).Width = 80
        DataGridView3.Columns(6).Width = 80
        DataGridView3.Columns(7).Width = 100
        DataGridView3.Columns(8).Width = 100
        DataGridView3.Columns(9).Width = 100
        DataGridView3.Columns(10).Width = 100
        DataGridView3.Columns(11).Width = 100

        DataGridView4.Columns.Add("1", rm.getstring("str57"))
        DataGridView4.Columns.Add("2", rm.getstring("str58"))
        DataGridView4.Columns.Add("3", rm.getstring("str44"))
        DataGridView4.Columns.Add("4", rm.getstring("str39"))
        DataGridView4.Columns.Add("5", rm.getstring("str59"))
        DataGridView4.Columns.Add("6", rm.getstring("str60"))
        DataGridView4.Columns(0).Width = 100
        DataGridView4.Columns(1).Width = 100
        DataGridView4.Columns(2).Width = 120
        DataGridView4.Columns(3).Width = 100
        DataGridView4.Columns(4).Width = 100
        DataGridView4.Columns(5).Width = 100

        DataGridView5.Columns.Add("1", rm.getstring("str67"))
        DataGridView5.Columns.Add("2", rm.getstring("str68"))
        DataGridView5.Columns.Add("3", rm.getstring("str69"))
        DataGridView5.Columns.Add("4", rm.getstring("str71"))
        DataGridView5.Columns(0).Width = 170
        DataGridView5.Columns(1).Width = 150
        DataGridView5.Columns(2).Width = 100
        DataGridView5.Columns(3).Width = 100

        DataGridView6.Columns.Add("1", rm.getstring("str67"))
        DataGridView6.Columns.Add("2", rm.getstring("str72"))
        DataGridView6.Columns.Add("3", rm.getstring("str68"))
        DataGridView6.Columns.Add("4", rm.getstring("str69"))
        DataGridView6.Columns.Add("5", rm.getstring("str75"))
        DataGridView6.Columns(0).Width = 170
        DataGridView6.Columns(1).Width = 150
        DataGridView6.Columns(2).Width = 100
        DataGridView6.Columns(3).Width = 100
        DataGridView6.Columns(4).Width = 100


        DataGridView7.Columns.Add("1", rm.getstring("str67"))
        DataGridView7.Columns.Add("2", rm.getstring("str73"))
        DataGridView7.Columns.Add("3", rm.getstring("str68"))
        DataGridView7.Columns.Add("4", rm.getstring("str69"))
        DataGridView7.Columns.Add("5", rm.getstring("str71"))
        DataGridView7.Columns(0).Width = 170
        DataGridView7.Columns(1).Width = 150
        DataGridView7.Columns(2).Width = 100
        DataGridView7.Columns(3).Width = 100
        DataGridView7.Columns(4).Width = 100
    End Sub

    Private Sub btnExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportExcel.Click
        ' Choose is 1-based, so the index is shifted by one. Tabs 0, 1, 2 and 3 map to
        ' DataGridView1, DataGridView2, DataGridView6 and DataGridView4. For example, with tab 2
        ' selected, Choose(3, ...) picks DataGridView6.
        Dim grid As DataGridView = Choose(TabControl1.SelectedIndex + 1, DataGridView1, DataGridView2, DataGridView6, DataGridView4)
        ' The tab caption and the route combo text are passed along with the grid to the export
        ' routine.
        ExportXLsD.myExportXLsD(grid, TabControl1.SelectedTab.Text, CmbRoute.Text)
    End Sub
    ''' <summary>
    ''' Chkhege and ChkAddress act as a pair where ticking one unticks the other. Unticking
    ''' ChkAddress raises its own handler, but that handler does nothing because the box is now
    ''' clear. So only the box the user ticked reruns TjCxOk_W and Hbcel_W. Clearing a box directly
    ''' runs no query.
    ''' </summary>
    Private Sub Chkhege_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chkhege.CheckedChanged
        If Chkhege.Checked Then

            ChkAddress.Checked = False
            TjCxOk_W()
            Hbcel_W()
        End If
    End Sub
    Private Sub ChkAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAddress.CheckedChanged
        If ChkAddress.Checked Then

            Chkhege.Checked = False

            TjCxOk_W()
            Hbcel_W()
        End If
    End Sub

    ''' <summary>
    ''' Same pairing as above, here for ChkPman and ChkPmanSj.
    ''' </summary>
    Private Sub ChkPman_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPman.CheckedChanged
        If ChkPman.Checked Then
            ChkPmanSj.Checked = False

            TjCxOk_W()
            Hbcel_W()
        End If
    End Sub
    Private Sub ChkPmanSj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPmanSj.CheckedChanged
        If ChkPmanSj.Checked Then
            ChkPman.Checked = False

            TjCxOk_W()
            Hbcel_W()
        End If
    End Sub
    ''' <summary>
    ''' A new route selection reloads the names that depend on it, through LoadRouteAddName.
    ''' </summary>
    Private Sub CmbRoute_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRoute.SelectedIndexChanged
        LoadRouteAddName()
    End Sub
    ''' <summary>
    ''' Hbcel_W runs again after the user sorts DataGridView2, because a sort reorders the rows of
    ''' that grid.
    ''' </summary>
    Private Sub DataGridView2_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView2.Sorted
        Hbcel_W()
    End Sub
    ''' <summary>
    ''' Deletes one PatrolTime record chosen from DataGridView1. The key is the card number in cell
    ''' 3 and the time in cell 4 of the row stored in mySelRow0. It runs only after the user
    ''' confirms.
    ''' </summary>
    Private Sub 删除记录ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除记录ToolStripMenuItem.Click
        Dim sqlText As String, mybz As Integer
        With DataGridView1
            ' A grid with a single row is treated as having nothing to delete.
            If .Rows.Count = 1 Then Exit Sub
            ' The new-input row and rows with no card number are skipped before the prompt
            ' appears, so the user is never asked to confirm a delete that cannot match a record.
            If .Rows(mySelRow0).IsNewRow OrElse IsDBNull(.Rows(mySelRow0).Cells(3).Value) OrElse .Rows(mySelRow0).Cells(3).Value Is Nothing Then
                Exit Sub
            End If
            mybz = MessageBox.Show(rm.getstring("str76"), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            ' OKCancel returns 2 (Cancel) when the user backs out, and that ends the handler.
            If mybz = 2 Then Exit Sub
            ' ADODB binds "?" placeholders by position. So the two Append calls below must stay in
            ' this order: card number first, then time.
            sqlText = "delete from PatrolTime where AddCardNum=? and PatrolTime=?"
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = conn
            cmd.CommandText = sqlText
            cmd.Parameters.Append(cmd.CreateParameter("AddCardNum", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, .Rows(mySelRow0).Cells(3).Value))
            ' The time parameter is typed adDate and gets no size. Its value comes straight from
            ' cell 4 of the same row.
            cmd.Parameters.Append(cmd.CreateParameter("PatrolTime", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , .Rows(mySelRow0).Cells(4).Value))
            cmd.Execute()
            ' The grid row is removed only after Execute returns. If the command throws, the row
            ' stays on screen. Mono's RemoveAt leaves a bound row's data in the table, so the
            ' bound row itself is deleted, with no current cell for Mono to move onto the new row.
            Dim delRow As Object = .Rows(mySelRow0).DataBoundItem
            .CurrentCell = Nothing
            delRow.Delete()
        End With
    End Sub
    ''' <summary>
    ''' Reading CurrentCell throws when the grid has no current cell. On Error sends that case to
    ''' L0, which resets both fields to 0 instead of raising.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        On Error GoTo L0
        mySelRow0 = DataGridView1.CurrentCell.RowIndex
        mySelCol0 = DataGridView1.CurrentCell.ColumnIndex
        ' When myPlanDelorAdd is False, the stored position is forced back to row 0, column 0.
        If myPlanDelorAdd = False Then mySelRow0 = 0 : mySelCol0 = 0 : Exit Sub
        Exit Sub
L0:
        mySelCol0 = 0
        mySelRow0 = 0
    End Sub
    Private Sub 报表预览ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 报表预览ToolStripMenuItem.Click

    End Sub
    Private Sub 报表预览打印ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 报表预览打印ToolStripMenuItem.Click


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Each tab index opens its own modal report form, which receives this form. Tab 2 has no
        ' report, and the SelectedIndexChanged handler below hides Button1 on that tab.
        Select Case TabControl1.SelectedIndex
            Case 0
                Dim mfrm As New FrmReport_Records(Me)
                mfrm.ShowDialog()
            Case 1
                Dim mfrm As New FrmReport_Check(Me)
                mfrm.ShowDialog()
            Case 2
            Case 3
                Dim mfrm As New FrmReport_check_address(Me)
                mfrm.ShowDialog()
        End Select

    End Sub

    ''' <summary>
    ''' Keeps Button1 visible only on tabs that Button1_Click has a report for.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            Case 0
                Button1.Visible = True
            Case 1
                Button1.Visible = True
            Case 2
                Button1.Visible = False
            Case 3
                Button1.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Each print button opens its own summary report as a modal dialog and passes this form to it.
    ''' </summary>
    Private Sub btnPrint1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint1.Click
        Dim mfrm As New FrmReport_Hz(Me)
        mfrm.ShowDialog()
    End Sub

    Private Sub btnPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint2.Click
        Dim mfrm As New FrmReport_Hz1(Me)
        mfrm.ShowDialog()
    End Sub

    Private Sub btnPrint3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint3.Click
        Dim mfrm As New FrmReport_Hz2(Me)
        mfrm.ShowDialog()
    End Sub
End Class
