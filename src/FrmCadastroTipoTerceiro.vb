' Maintains the tipo_autonomo table from a form: the grid is filled with every row on load, a row
' is picked by double-click for editing or cleared with the new button, and saving builds an
' INSERT or UPDATE while deleting first checks for use in terceiro. txtCodigoPrincipal carries the
' id of the row being edited, and an empty value means a new record, which decides both the save
' path and whether deletion is allowed. After each successful save or delete the fields are
' cleared and the grid reloaded, so the grid always reflects the table.
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Public Class FrmCadastroTipoTerceiro

    Private Sub FrmCadastroTipoAutonomo_Load(sender As Object, e As EventArgs) Handles Me.Load
        BuscarTipos()
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        ' LimparTela empties txtCodigoPrincipal, so the next save inserts instead of updating;
        ' enabling the group box unlocks the input fields.
        LimparTela()
        GroupBox1.Enabled = True
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        salvar()
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Close()
    End Sub
    '************************* Preenchimento *******************************
    Private Sub BuscarTipos()

        Dim sql As String
        Dim rs As New Recordset
        dgvBloco1.Rows.Clear()
        sql = "SELECT * FROM `tipo_autonomo` ORDER BY `id`"

        dgvBloco1.Rows.Clear()
        ' Rows are appended in id order; the column alignment and full-row selection are only
        ' applied when the query succeeds.
        If Consultar(sql, rs, True, True) Then

            Do While Not rs.EOF
                ' Column positions matter: 0 is id, 1 descricao, 2 nome_rubrica, and the
                ' double-click handler reads them back by these indexes.
                dgvBloco1.Rows.Add(rs.Fields("id").Value, rs.Fields("descricao").Value, rs.Fields("nome_rubrica").Value)
                rs.MoveNext()
            Loop
            dgvBloco1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            dgvBloco1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
            dgvBloco1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft

            dgvBloco1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            rs.Close()
        End If

    End Sub
    '************************* Apoio *******************************
    Private Sub LimparTela()
        txtCodigoPrincipal.Text = ""
        txtCodigo.Text = ""
        txtDescricao.Text = ""
        txtRubrica.Text = ""
        ' Code entry is reopened here because it is locked while an existing row is being edited.
        txtCodigo.Enabled = True
    End Sub
    '************************* Validação *******************************
    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub
    '************************* Manipulação *******************************
    Private Sub dgvBloco1_DoubleClick(sender As Object, e As EventArgs) Handles dgvBloco1.DoubleClick
        If dgvBloco1.Rows.Count > 0 Then
            ' The id goes into both txtCodigoPrincipal, which switches save to UPDATE mode, and
            ' txtCodigo, which is then locked because the UPDATE never changes the id.
            txtCodigoPrincipal.Text = dgvBloco1(0, dgvBloco1.CurrentRow.Index).Value
            txtCodigo.Text = dgvBloco1(0, dgvBloco1.CurrentRow.Index).Value
            txtDescricao.Text = dgvBloco1(1, dgvBloco1.CurrentRow.Index).Value
            txtRubrica.Text = dgvBloco1(2, dgvBloco1.CurrentRow.Index).Value
            GroupBox1.Enabled = True
            txtCodigo.Enabled = False
        Else
            MsgBox("Não existe itens para visualização !", vbInformation, "Atenção")
        End If
    End Sub

    '************************* Gravar *******************************
    Private Sub salvar()

        Dim sql As String
        Dim mensagem As String = ""

        If VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' With an id loaded the row is updated by that id and txtCodigo is ignored; otherwise the
        ' typed code becomes the new id, e.g. "12" gives 12 through Val and CLng.
        If txtCodigoPrincipal.Text.Length > 0 Then
            sql = "UPDATE `tipo_autonomo` SET "
        Else
            sql = "INSERT INTO `tipo_autonomo` SET "
            sql = sql & "`id`=" & CLng(Val(txtCodigo.Text)) & ", "
        End If

        ' Backslashes are doubled and single quotes doubled so the text stays inside the quoted
        ' literal, e.g. a\b'c is sent as a\\b''c.
        sql = sql & "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "', "
        sql = sql & "`nome_rubrica`='" & Replace(Replace(txtRubrica.Text, "\", "\\"), "'", "''") & "' "

        If txtCodigoPrincipal.Text.Length > 0 Then
            ' The WHERE clause is added only for updates, using the id taken from the grid.
            sql = sql & " WHERE `id` =" & txtCodigoPrincipal.Text
        End If

        ' On failure the fields are left filled so the user can retry; only success clears and
        ' reloads.
        If Not Executar(sql, True, True, 0) Then
            MsgBox("Problemas ao atualizar o tipo do autônomo.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If

        LimparTela()
        BuscarTipos()
    End Sub
    '************************* Validação *******************************
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim campos As Boolean = True
        ' Each required field is checked independently and its message appended, so all missing
        ' fields are reported together, e.g. empty code and rubrica give two lines.
        If txtCodigo.Text.Length = 0 Then
            campos = False
            mensagem = "O campo código é obrigátorio" & vbNewLine
        End If
        If txtDescricao.Text.Length = 0 Then
            campos = False
            mensagem = mensagem & "O campo descrição é obrigátorio" & vbNewLine
        End If
        If txtRubrica.Text.Length = 0 Then
            campos = False
            mensagem = mensagem & "O campo rubrica é obrigátorio" & vbNewLine
        End If
        Return campos
    End Function
    '************************* Excluir *******************************
    Private Sub Excluir()
        Dim sql As String
        Dim rs As New Recordset
        If txtCodigoPrincipal.Text.Length = 0 Then
            MsgBox("É necessário informar o registro antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        If MsgBox("Deseja realmente excluir esse registro?", vbYesNo + vbQuestion, "Excluir Registro") = vbNo Then
            Exit Sub
        Else
            ' Deletion is refused when any terceiro row references this type through
            ' tipo_terceiro.
            sql = "SELECT * FROM `terceiro` WHERE `tipo_terceiro` = " & txtCodigoPrincipal.Text
            If Consultar(sql, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    MsgBox("Operação cancelada. Existe Terceiro cadastrado com esse tipo.", MsgBoxStyle.Information, "Folha")
                    rs.Close()
                    Exit Sub
                End If
                rs.Close()
            End If
            sql = "DELETE FROM `tipo_autonomo` WHERE `id`=" & txtCodigoPrincipal.Text
            If Not Executar(sql, True, True, 0) Then
                MsgBox("Problemas ao excluir o tipo do autônomo.", MsgBoxStyle.Exclamation, "Processo cancelado")
                Exit Sub
            End If
            ' After deletion the form returns to the empty state and the grid is rebuilt without
            ' the removed row.
            MsgBox("Registro excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
            LimparTela()
            BuscarTipos()
        End If
    End Sub

End Class
