' Windows form for adding, editing, deleting and looking up rows of the `cid` table. Button
' handlers route to Salvar, Excluir and PesquisaSimplesCid. txtCodigoPrincipal holds the id of the
' loaded row: when it is empty, Salvar inserts and Excluir refuses, and when it is filled, Salvar
' updates that row. The search form is given this form and the name of Localizar, the method that
' loads a row by id.
Imports ADODB
Imports Modulos
Imports Apoio.UI
Public Class FrmCadastroCid

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        classPrincipal.LimparForm(Me)
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Call Salvar()
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Call Excluir()
    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        Call PesquisaSimplesCid()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub Excluir()
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um CID antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        If MsgBox("Deseja realmente excluir esse CID?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir CID") = MsgBoxResult.No Then
            Exit Sub
        End If
        ' Val reads the leading number of the text, so "12" gives 12 and non-numeric text gives 0.
        Dim sql As String = "DELETE FROM `cid` WHERE `id`=" & Val(txtCodigoPrincipal.Text)
        If classMySQL.Executar(sql, True, True, 0) Then
            classPrincipal.LimparForm(Me)
            MsgBox("CID excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
        End If
    End Sub

    Private Sub PesquisaSimplesCid()
        Dim frm As New frmPesquisaSimples
        frm.p1FormOrigem = Me
        ' Passed as a string naming the public Localizar method below, so renaming that method
        ' means changing this text too.
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "cid"
        frm.p5OrdemListagem = "`id`,`codigo_cid`,`descricao`"
        frm.p6Colunas = cidPesqP6
        frm.p7ColunasLista = cidPesqP7
        frm.p8ColunasFiltro = cidPesqP8
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Clears the form first, so when no row matches, every field stays empty and
    ''' txtCodigoPrincipal stays blank, which makes the next save an insert.
    ''' </summary>
    Sub Localizar(ByVal id As Double)
        Dim sql As String = "SELECT * FROM `cid` WHERE `id`=" & id
        Dim rs As New ADODB.Recordset

        'limpa os objetos do formulário
        classPrincipal.LimparForm(Me)
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' Concatenating with "" turns a null column value into an empty string.
                txtCodigo.Text = rs.Fields("codigo_cid").Value & ""
                txtCodigoPrincipal.Text = id
                txtDescricao.Text = rs.Fields("descricao").Value & ""
            End If
            rs.Close()
        End If
    End Sub

    Private Sub Salvar()
        Dim sql As String = ""
        Dim tmpSql As String
        Dim podeSalvar As Boolean = True

        '/// validações ///
        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código CID obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        ElseIf txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
        '/// fim validações ///

        If txtCodigoPrincipal.Text.Length > 0 Then 'UPDATE
            sql = "UPDATE `cid` SET "
            sql &= "`codigo_cid`='" & TextoSql(txtCodigo.Text) & "', "
            sql &= "`descricao`='" & TextoSql(txtDescricao.Text) & "' "
            sql &= "WHERE `id`=" & Val(txtCodigoPrincipal.Text)
        Else 'INSERT
            Dim rsPesq As New ADODB.Recordset
            ' Uniqueness of codigo_cid is checked only on insert. An update can still set a code
            ' another row already has.
            tmpSql = "SELECT `descricao` FROM `cid` WHERE `codigo_cid` = '" & TextoSql(txtCodigo.Text) & "'"
            ' If the query fails, the save stops silently here, leaving sql empty and nothing
            ' executed.
            If Not classMySQL.Consultar(tmpSql, rsPesq, True, True) Then Exit Sub
            If rsPesq.RecordCount > 0 Then
                podeSalvar = False
                MsgBox("Código CID já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                podeSalvar = True
                sql = "INSERT INTO `cid` SET "
                sql = sql & "`codigo_cid`='" & TextoSql(txtCodigo.Text) & "', "
                sql = sql & "`descricao`='" & TextoSql(txtDescricao.Text) & "' "
            End If
            ' The recordset is closed only if it is open, so the close call is skipped when it is
            ' not.
            If rsPesq.State = ADODB.ObjectStateEnum.adStateOpen Then rsPesq.Close()
        End If
        If podeSalvar = True Then
            If classMySQL.Executar(sql, True, True, 0) Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' Storing the new id means a later save on the same form updates this row
                    ' instead of inserting a duplicate.
                    txtCodigoPrincipal.Text = getLastInsertID("cid")
                End If
                MsgBox("CID incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If
        End If
    End Sub

    Private Function TextoSql(ByVal valor As String) As String
        ' Doubles backslashes and single quotes before text goes into a quoted SQL literal. For
        ' example, a\'b becomes a\\''b.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

End Class
