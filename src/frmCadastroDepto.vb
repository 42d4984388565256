' A form that maintains the department table: it loads one row by code, saves it as an update or
' an insert, deletes it, and bulk-imports a text file that replaces every row. The
' txtCodigoPrincipal box holds the code of the loaded row. Localizar and a successful insert fill
' it, Salvar uses it to choose between UPDATE and INSERT, and Excluir uses it as the row to
' delete. The search form is given the string "Localizar" and the target table, and it calls
' Localizar back with the chosen id.
Imports Modulos

Public Class frmCadastroDepto

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click

        Me.Close()

    End Sub

    Private Sub btImportar_Click(sender As Object, e As EventArgs) Handles btImportar.Click

        Importar()

    End Sub

    ''' <summary>
    ''' Deletes by txtCodigoPrincipal, not txtCodigo, so it targets the loaded row even after the
    ''' user edits the code box. The form is cleared only when Executar reports success.
    ''' </summary>
    Private Sub Excluir()

        Dim strSQL As String
        Dim X As MsgBoxResult

        If txtCodigoPrincipal.Text.Length > 0 Then

            X = MsgBox("Deseja realmente excluir esse departamento?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir departamento")
            If X = MsgBoxResult.No Then Exit Sub

            strSQL = "DELETE FROM `departamento` " & _
                     "WHERE `id`=" & CLng(txtCodigoPrincipal.Text)

            If classMySQL.Executar(strSQL, True, True, 0) Then
                classPrincipal.LimparForm(Me)

                MsgBox("Departamento excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
            End If

        Else
            MsgBox("É necessário informar um departamento antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
        End If

    End Sub

    ''' <summary>
    ''' Public because the search form calls it by the name passed in p2MetodoOrigem, so renaming it
    ''' breaks the search callback.
    ''' </summary>
    Public Sub Localizar(id As Double)

        Dim strSQL As String
        Dim RsDados As New ADODB.Recordset

        strSQL = "SELECT `descricao` " & _
                 "FROM `departamento` " & _
                 "WHERE `id`=" & id


        ' Clearing first means an id with no matching row leaves the form empty and in insert
        ' mode.
        classPrincipal.LimparForm(Me)

        If classMySQL.Consultar(strSQL, RsDados, True, True) Then
            'Conseguiu executar e fez a consulta
            If RsDados.RecordCount > 0 Then
                ' A code of 12 is shown as "00012". Both boxes are filled, so the next Salvar
                ' updates this row.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text

                ' Concatenating with "" turns a NULL column into an empty string.
                txtDescricao.Text = RsDados("descricao").Value & ""
            End If

            'Fecha o recordSet
            RsDados.Close()
        End If

    End Sub

    Private Sub Importar()

        Dim arqTexto As System.IO.StreamReader
        Dim strSQL, descricao, localArq, linha As String
        Dim codigo As Double
        Dim wFrm As Apoio.UI.frmAguarde

        ofd.Title = "Abrir arquivo texto de departamentos"
        ofd.Filter = "Arquivos Textos (*.txt)|*.txt"
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        localArq = ofd.FileName()

        ' The form stays disabled while the wait window is open and is re-enabled at the end.
        wFrm = New Apoio.UI.frmAguarde
        wFrm.Show(Me)
        Me.Enabled = False

        ' Nothing is deleted unless the chosen path exists.
        If System.IO.File.Exists(localArq) Then

            'Exclui todos os departamentos
            strSQL = "DELETE FROM `departamento`"
            ' Every existing row is removed before any line is read, so after the import the table
            ' holds only the rows parsed from the file.
            classMySQL.Executar(strSQL, True, True, 0)

            'Atualiza as estatísticas da tabela
            strSQL = "ANALYZE TABLE `departamento`"
            classMySQL.Executar(strSQL, True, True, 0)

            'Abre o arquivo
            arqTexto = New IO.StreamReader(localArq, System.Text.Encoding.UTF8)

            'Cria o sql de insert
            Do While arqTexto.EndOfStream = False

                linha = arqTexto.ReadLine
                ' Fixed layout: the code is the first four characters and the description starts
                ' at column 8, skipping columns 5 to 7. For example, "0012 - VENDAS" gives code 12
                ' and description "VENDAS". A line whose first four characters are not numeric
                ' is skipped.
                If Not IsNumeric(Mid(linha, 1, 4)) Then Continue Do
                codigo = CDbl(Mid(linha, 1, 4))
                ' Mid returns an empty string when the line is shorter than 8 characters, so
                ' "0012" alone inserts code 12 with an empty description.
                descricao = Mid(linha, 8)

                'Monta o SQL
                strSQL = "INSERT INTO `departamento` SET "
                strSQL &= "`id`=" & codigo & ","
                ' The id is inserted as given, so two lines with the same code both send an INSERT
                ' for that id.
                strSQL &= "`descricao`='" & EscaparTexto(descricao) & "'"

                'Executa o SQL de inserção
                classMySQL.Executar(strSQL, True, True, 0)

            Loop
            arqTexto.Close()

        End If

        Me.Enabled = True
        wFrm.Close()

        MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information, "Importação")

    End Sub

    Private Sub PesquisaSimplesDepto()

        Dim frmPesquisa As New Apoio.UI.frmPesquisaSimples
        frmPesquisa.p1FormOrigem = Me
        frmPesquisa.p2MetodoOrigem = "Localizar"
        frmPesquisa.p3Tabela = "departamento"
        frmPesquisa.p5OrdemListagem = "`id`,`descricao`"
        frmPesquisa.p6Colunas = modVariavelPesq.deptoPesqP6
        frmPesquisa.p7ColunasLista = modVariavelPesq.deptoPesqP7
        frmPesquisa.p8ColunasFiltro = modVariavelPesq.deptoPesqP8

        frmPesquisa.Show(Me)

    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click

        Excluir()

    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click

        PesquisaSimplesDepto()

    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown

        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                ' The text is converted implicitly to Double; the IsNumeric check keeps
                ' non-numeric text out.
                Call Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            Call PesquisaSimplesDepto()
        End If

    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress

        Call classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)

    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click

        Salvar()

    End Sub

    ''' <summary>
    ''' The checks run in order: code present, code parses as Long, then description present. Each
    ''' failure shows a message and stops before any SQL is built.
    ''' </summary>
    Private Sub Salvar()

        Dim strSQL As String = ""
        Dim strSQLConsulta As String
        Dim podeIncluir As Boolean = True
        Dim codigo As Long

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub

        End If

        If Not Long.TryParse(txtCodigo.Text, codigo) Then
            MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
            txtCodigo.Focus()
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtCodigoPrincipal.Text.Length > 0 Then
            'Executa o update
            strSQL = "UPDATE `departamento` SET "
            strSQL &= "`descricao`='" & EscaparTexto(txtDescricao.Text) & "' "
            ' In update mode only the description changes; a different value typed in txtCodigo
            ' does not change the id.
            strSQL &= "WHERE `id`=" & CLng(txtCodigoPrincipal.Text)

        Else
            'Monta o INSERT
            Dim RsCliente As New ADODB.Recordset

            'Verifica se já existe um departamento com esse código na base de dados
            strSQLConsulta = "SELECT `id`, `descricao` FROM `departamento` " &
                             "WHERE `id` = " & codigo
            ' If the lookup query fails, the method returns without saving or showing a message.
            If Not classMySQL.Consultar(strSQLConsulta, RsCliente, True, True) Then Exit Sub

            ' An existing row with this code blocks the insert, and podeIncluir stays False so
            ' nothing is executed.
            If RsCliente.RecordCount > 0 Then
                podeIncluir = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                podeIncluir = True
                strSQL = "INSERT INTO `departamento` SET "
                strSQL &= "`id`=" & codigo & ","
                strSQL &= "`descricao`='" & EscaparTexto(txtDescricao.Text) & "' "
            End If

            'Fecha o recordSet
            RsCliente.Close()

        End If

        'Executa os comandos
        If podeIncluir = True Then
            If classMySQL.Executar(strSQL, True, True, 0) Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' After an insert, "12" becomes "00012" in both boxes. This switches the form
                    ' to update mode for later saves.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                ' The same message is shown after an update and after an insert.
                MsgBox("departamento incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If
        End If

    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click

        classPrincipal.LimparForm(Me)

    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and single quotes. For
    ''' example, A'B\C becomes A''B\\C.
    ''' </summary>
    Private Shared Function EscaparTexto(valor As String) As String

        Return valor.Replace("\", "\\").Replace("'", "''")

    End Function

End Class
