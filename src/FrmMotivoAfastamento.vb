' Windows form for keeping the motivo_afastamento table: it creates, updates, deletes and looks up
' one reason by its numeric code. A record reaches the form through Localizar, either when Enter
' is pressed in the code box or from the search window that PesquisaSimplesMotivo opens. Localizar
' fills both txtCodigo and the hidden key txtCodigoPrincipal. Whether txtCodigoPrincipal is filled
' then decides if Salvar runs an update or an insert, and Excluir can only run when it is filled.
' LimparForm clears the form and so resets this state.
Imports ADODB
Imports Apoio.UI
Imports Modulos

Public Class FrmMotivoAfastamento

    Private Sub btNovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btNovo.Click
        Call classPrincipal.LimparForm(Me)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSalvar.Click
        Call Salvar()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btExcluir.Click
        Call Excluir()
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btPesquisar.Click
        Call PesquisaSimplesMotivo()
    End Sub

    Private Sub btFechar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        Select Case e.KeyCode
            ' Enter loads a record only when the typed text is numeric, and F3 opens the same
            ' search window as the search button.
            Case Keys.Enter : If IsNumeric(txtCodigo.Text) Then Call Localizar(txtCodigo.Text)
            Case Keys.F3 : Call PesquisaSimplesMotivo()
        End Select
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub Excluir()
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um motivo antes de excluir.", vbExclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse motivo?", vbQuestion + vbYesNo, "Excluir motivo afastamento") = vbNo Then
            Exit Sub
        End If

        ' If the delete fails, the sub exits before clearing the form, so the record stays on
        ' screen.
        If Not classMySQL.Executar("delete from motivo_afastamento where id=" & Val(txtCodigoPrincipal.Text), True, True, 0) Then Exit Sub
        Call classPrincipal.LimparForm(Me)
        MsgBox("Motivo excluído com sucesso.", vbInformation + vbOKOnly, "Confirmação")
    End Sub

    ''' <summary>
    ''' Public so the search window can call it, because its name is passed as the string
    ''' "Localizar" in PesquisaSimplesMotivo and the two must stay matched.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim _qtd As String = "select `descricao` from `motivo_afastamento` where `id`=" & id
        Dim rq As New Recordset
        ' The form is cleared before querying, so an unknown id leaves an empty form with no
        ' message.
        Call classPrincipal.LimparForm(Me)

        If Not classMySQL.Consultar(_qtd, rq, True, True) Then Exit Sub
        If rq.RecordCount <= 0 Then Exit Sub

        ' The code is shown zero-padded to five digits, for example 42 becomes "00042".
        txtCodigo.Text = Format(id, "00000")
        txtCodigoPrincipal.Text = txtCodigo.Text
        ' Appending "" turns a null database value into an empty string.
        txtDescricao.Text = rq.Fields("descricao").Value & ""
    End Sub

    Private Sub PesquisaSimplesMotivo()
        With New frmPesquisaSimples
            .p1FormOrigem = Me
            .p2MetodoOrigem = "Localizar"
            .p3Tabela = "motivo_afastamento"
            .p5OrdemListagem = "`id`,`descricao`"

            'Colunas da tabela
            .p6Colunas = motivoAfastamentoPesqP6

            'Colunas do grid (0,1,...)
            .p7ColunasLista = motivoAfastamentoPesqP7

            'Colunas usadas no filtro
            .p8ColunasFiltro = motivoAfastamentoPesqP8

            .Show(Me)
        End With
    End Sub


    Private Sub Salvar()
        Dim strSql As String = ""
        Dim strSqlTestarId As String = ""
        Dim flagSalvar As Boolean = True

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", vbCritical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", vbCritical, "Folha.Net")
            Exit Sub
        End If

        ' txtCodigoPrincipal is only filled by Localizar or after a successful insert, so a filled
        ' value means the record already exists.
        If txtCodigoPrincipal.Text.Length > 0 Then
            'Update
            strSql = "update motivo_afastamento set "
            ' Backslashes are doubled and single quotes are doubled, so O'Brien becomes O''Brien
            ' inside the quoted literal.
            strSql = strSql & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "

            strSql = strSql & "where id=" & Val(txtCodigoPrincipal.Text)
        Else
            'Insert
            Dim rsql As New Recordset
            ' The typed code is checked first so a duplicate id is reported and the insert is
            ' skipped.
            strSqlTestarId = "SELECT id, descricao FROM motivo_afastamento WHERE id = " & Val(txtCodigo.Text)

            If Not classMySQL.Consultar(strSqlTestarId, rsql, True, True) Then Exit Sub
            If rsql.RecordCount > 0 Then
                flagSalvar = False
                MsgBox("Código já existe na base de dados.", vbCritical, "Folha.Net")
                txtCodigo.Focus()
            Else
                flagSalvar = True
                strSql = "insert into motivo_afastamento set "
                strSql = strSql & "id=" & Val(txtCodigo.Text) & ","
                strSql = strSql & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            End If
        End If

        If flagSalvar = True Then
            If classMySQL.Executar(strSql, True, True, 0) Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' After an insert the key is padded the same way Localizar pads it, for
                    ' example "7" becomes "00007". Any later save then becomes an update.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0")
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                ' The same message is shown after both inserts and updates.
                MsgBox("motivo de afastamento incluído com sucesso.", vbInformation, "Salvo com sucesso")
            End If
        End If

    End Sub

End Class
