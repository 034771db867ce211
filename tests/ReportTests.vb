' J17, J23, J25, J28, J30-J34: each report form opens from its caller with the caller's rows and
' titles, and its Excel/PDF export writes the file.
Public Class ReportTests
    ''' <summary>What a report viewer shows: its title lines and its table (headings first).</summary>
    Private Class Shown
        Public Titles As String()
        Public Table As New List(Of String())
    End Class

    Private Shared Function Read(viewer As Control) As Shown
        Dim s As New Shown With {.Titles = CType(viewer.Controls("Titles"), TextBox).Lines}
        Dim grid = CType(viewer.Controls("Table"), DataGridView)
        s.Table.Add(grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
        For Each r As DataGridViewRow In grid.Rows
            s.Table.Add(r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
        Next
        Return s
    End Function

    ''' <summary>Runs the caller's handler and reads the viewers of the report form it opens modally.</summary>
    Private Shared Function Preview(caller As Form, handler As String, ParamArray viewers As String()) As List(Of Shown)
        If viewers.Length = 0 Then viewers = {"ReportViewer1"}
        Dim result As New List(Of Shown)
        Dim messages As New List(Of String)
        WithModal(Sub() Raise(caller, handler),
                  Sub(f)
                      If f.Controls.Find(viewers(0), True).Length = 0 Then
                          messages.Add(MessageText(f))
                      Else
                          result.AddRange(viewers.Select(Function(v) Read(f.Controls.Find(v, True)(0))))
                      End If
                      f.Close()
                  End Sub)
        Assert.Empty(messages)
        Return result
    End Function

    ''' <summary>Runs an export handler, answering its save dialog with a new file; returns the file's text.</summary>
    Private Shared Function Export(caller As Object, handler As String, ext As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ext)
        Dim messages As New List(Of String)
        WithModal(Sub() Raise(caller, handler),
                  Sub(f)
                      Dim save = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Save")
                      If save Is Nothing Then
                          messages.Add(MessageText(f))
                          f.Close()
                      Else
                          f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = path
                          save.PerformClick()
                      End If
                  End Sub)
        Assert.True(IO.File.Exists(path), String.Join(" / ", messages))
        Dim text = If(ext = ".pdf", PdfText(path), IO.File.ReadAllText(path))
        IO.File.Delete(path)
        Return text
    End Function

    ''' <summary>The text a PDF shows, by Ghostscript (which also proves the file is a PDF).</summary>
    Private Shared Function PdfText(path As String) As String
        Dim p = Process.Start(New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- """ & path & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Return text
    End Function

    Private Shared Sub Exec(sql As String, ParamArray values As Object())
        Dim cmd As New ADODB.Command With {.ActiveConnection = ConnDB.conn, .CommandText = sql}
        For Each v In values
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 50, v))
        Next
        cmd.Execute()
    End Sub

    <Fact>
    Sub DropRecordsPrintWithTheirPeriod()
        FreshDatabase()
        Exec("insert into DropInfo(DropTime, machinenumber) values(?, ?)", Format(Now.AddDays(-1), "yyyy-MM-dd HH:mm:ss"), "7")
        Dim f As New FrmDropRecord
        f.Show()
        Raise(f, "btnQuery_Click")
        Dim s = Preview(f, "btnPrint_Click").Single()
        Assert.Equal(Res("quadano.FrmDropRecord", "str0"), s.Titles(0))
        Assert.StartsWith(Res("quadano.FrmDropRecord", "str41"), s.Titles(2))
        Assert.Equal(Res("quadano.FrmDropRecord", "str6"), s.Table(0)(1))
        Assert.Equal("7", s.Table(1)(1))
        f.Close()
    End Sub

    <Fact>
    Sub AddressButtonsPrintAndExport()
        FreshDatabase()
        Exec("insert into CardInfo(CardNum, CardName, CardAddMs) values(?, ?, ?)", "0001234567", "东门", "gate")
        Dim f As New FrmCardsite
        f.Show()
        f.TreeViewRoute.SelectedNode = f.TreeViewRoute.Nodes(0)
        Dim s = Preview(f, "tbtnPrint_Click").Single()
        Assert.Equal(f.TreeViewRoute.Nodes(0).Text, s.Titles(0))
        Assert.Contains(s.Table, Function(r) r.Contains("东门") AndAlso r.Contains("0001234567"))
        Assert.Contains("东门", Export(f, "ToolStripButton16_Click", ".xls"))
        f.Close()
    End Sub

    <Fact>
    Sub StaffButtonsPrintAndExport()
        FreshDatabase()
        Exec("insert into pmaninfo(CardNum, CardName, CardType) values(?, ?, 2)", "0007654321", "张三")
        Dim f As New FrmPmanSet
        f.Show()
        Dim s = Preview(f, "tsbtnPrint_Click").Single()
        Assert.Equal(f.Text, s.Titles(0))
        Assert.Equal(Res("quadano.FrmPmanset", "str17"), s.Table(0)(1))
        Assert.Equal({"1", "张三", "0007654321", ""}, s.Table(1))
        Assert.Contains("张三", Export(f, "tsbtnExcel_Click", ".xls"))
        f.Close()
    End Sub
End Class
