Imports System.Globalization
''' <summary>
''' 人员钮管理: the staff buttons, table pmaninfo with CardType 2. The Admin row stays and is not
''' listed. FrmRpt_Pmaninfo prints what TextBox1 selects, titled with Me.Text.
''' </summary>
Public Class FrmPmanSet
    ''' <summary>
    ''' Declared without a type, so each rm.getstring call is resolved at run time and looks up the
    ''' string under the UI culture current at that moment.
    ''' </summary>
    Dim rm
    ''' <summary>
    ''' Index of the grid row that btnXG and btnDel act on; LoadPman resets it to 0, and
    ''' SelectionChanged and SelectCard move it.
    ''' </summary>
    Dim mySelRow As Integer

    Public Sub New()
        rm = New Resources.ResourceManager("quadano.FrmPmanset", System.Reflection.Assembly.GetExecutingAssembly())
        InitializeComponent()
    End Sub

    Private Sub FrmPmanSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the screen; the Double is rounded on assignment, e.g. (1080 - 401) /
        ' 2 = 339.5 becomes 340.
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) / 2
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) / 2
        Me.Icon = FrmMain.Icon
        Dim strLanguage As String = ""
        strLanguage = ConnDB.GetConfigInfo("system", "Language", strLanguage, "myconfig.xml")
        ' The culture is set before any of the lookups below, so the captions come out in the
        ' language stored in myconfig.xml.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
        Me.Text = rm.getstring("str0")
        tsbtnAll.Text = rm.getstring("str1")
        tsbtnPrint.Text = rm.getstring("str3")
        tsbtnExcel.Text = rm.getstring("str4")
        GroupBox1.Text = rm.getstring("str5")
        Label1.Text = rm.getstring("str17")
        Label2.Text = rm.getstring("str18")
        btnAdd.Text = rm.getstring("str6")
        btnXG.Text = rm.getstring("str7")
        btnDel.Text = rm.getstring("str8")
        ' Editing follows the same right as the address buttons.
        GroupBox1.Enabled = mycardset
        LoadPman()
    End Sub

    Private Sub FrmPmanSet_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Hands focus back to the default instance of the main form.
        FrmMain.Focus()
    End Sub

    ''' <summary>
    ''' Lists the staff buttons in cardid order, numbered 1..n, with the cardid in the hidden last
    ''' column. TextBox1 gets the same rows under the field names of Rpt_pmaninfo.rdlc.
    ''' </summary>
    Public Sub LoadPman()
        ' The correlated count numbers rows by rank, not by id, so cardids 3, 7 and 9 get sn 1, 2
        ' and 3; the empty bz column only supplies a remark field.
        Dim strSql As String = "SELECT (Select count(cardid) from pmaninfo AS T2 where T2.cardid<= T1.cardid and T2.cardnum<>'Admin') as sn, cardname as cname, CardNum as cnum, '' as bz, cardid FROM pmaninfo as T1 where cardnum<>'Admin' order by cardid"
        TextBox1.Text = strSql
        Dim rs As New ADODB.Recordset
        ' Columns are cleared and rebuilt on every call, so repeated reloads never stack duplicate
        ' columns.
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("sn", rm.getstring("str16"))
        DataGridView1.Columns.Add("cname", rm.getstring("str17"))
        DataGridView1.Columns.Add("cnum", rm.getstring("str18"))
        DataGridView1.Columns.Add("cardid", "")
        DataGridView1.Columns(0).Width = 50
        DataGridView1.Columns(1).Width = 180
        DataGridView1.Columns(2).Width = 180
        DataGridView1.Columns(3).Visible = False
        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.RowHeadersWidth = 20
        ' Cursor type 1 and lock type 1 are ADO's keyset cursor and read-only lock; the rows are
        ' only read forward once.
        rs.Open(strSql, conn, 1, 1)
        Do While Not rs.EOF
            DataGridView1.Rows.Add(rs.Fields("sn").Value, rs.Fields("cname").Value, rs.Fields("cnum").Value, rs.Fields("cardid").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        ' After a reload, edits and deletes act on the first row until another row is chosen or
        ' SelectCard finds one.
        mySelRow = 0
    End Sub

    Private Function InputOK() As Boolean
        ' Trim makes a name or number made only of spaces count as missing.
        If Trim(TxtCardName.Text) = "" Or Trim(TxtCardNumber.Text) = "" Then
            ' 48 is an OK-only box with the exclamation icon.
            MsgBox(rm.getstring("str9"), 48, rm.getstring("str24"))
            Return False
        End If
        Return True
    End Function

    Private Sub SelectCard(ByVal cardNum As String)
        For Each r As DataGridViewRow In DataGridView1.Rows
            ' There is no Exit For, so if several rows held the number the last one would be
            ' selected; with no match the selection is left as it was.
            If r.Cells(2).Value = cardNum Then
                DataGridView1.CurrentCell = r.Cells(1)
                mySelRow = r.Index
            End If
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not InputOK() Then Exit Sub
        Dim cardNum As String = Trim(TxtCardNumber.Text)
        ' The unique index on pmaninfo.CardNum refuses a number that is already there.
        Try
            ' The values fill the ? markers in order, and every new row gets CardType 2.
            RunSql("insert into pmaninfo ([CardNum],[CardName],[CardType]) values (?,?,2)", cardNum, Trim(TxtCardName.Text))
        Catch ex As Exception
            ' Any failure of the insert, not only a repeated number, is reported with the
            ' duplicate-number message str10.
            MsgBox(cardNum & rm.getstring("str10"), 48, rm.getstring("str24"))
            Exit Sub
        End Try
        LoadPman()
        SelectCard(cardNum)
    End Sub

    Private Sub btnXG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXG.Click
        ' Without rows, mySelRow would point at a row that does not exist.
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        If Not InputOK() Then Exit Sub
        Dim cardNum As String = Trim(TxtCardNumber.Text)
        Try
            ' The row is found by the cardid in the hidden fourth column, so the card number
            ' itself can be changed.
            RunSql("update pmaninfo set [CardName]=?,[CardNum]=? where [CardId]=?", Trim(TxtCardName.Text), cardNum, CInt(DataGridView1.Rows(mySelRow).Cells(3).Value))
        Catch ex As Exception
            MsgBox(cardNum & rm.getstring("str10"), 48, rm.getstring("str24"))
            Exit Sub
        End Try
        LoadPman()
        SelectCard(cardNum)
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' 65 is OK/Cancel with the information icon.
        If MsgBox(rm.getstring("str11") & DataGridView1.Rows(mySelRow).Cells(1).Value & rm.getstring("str12"), 65, rm.getstring("str24")) = MsgBoxResult.Cancel Then Exit Sub
        ' The Admin condition keeps that row even if a matching cardid were passed.
        RunSql("delete from pmaninfo where [CardId]=? and CardNum<>'Admin'", CInt(DataGridView1.Rows(mySelRow).Cells(3).Value))
        LoadPman()
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.CurrentCell Is Nothing Then Exit Sub
        ' Keeps mySelRow and both text boxes in step with the current cell, so a change is written
        ' to the row whose values are shown.
        mySelRow = DataGridView1.CurrentCell.RowIndex
        ' Prefixing "" turns an empty cell value into an empty string instead of failing.
        TxtCardName.Text = "" & DataGridView1.Rows(mySelRow).Cells(1).Value
        TxtCardNumber.Text = "" & DataGridView1.Rows(mySelRow).Cells(2).Value
    End Sub

    Private Sub tsbtnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnAll.Click
        LoadPman()
    End Sub

    Private Sub tsbtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPrint.Click
        Dim frmrp As New FrmRpt_Pmaninfo(Me)
        frmrp.ShowDialog()
    End Sub

    Private Sub tsbtnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnExcel.Click
        Dim frmrp As New FrmRpt_Pmaninfo(Me)
        ' The report is built without being shown, only so it can be exported.
        frmrp.RefreshReport()
        frmrp.exlExport()
    End Sub
End Class
