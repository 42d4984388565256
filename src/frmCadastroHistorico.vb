' Maintains rows of the MySQL table historico_conta from a form with a code box, a description box
' and txtCodigoPrincipal. txtCodigoPrincipal holds the id of the record currently loaded.
' Localizar and a successful insert fill it, and LimparForm resets the form. Salvar and Excluir
' read it to choose between UPDATE, INSERT and DELETE. A record is loaded by typing a code and
' pressing Enter, or through the search window opened by F3 or the search button, which is told
' Localizar is its origin method.
Imports Apoio.UI
Imports Modulos

Public Class FrmCadastroHistorico

    '============================================================================
    '*********     Informações Cadastro de Históricos
    '============================================================================

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    Private Sub Salvar()

        Dim codigoNumerico As Integer

        ' Only text that parses as an Integer passes, so an empty box or text like "12a" shows the
        ' message and stops the save.
        If txtCodigo.Text.Length <= 0 OrElse Not Integer.TryParse(txtCodigo.Text, codigoNumerico) Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
            Exit Sub
        End If

        Dim SQL As String
        Dim str_sql As String

        ' A filled txtCodigoPrincipal means a record is loaded, so the save becomes an UPDATE
        ' keyed by that id and the code box is not used.
        If txtCodigoPrincipal.Text.Length > 0 Then
            SQL = "UPDATE `historico_conta` SET "
            ' Backslashes are doubled before quotes are doubled, so O'Neil\x goes into the literal
            ' as O''Neil\\x.
            SQL = SQL & "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            SQL = SQL & "WHERE `id`=" & txtCodigoPrincipal.Text
        Else
            Dim rs As New ADODB.Recordset

            str_sql = "SELECT `id`, `descricao` FROM `historico_conta` WHERE `id` = " & txtCodigo.Text
            ' If Consultar returns False, the save ends without a message from this form.
            If Not classMySQL.Consultar(str_sql, rs, True, True) Then Exit Sub

            ' Any row with this id blocks the insert, and focus returns to the code box.
            If rs.RecordCount > 0 Then
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                txtCodigo.Focus()
                rs.Close()
                Exit Sub
            End If

            SQL = "INSERT INTO `historico_conta` SET "
            SQL = SQL & "`id`=" & txtCodigo.Text & ","
            SQL = SQL & "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            rs.Close()

        End If

        If classMySQL.Executar(SQL, True, True) Then
            If txtCodigoPrincipal.Text.Length <= 0 Then
                ' The inserted id is recorded, so the next save updates instead of inserting. Code
                ' 7 becomes 007 here, while Localizar shows the same id as 00007.
                txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(3, "0"c)
                txtCodigo.Text = txtCodigoPrincipal.Text
            End If

            MsgBox("Histórico incluído com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Salvo com sucesso")
        End If


    End Sub

    Private Sub Excluir()

        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um histórico antes de excluir.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse histórico?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir histórico") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim str_sql As String

        ' This runs only after the user confirms. The form is cleared only when Executar reports
        ' success.
        str_sql = "DELETE FROM `historico_conta` WHERE `id`=" & txtCodigoPrincipal.Text

        If classMySQL.Executar(str_sql, True, True) Then
            LimparForm(Me)
            MsgBox("histórico excluído com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Confirmação")
        End If

    End Sub

    Private Sub PesquisaSimples()

        Dim pesq As New Apoio.UI.frmPesquisaSimples

        pesq.p1FormOrigem = Me
        ' The search window receives this form and the name Localizar as its origin.
        pesq.p2MetodoOrigem = "Localizar"
        pesq.p3Tabela = "historico_conta"
        pesq.p5OrdemListagem = "`id`,`descricao`"
        pesq.p6Colunas = historicoPesqP6
        pesq.p7ColunasLista = historicoPesqP7
        pesq.p8ColunasFiltro = historicoPesqP8
        pesq.Show(Me)

    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter looks up the code only when IsNumeric accepts the text, and F3 opens the
            ' search window instead.
            If IsNumeric(txtCodigo.Text) Then Localizar(CDbl(txtCodigo.Text))
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Sub Localizar(id As Double)
        Dim str_sql As String

        str_sql = "SELECT * FROM `historico_conta` WHERE `id`=" & id

        Dim rs As New ADODB.Recordset

        ' Clearing before the query means an id that is not found leaves the form empty instead of
        ' showing the previous record.
        LimparForm(Me)

        If classMySQL.Consultar(str_sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' The id is padded to five digits, so 12 shows as 00012. Copying it to
                ' txtCodigoPrincipal makes later saves update this row.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                ' Appending "" turns a null description into an empty string.
                txtDescricao.Text = rs.Fields("descricao").Value & ""
            End If

            rs.Close()
        End If
    End Sub

End Class
