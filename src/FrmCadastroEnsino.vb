' Maintains records of the entidadeeducativa table, each an id and a descricao, through a form
' with buttons for new, save, delete, search and close. txtCodigoPrincipal holds the id of the
' record currently loaded or just saved, and stays empty for a new one. Salvar and Excluir decide
' what to do from that field. A record reaches the form through Localizar, either from Enter in
' txtCodigo or from the search form opened by PesquisaSimplesEnsino. Salvar then runs an UPDATE
' keyed by txtCodigoPrincipal or, after checking that the typed code is free, an INSERT.
Imports ADODB
Imports Apoio.UI
Imports Modulos

Public Class FrmCadastroEnsino

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        classPrincipal.LimparForm(Me)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimplesEnsino()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' ********************************************************************************
            ' Se a tecla for [ENTER], procura o dado digitado no campo.
            ' ********************************************************************************
            If IsNumeric(txtCodigo.Text) Then
                ' IsNumeric guards CDbl, which would throw on non-numeric text, so empty or
                ' non-numeric input just does nothing on Enter.
                Localizar(CDbl(txtCodigo.Text))
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F3 Then
            ' ********************************************************************************
            ' Se a tecla for [F3], abre a pesquisa para a entidade educativa.
            ' ********************************************************************************
            Call PesquisaSimplesEnsino()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub Excluir()
        Dim SQL As String

        ' ********************************************************************************
        ' Analisa se há alguma entidade educativa para poder excluir.
        ' ********************************************************************************
        If Not txtCodigoPrincipal.Text.Length > 0 Then
            MsgBox("É necessário informar uma entidade educativa antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
        Else
            If MsgBox("Deseja realmente excluir essa entidade educativa?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir contrato") = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The id comes from txtCodigoPrincipal, not txtCodigo, so the record deleted is the
            ' one loaded or saved, whatever is typed in the code field now.
            SQL = "DELETE FROM `entidadeeducativa` WHERE `id`=" & txtCodigoPrincipal.Text
            If classMySQL.Executar(SQL, True, True, 0) Then

                ' The form is cleared only after the delete succeeds, so on failure the shown data
                ' stays.
                classPrincipal.LimparForm(Me)

                MsgBox("Entidade educativa excluída com sucesso.", MsgBoxStyle.Information, "Confirmação")
            End If
        End If
    End Sub

    Public Sub Localizar(ByVal id As Double)
        Dim SQL As String
        Dim rs As New Recordset

        ' ********************************************************************************
        ' Define a instrução SQL.
        ' ********************************************************************************
        SQL = "SELECT `descricao` FROM `entidadeeducativa` WHERE `id`=" & CStr(id)

        ' The form is cleared before the query, so an id that is not found, or a failed query,
        ' leaves the form as LimparForm left it.
        classPrincipal.LimparForm(Me)

        ' ********************************************************************************
        ' Executa a consulta.
        ' ********************************************************************************
        If classMySQL.Consultar(SQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' The code is shown with at least two digits: 7 becomes 07, while 123 stays 123.
                ' Copying it to txtCodigoPrincipal marks the record as loaded for Salvar and
                ' Excluir.
                txtCodigo.Text = Format(id, "00")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = CStr(rs.Fields("descricao").Value) & ""
            End If
            rs.Close()
        End If
    End Sub

    Private Sub PesquisaSimplesEnsino()
        Dim formulario As New frmPesquisaSimples

        formulario.p1FormOrigem = Me
        ' The search form is handed this form and the text Localizar, so keep this string matching
        ' the public method's name.
        formulario.p2MetodoOrigem = "Localizar"
        formulario.p3Tabela = "entidadeeducativa"
        formulario.p5OrdemListagem = "`id`,`descricao`"
        formulario.p6Colunas = modVariavelPesq.ensinoPesqP6
        formulario.p7ColunasLista = modVariavelPesq.ensinoPesqP7
        formulario.p8ColunasFiltro = modVariavelPesq.ensinoPesqP8

        formulario.Show(Me)
    End Sub

    Private Sub Salvar()
        Dim SQL As String = ""
        Dim SQLConsulta As String
        Dim Inclusao As Boolean = True
        Dim Codigo As Long

        ' ********************************************************************************
        ' Validação dos campos obrigatórios.
        ' ********************************************************************************
        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
        ElseIf Not Long.TryParse(txtCodigo.Text, Codigo) Then
            MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
        ElseIf txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
        Else
            ' ********************************************************************************
            ' Formata a instrução SQL
            ' ********************************************************************************
            If txtCodigoPrincipal.Text.Length > 0 Then
                ' A filled txtCodigoPrincipal means an existing record, so the UPDATE uses that id
                ' and ignores any change typed into txtCodigo.
                SQL = "UPDATE `entidadeeducativa` SET "

                ' Single quotes are doubled so that a description such as Jardim d'Infância stays
                ' inside the SQL literal.
                SQL = SQL & "`descricao`='" & Replace(txtDescricao.Text, "'", "''") & "' "

                SQL = SQL & "WHERE `id`=" & txtCodigoPrincipal.Text
            Else
                Dim rs As New Recordset

                SQLConsulta = "SELECT `id`, `descricao` FROM `entidadeeducativa` WHERE `id` = " & txtCodigo.Text
                If Not classMySQL.Consultar(SQLConsulta, rs, True, True) Then
                    ' If the lookup itself fails, Salvar stops without saving anything.
                    Exit Sub
                End If
                If rs.RecordCount > 0 Then
                    ' An existing id sets Inclusao to False, which skips the execute step below,
                    ' so no SQL runs.
                    Inclusao = False
                    MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                    txtCodigo.Focus()
                Else
                    Inclusao = True
                    SQL = "INSERT INTO `entidadeeducativa` SET "
                    SQL = SQL & "`id`=" & txtCodigo.Text & ","
                    SQL = SQL & "`descricao`='" & Replace(txtDescricao.Text, "'", "''") & "' "
                End If
                rs.Close()
            End If

            ' Inclusao also stays True on the update path, so both UPDATE and INSERT run here and
            ' both report the same success message.
            If Inclusao Then
                ' ********************************************************************************
                ' Executa a SQL.
                ' ********************************************************************************
                If classMySQL.Executar(SQL, True, True, 0) Then
                    If Not txtCodigoPrincipal.Text.Length > 0 Then
                        ' After an insert, the code is padded to two characters, so 5 becomes 05.
                        ' Filling txtCodigoPrincipal makes the next save update this record
                        ' instead of inserting it again.
                        txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(2, "0"c)
                        txtCodigo.Text = txtCodigoPrincipal.Text
                    End If
                    MsgBox("Entidade educativa incluída com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
                End If
            End If
        End If
    End Sub

End Class
