Imports System.Reflection
' J19-J24: address buttons (FrmMain tsBtnAddcardGL → FrmCardsite, FrmAddCard, FrmReport_Cardinfo).
Public Class CardsiteTests
    Implements IDisposable

    ''' <summary>
    ''' Set by StartWand, so that Dispose stops the wand simulator only in tests that started one.
    ''' </summary>
    Private wandStarted As Boolean

    ''' <summary>Closes the address-button forms a test left open, as the user would, and stops the wand.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied with ToList first, because closing a form removes it from
        ' Application.OpenForms while the loop is still walking it.
        For Each f In Application.OpenForms.OfType(Of FrmCardsite).ToList()
            f.Close()
        Next
        If wandStarted Then StopWand()
    End Sub

    ''' <summary>Starts the wand simulator holding buttons 00A10001 (known), 00C30001 (twice) and 00C30002.</summary>
    Private Sub StartWand(ParamArray args As String())
        wandStarted = True
        ' The args, such as "--v3" or "--old", pass the kind of wand through to the simulator; the
        ' four timed reads are the same for every kind.
        TestSupport.StartWand({"2024-05-06 08:00:05 00A10001", "2024-05-06 08:02:10 00C30001", "2024-05-06 08:05:40 00C30002", "2024-05-06 08:09:15 00C30001"}, args)
    End Sub

    ''' <summary>A fresh database holding route 线路一 and three address buttons, one of them on the route.</summary>
    Private Shared Function Seed() As Integer
        ' Each test seeds its own data on a fresh database, so row counts such as 5 below are the
        ' three seeded cards plus the ones the test adds.
        FreshDatabase()
        ConnDB.conn.Execute("insert into route (routename) values ('线路一')")
        ' The route id is read back by name rather than assumed, because the card on the route
        ' must store it in grid.
        Dim routeId = CInt(Scalar("select routeid from route where routename='线路一'"))
        ' grid holds the route id of the card; 0 marks a card on no route, which these tests call
        ' free.
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid) values ('00A10001','门口',0)")
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid) values ('00B20001','仓库'," & routeId & ")")
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname,grid) values ('00B20002','车间',0)")
        Return routeId
    End Function

    Private Shared Sub SelectRoute(f As FrmCardsite, name As String)
        ' Only the children of the tree's first root node are searched, and First throws if no
        ' route node has exactly that text.
        f.TreeViewRoute.SelectedNode = f.TreeViewRoute.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
    End Sub

    ''' <summary>Opens FrmCardsite as FrmMain's toolbar button does (an MDI child of the program's FrmMain).</summary>
    Private Shared Function Open(Optional cardSetRight As Boolean = True) As FrmCardsite
        Dim main = StartMain()
        ' The right is set before the toolbar click so that the form opens with it;
        ' WithoutTheCardSetRightTheToolbarsAreDisabled depends on this order.
        ConnDB.mycardset = cardSetRight
        main.tsBtnAddcardGL.PerformClick()
        ' Single fails the test if the click opened no FrmCardsite child or more than one.
        Return main.MdiChildren.OfType(Of FrmCardsite).Single()
    End Function

    ''' <summary>Runs action answering every message box with OK; returns their texts.</summary>
    Private Shared Function Confirmed(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' The callback records each modal form's message text and closes it with OK, so confirm
        ' prompts answered this way let the action go ahead; callers mostly check the last text,
        ' the final result message.
        WithModal(action, Sub(f)
                              texts.Add(MessageText(f))
                              f.DialogResult = DialogResult.OK
                          End Sub)
        Return texts
    End Function

    Private Shared Function Column(f As FrmCardsite, i As Integer) As String()
        ' Cells are read with CStr; in these tests column 1 is the address name, column 2 the card
        ' number and column 3 the free-or-used label.
        Return f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(i).Value)).ToArray()
    End Function

    Private Shared Sub SelectRow(f As FrmCardsite, name As String)
        Dim row = f.DataGridView1.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells(1).Value) = name)
        ' On failure the message lists the names the grid does show, which tells a missing row
        ' apart from a misspelled name.
        Assert.True(row IsNot Nothing, name & " not in " & String.Join(",", Column(f, 1)))
        ' The toolbar buttons clicked afterwards (edit, delete, convert) act on the current cell's
        ' row.
        f.DataGridView1.CurrentCell = row.Cells(1)
    End Sub

    Private Shared Function CardStr(key As String) As String
        ' Expected texts come from FrmCardsite's own resources, so the assertions hold whatever
        ' language those resources are in.
        Return Res("quadano.FrmCardsite", key)
    End Function

    <Fact>
    Sub J19_ListsAllFreeUsedByRouteAndSearch()
        Seed()
        Dim f = Open()
        ' All three seeded cards show, in insertion order, when the form opens.
        Assert.Equal({"门口", "仓库", "车间"}, Column(f, 1))
        ' ToolStripButton11 keeps the grid-0 cards (门口, 车间); ToolStripButton12 then keeps the one
        ' on a route (仓库).
        f.ToolStripButton11.PerformClick()
        Assert.Equal({"门口", "车间"}, Column(f, 1))
        f.ToolStripButton12.PerformClick()
        Assert.Equal({"仓库"}, Column(f, 1))
        ' Choosing the route narrows the grid to that route's single card.
        SelectRoute(f, "线路一")
        Assert.Equal({"仓库"}, Column(f, 1))
        ' The search matches card numbers as well as names: "B2" is in 00B20001 and 00B20002,
        ' while "门" only matches the name 门口.
        f.ToolStripTextBox1.Text = "B2"
        f.ToolStripButton2.PerformClick()
        Assert.Equal({"仓库", "车间"}, Column(f, 1))
        f.ToolStripTextBox1.Text = "门"
        f.ToolStripButton2.PerformClick()
        Assert.Equal({"门口"}, Column(f, 1))
        ' ToolStripButton10 brings all three cards back after the searches.
        f.ToolStripButton10.PerformClick()
        Assert.Equal(3, f.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Sub Rule_GridAboveZeroIsUsedAndZeroIsFree()
        Seed()
        Dim f = Open()
        ' Column 3 shows str20 for the two grid-0 cards and str19 for 仓库, whose grid is the route
        ' id.
        Assert.Equal({CardStr("str20"), CardStr("str19"), CardStr("str20")}, Column(f, 3))
        ' Row 1 is 仓库, the card on a route, and its name cell is coloured PowderBlue.
        Assert.Equal(Drawing.Color.PowderBlue, f.DataGridView1.Rows(1).Cells(1).Style.BackColor)
    End Sub

    <Fact>
    Sub J20_EditsInTheGridAddsAndEditsThroughFrmAddCardDeletesOneAndAll()
        Seed()
        ' An Admin card is added before the form opens; the delete-all step at the end shows that
        ' it is kept.
        ConnDB.conn.Execute("insert into cardinfo (cardnum,cardname) values ('Admin','Admin')")
        Dim f = Open()
        SelectRow(f, "门口")
        ' The database is read straight after EndEdit, so the in-grid change must be written when
        ' the edit ends, with no save button.
        f.DataGridView1.BeginEdit(True)
        f.DataGridView1.EditingControl.Text = "大门"
        f.DataGridView1.EndEdit()
        Assert.Equal("大门", Scalar("select cardname from cardinfo where cardnum='00A10001'"))

        WithModal(Sub() f.ToolStripButton7.PerformClick(),
                  Sub(d)
                      ' Forms other than the add dialog are left untouched by this callback; only
                      ' FrmAddCard is filled in.
                      If Not TypeOf d Is FrmAddCard Then Return
                      Dim add = DirectCast(d, FrmAddCard)
                      add.TxtCardNumber.Text = "00C30001"
                      add.TxtCardName.Text = "机房"
                      add.txtboxMs.Text = "二楼"
                      ' After the dialog's OK handler runs, the new row must be in the table and
                      ' in the grid without reopening the form.
                      Raise(add, "btnOK_Click")
                  End Sub)
        Assert.Equal("二楼", Scalar("select cardaddms from cardinfo where cardnum='00C30001' and cardname='机房'"))
        Assert.Contains("机房", Column(f, 1))
        ' A number already known is refused (the dialog is not shown: Mono leaves the forms disabled after a
        ' message box inside a modal dialog).
        Dim again As New FrmAddCard(f)
        again.TxtCardNumber.Text = "00C30001"
        again.TxtCardName.Text = "又一个"
        Assert.Single(MessagesOf(Sub() Raise(again, "btnOK_Click")))
        ' The refused add leaves exactly one row with that number.
        Assert.Equal(1, CInt(Scalar("select count(*) from cardinfo where cardnum='00C30001'")))
        ' This dialog was never shown, so the test disposes of it here.
        again.Dispose()

        SelectRow(f, "机房")
        WithModal(Sub() f.ToolStripButton9.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmAddCard Then Return
                      Dim edit = DirectCast(d, FrmAddCard)
                      ' In edit mode the number box is disabled and pre-filled, so only the name
                      ' and the description change, and the row is still found by its number
                      ' afterwards.
                      Assert.False(edit.TxtCardNumber.Enabled)
                      Assert.Equal("00C30001", edit.TxtCardNumber.Text)
                      edit.TxtCardName.Text = "机房A"
                      edit.txtboxMs.Text = "三楼"
                      Raise(edit, "btnOK_Click")
                  End Sub)
        ' The query joins name and description with + into one string, so a single Scalar checks
        ' both fields.
        Assert.Equal("机房A|三楼", Scalar("select cardname + '|' + cardaddms from cardinfo where cardnum='00C30001'"))
        Assert.Contains("机房A", Column(f, 1))

        SelectRow(f, "车间")
        ' Deleting one card needs the confirmation answered OK; afterwards the row is gone from
        ' both the table and the grid.
        Confirmed(Sub() f.ToolStripButton13.PerformClick())
        Assert.Equal(0, CInt(Scalar("select count(*) from cardinfo where cardnum='00B20002'")))
        Assert.DoesNotContain("车间", Column(f, 1))

        ' Worked count: before delete-all the table holds 大门, 仓库, 机房A and Admin (车间 was already
        ' deleted), so the message reports 3, and only Admin stays in column 2.
        Dim texts = Confirmed(Sub() f.ToolStripButton14.PerformClick())
        Assert.Equal(CardStr("str14") & 3 & CardStr("str15"), texts.Last())
        Assert.Equal({"Admin"}, Column(f, 2))
    End Sub

    <Fact>
    Sub J21_RegistersDownloadedRecordsWithGeneratedNamesOnce()
        Seed()
        ' The downloaded records hold 000100A10A00 twice and 00A10001, which is already a seeded
        ' card, so only two new numbers remain to register.
        For Each x In {"000100A10A00", "00A10001", "000200B20B00", "000100A10A00"}
            ConnDB.conn.Execute("insert into ReadRecord (Xaddress) values ('" & x & "')")
        Next
        Dim f = Open()
        ' New cards are named str30, a running number, then str31, numbered 1 and 2 in the order
        ' the numbers first appear; three seeded cards plus two give 5 rows.
        f.ToolStripButton1.PerformClick()
        Assert.Equal(CardStr("str30") & 1 & CardStr("str31"), Scalar("select cardname from cardinfo where cardnum='000100A10A00'"))
        Assert.Equal(CardStr("str30") & 2 & CardStr("str31"), Scalar("select cardname from cardinfo where cardnum='000200B20B00'"))
        Assert.Equal(5, f.DataGridView1.Rows.Count)
        ' A second download registers nothing more, because every number is now known.
        f.ToolStripButton1.PerformClick()
        Assert.Equal(5, CInt(Scalar("select count(*) from cardinfo")))
    End Sub

    <Fact>
    Sub J21_RegistersTheButtonsAV3WandReadOnce()
        Seed()
        ' The simulator's reads hold 00A10001, which is seeded, and 00C30001 twice, so the v3 read
        ' adds only 00C30001 and 00C30002.
        StartWand("--v3")
        Dim f = Open()
        Dim texts = Confirmed(Sub() f.ToolStripButton17.PerformClick())
        Assert.Equal(CardStr("str64"), texts.Last())
        ' From a v3 wand the name is str31 followed by the running number, whereas the record
        ' download puts str30 before the number and str31 after it.
        Assert.Equal(CardStr("str31") & 1, Scalar("select cardname from cardinfo where cardnum='00C30001'"))
        Assert.Equal(CardStr("str31") & 2, Scalar("select cardname from cardinfo where cardnum='00C30002'"))
        Assert.Equal(5, f.DataGridView1.Rows.Count)
        ' Reading the wand again leaves the table at 5 rows.
        Confirmed(Sub() f.ToolStripButton17.PerformClick())
        Assert.Equal(5, CInt(Scalar("select count(*) from cardinfo")))
    End Sub

    <Fact>
    Sub J21_RegistersTheButtonsAnOlderWandReadAndClearsItsLog()
        Seed()
        ' the port as 测试设备连接状态 saves it (WandTests.J12)
        ConnDB.WriteConfigInfo("system", "USBPort", "v/ttyUSB0", "myconfig.xml")
        StartWand("--old")
        Dim f = Open()
        ' ToolStripMenuItem4 reads the older wand; its new names take the str30, number, str31
        ' form.
        Confirmed(Sub() f.ToolStripMenuItem4.PerformClick())
        Assert.Equal(CardStr("str30") & 1 & CardStr("str31"), Scalar("select cardname from cardinfo where cardnum='00C30001'"))
        Assert.Equal(CardStr("str30") & 2 & CardStr("str31"), Scalar("select cardname from cardinfo where cardnum='00C30002'"))
        Assert.Equal(5, CInt(Scalar("select count(*) from cardinfo")))
        ' The second menu clears the wand's own record log, checked through the simulator's record
        ' list, and ends with the str33 message.
        Dim texts = Confirmed(Sub() f.删除设备里记录ToolStripMenuItem1.PerformClick())
        Assert.Equal(CardStr("str33"), texts.Last())
        Assert.Empty(Wand("record"))
    End Sub

    <Fact>
    Sub J24_WritesTheAddressNamesToAV3WandAndClearsThem()
        Seed()
        StartWand("--v3")
        Dim f = Open()
        ' Every card in the table is written to the wand as "number name", in insertion order.
        Confirmed(Sub() f.ToolStripButton18.PerformClick())
        Assert.Equal({"00A10001 门口", "00B20001 仓库", "00B20002 车间"}, Wand("name"))
        ' Button1 clears the names on the wand again.
        Confirmed(Sub() f.Button1.PerformClick())
        Assert.Empty(Wand("name"))
    End Sub

    <Fact>
    Sub Rule_ReadButtonsKnownAsAddressOrStaffAreNotRegisteredAgain()
        Seed()
        ' The staff card sits in pmaninfo with cardtype 2, not in cardinfo.
        ConnDB.conn.Execute("insert into pmaninfo (cardnum,cardname,cardtype) values ('00D40001','张三',2)")
        Dim f = Open()
        ' As ReadCRD hands them over: card, a space, the time; the last slot stays empty.
        f.LoadCardinfo({"00A10001 2024-05-06 08:00:05", "00D40001 2024-05-06 08:01:00", "00E50001 2024-05-06 08:02:10",
                        "00E50001 2024-05-06 08:03:10", "00E50002 2024-05-06 08:04:10", Nothing})
        ' Of the five reads, 00A10001 is a known address, 00D40001 a known staff card and 00E50001
        ' comes twice, so only 00E50001 and 00E50002 are added, named str31 with 1 and 2; the
        ' empty last slot adds nothing.
        Assert.Equal(CardStr("str31") & 1, Scalar("select cardname from cardinfo where cardnum='00E50001'"))
        Assert.Equal(CardStr("str31") & 2, Scalar("select cardname from cardinfo where cardnum='00E50002'"))
        ' The second new card is expected on the route with the lowest routeid.
        Assert.Equal(CInt(Scalar("select min(routeid) from route")), CInt(Scalar("select grid from cardinfo where cardnum='00E50002'")))
        ' Three seeded cards plus two new ones give 5, and the staff number never enters cardinfo.
        Assert.Equal(5, CInt(Scalar("select count(*) from cardinfo")))
        Assert.Equal(0, CInt(Scalar("select count(*) from cardinfo where cardnum='00D40001'")))
    End Sub

    <Fact>
    Sub J22_ConvertsAFreeButtonToStaffAndAddsASharedAddressButton()
        Seed()
        Dim f = Open()
        SelectRow(f, "仓库")
        ' 仓库 is on a route, so converting it is refused with its name followed by str25, and its
        ' row stays.
        Dim texts = Confirmed(Sub() f.tsbtnAlterCardToPman.PerformClick())
        Assert.Equal("仓库" & CardStr("str25"), texts.Last())
        Assert.Equal(1, CInt(Scalar("select count(*) from cardinfo where cardnum='00B20001'")))

        SelectRow(f, "门口")
        ' 门口 has grid 0, so it moves: it appears in pmaninfo with cardtype 2 under the same number
        ' and name, and it leaves cardinfo.
        Confirmed(Sub() f.tsbtnAlterCardToPman.PerformClick())
        Assert.Equal(2, CInt(Scalar("select cardtype from pmaninfo where cardnum='00A10001' and cardname='门口'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from cardinfo where cardnum='00A10001'")))

        SelectRow(f, "车间")
        ' Adding 车间 as a public address duplicates its row, so the same number and name appear
        ' twice in the table and in the grid.
        f.点击添加为公共地点钮ToolStripMenuItem.PerformClick()
        Assert.Equal(2, CInt(Scalar("select count(*) from cardinfo where cardnum='00B20002' and cardname='车间'")))
        Assert.Equal(2, Column(f, 1).Count(Function(n) n = "车间"))
    End Sub

    <Fact>
    Sub J23_PrintPreviewAndExcelExportOfTheRouteShown()
        Seed()
        Dim f = Open()
        SelectRoute(f, "线路一")
        Dim shown As DataTable = Nothing
        WithModal(Sub() f.tbtnPrint.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmReport_Cardinfo Then Return
                      Dim rpt = DirectCast(d, FrmReport_Cardinfo)
                      ' The preview's first data source holds the DataTable it shows; the test
                      ' keeps it and closes the preview.
                      shown = DirectCast(rpt.ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                      rpt.Close()
                  End Sub)
        ' Only the card on the selected route, 仓库, is in the preview, read from column cname.
        Assert.Equal({"仓库"}, shown.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cname"))).ToArray())

        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "cardsite-export.xls")
        ' Any old export is deleted first, so the file read below is the one this click wrote.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        WithModal(Sub() f.ToolStripButton16.PerformClick(),
                  Sub(d)
                      ' A form that ChooseFile does not answer is closed, so the click can return.
                      If Not ChooseFile(d, file) Then d.Close()
                  End Sub)
        ' The export holds only the route's card, 仓库, and not the free 车间.
        Assert.Contains("仓库", IO.File.ReadAllText(file))
        Assert.DoesNotContain("车间", IO.File.ReadAllText(file))
        ' after a search the preview shows the cards found
        f.ToolStripTextBox1.Text = "车间"
        f.ToolStripButton2.PerformClick()
        ' After the search the preview uses the cards found rather than the route's, so it shows
        ' only 车间.
        WithModal(Sub() f.tbtnPrint.PerformClick(),
                  Sub(d)
                      If Not TypeOf d Is FrmReport_Cardinfo Then Return
                      shown = DirectCast(DirectCast(d, FrmReport_Cardinfo).ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                      d.Close()
                  End Sub)
        Assert.Equal({"车间"}, shown.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cname"))).ToArray())
    End Sub

    <Fact>
    Sub WithoutTheCardSetRightTheToolbarsAreDisabled()
        Seed()
        Dim f = Open(cardSetRight:=False)
        ' Without mycardset both toolbars start disabled; opening the form again with the right
        ' enables ToolStrip1.
        Assert.False(f.ToolStrip1.Enabled)
        Assert.False(f.ToolStrip2.Enabled)
        f = Open()
        Assert.True(f.ToolStrip1.Enabled)
    End Sub
End Class
