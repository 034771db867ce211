''' <summary>
''' Dialog that adds or edits a location button record in cardinfo and then updates the FrmCardsite
''' that opened it. The constructor keeps that form, and btnOK_Click writes to the database before
''' touching its grid. Adding reloads the whole grid, while editing patches the selected row's cells
''' in place.
''' </summary>
Public Class FrmAddCard
    ''' <summary>
    ''' Set only by the constructor and used unchecked in btnOK_Click.
    ''' </summary>
    Dim Fc_Form As FrmCardsite

    Sub New(ByVal form As FrmCardsite)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Fc_Form = form
    End Sub

    ''' <summary>
    ''' AddorXG 1 adds a new address button, unless its number is already an address or staff
    ''' button; AddorXG 2 saves the name and note of the grid row DgvMyselrow (by its cardid).
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As New ADODB.Command
        Dim recordsAffected As Object = Nothing
        ' The name is required in both modes and is checked before any database work.
        If Trim(TxtCardName.Text) = "" Then
            MsgBox("请输入地点名称", MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End If
        cmd.ActiveConnection = conn
        If AddorXG = 1 Then
            If Trim(TxtCardNumber.Text) = "" Then
                MsgBox("请输入地点钮号", MsgBoxStyle.Exclamation, "提示")
                Exit Sub
            End If
            Dim rs As New ADODB.Recordset
            cmd.CommandText = "select CardNum from cardinfo where cardnum=? union select CardNum from pmaninfo where cardnum=?"
            ' The query has two positional placeholders, so the same trimmed number is bound
            ' twice, in order.
            cmd.Parameters.Append(cmd.CreateParameter("cardnum", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 24, Trim(TxtCardNumber.Text)))
            cmd.Parameters.Append(cmd.CreateParameter("pmannum", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 24, Trim(TxtCardNumber.Text)))
            ' A keyset cursor is used so RecordCount gives a real count.
            rs.Open(cmd, Type.Missing, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            Dim exists As Boolean = rs.RecordCount > 0
            rs.Close()
            If exists Then
                MsgBox(Trim(TxtCardNumber.Text) & " 已经登记过了", MsgBoxStyle.Exclamation, "提示")
                Exit Sub
            End If
            ' A fresh command is built because the old one still holds the two lookup parameters,
            ' which do not match the insert's three placeholders.
            cmd = New ADODB.Command
            cmd.ActiveConnection = conn
            cmd.CommandText = "insert into cardinfo ([cardnum],[cardname],[cardaddms]) values (?,?,?)"
            cmd.Execute(recordsAffected, New Object() {Trim(TxtCardNumber.Text), Trim(TxtCardName.Text), txtboxMs.Text})
            Fc_Form.DataGridView1.Columns.Clear()
            Fc_Form.LoadSite()
            Fc_Form.DataGVBcolor()
        Else
            With Fc_Form.DataGridView1.Rows(DgvMyselrow)
                cmd.CommandText = "update cardinfo set [cardname]=?,[cardaddms]=? where [cardid]=?"
                ' The row's cardid comes from cell 5, and cells 1 and 4 are written locally so no
                ' reload is needed.
                cmd.Execute(recordsAffected, New Object() {Trim(TxtCardName.Text), txtboxMs.Text, .Cells(5).Value})
                .Cells(1).Value = Trim(TxtCardName.Text)
                .Cells(4).Value = txtboxMs.Text
            End With
        End If
        ' OK is reached only after a save; every earlier Exit Sub leaves the dialog open.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
