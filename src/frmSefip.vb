' Maintains the sefip table of ids, SEFIP codes and descriptions: a record is loaded by id into
' the text boxes, then saved, deleted or searched, or the whole table is replaced from a
' fixed-width text file. txtCodigoPrincipal holds the id of the loaded record; Localizar and a
' first successful insert fill it, Excluir requires it, and Salvar updates when it has text and
' inserts when it is empty. Every statement is built as a string and run through Consultar or
' Executar, with single quotes in text values doubled.
Imports Modulos.classMySQL
Imports Modulos.classPrincipal
Imports Apoio.UI
Imports System.IO
Imports System.Text

Public Class frmSefip

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImportar.Click
        Importar()
    End Sub

    ''' <summary>
    ''' Deletes by the id in txtCodigoPrincipal, not by whatever is typed in txtCodigo, so a record
    ''' must have been loaded or saved first.
    ''' </summary>
    Private Sub Excluir()
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um SEFIP antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse SEFIP?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir SEFIP") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim strSQL As String = "delete from sefip where id=" & txtCodigoPrincipal.Text

        Executar(strSQL, True, True, 0)

        LimparForm(Me)

        MsgBox("SEFIP excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
    End Sub

    ''' <summary>
    ''' The form is cleared before the query, so an id with no row leaves every field empty. On a
    ''' hit the id is shown with five digits, e.g. 12 becomes "00012", and copied to
    ''' txtCodigoPrincipal so a later Salvar updates this row.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim strSQL As String = "select * from sefip where id=" & id

        Dim rs As New ADODB.Recordset

        LimparForm(Me)

        If Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtCodigoSefip.Text = rs.Fields("codigo").Value & ""
                txtDescricao.Text = rs.Fields("descricao").Value & ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole table with the contents of a chosen text file, showing frmAguarde and
    ''' disabling this form while it runs.
    ''' </summary>
    Private Sub Importar()
        ofd.Title = "Abir arquivo texto de SEFIPs"
        ofd.Filter = "Arquivos Textos (*.txt)|*.txt"
        ' Clearing FileName means a cancelled dialog leaves it empty, File.Exists fails, and
        ' neither the table nor the success message is touched.
        ofd.FileName = ""
        ofd.ShowDialog(Me)
        Dim arquivoNome As String = ofd.FileName

        Dim aguarde As New frmAguarde

        aguarde.Show(Me)

        Me.Enabled = False

        If File.Exists(arquivoNome) Then
            ' Every row is removed before reading, so if the read stops part way the table holds
            ' only the lines inserted so far.
            Dim strSQL As String = "delete from sefip"
            'Apagar todos SEFIPs

            Executar(strSQL, True, True, 0)

            strSQL = "analyze table sefip"

            Executar(strSQL, True, True, 0)

            ' Columns 1–4 are the id, 5–10 the code (trimmed), 11 onward the description. "0012I1
            ' Desc" yields id 12, codigo "I1", descricao "Desc".
            Dim StrReader As StreamReader = New StreamReader(arquivoNome, Encoding.UTF8)
            Dim id As Double = 0
            Dim codigo As String = ""
            Dim descricao As String = ""
            Dim strSql2 As String = ""
            Dim linha As String = ""

            While Not StrReader.EndOfStream
                linha = StrReader.ReadLine

                If linha <> "" Then
                    ' Mid is 1-based. The id text is converted implicitly, so "0012" becomes 12;
                    ' the code is text, such as "I1" or "Z5". A line with a non-numeric id is skipped.
                    If Not IsNumeric(Mid(linha, 1, 4)) Then Continue While
                    id = Mid(linha, 1, 4)
                    codigo = Trim(Mid(linha, 5, 6))
                    descricao = Mid(linha, 11)

                    strSql2 = "insert into sefip set "
                    strSql2 = strSql2 & "id=" & id & ","
                    strSql2 = strSql2 & "codigo='" & codigo.Replace("'", "''") & "',"
                    strSql2 = strSql2 & "descricao='" & descricao.Replace("'", "''") & "'"

                    Executar(strSql2, True, True, 0)
                Else
                    ' The first empty line ends the import; any lines after it are not read.
                    Exit While
                End If
            End While
            StrReader.Close()
        End If

        ' Reached whether or not the file existed, so the form is always re-enabled and the
        ' waiting window closed.
        Me.Enabled = True

        aguarde.Close()

        If File.Exists(arquivoNome) Then
            MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information, "Importação")
        End If
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    Private Sub PesquisaSimples()
        Dim frmPesquisa As New frmPesquisaSimples

        frmPesquisa.p1FormOrigem = Me
        frmPesquisa.p2MetodoOrigem = "Localizar"
        frmPesquisa.p3Tabela = "sefip"
        ' The listing is ordered by id, and the method name given in p2MetodoOrigem is Localizar
        ' on this form.
        frmPesquisa.p5OrdemListagem = "`id`"
        frmPesquisa.p6Colunas = sefipPesqP6
        frmPesquisa.p7ColunasLista = sefipPesqP7
        frmPesquisa.p8ColunasFiltro = sefipPesqP8
        frmPesquisa.Show(Me)
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        ' Enter loads only a numeric id; F3 opens the same search as the Pesquisar button.
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    ''' <summary>
    ''' All three fields are required. An update changes only codigo and descricao of the row in
    ''' txtCodigoPrincipal and runs no duplicate check; an insert first rejects an id and then a
    ''' SEFIP code that already exist.
    ''' </summary>
    Private Sub Salvar()
        Dim instrucaoSQL As String = ""
        Dim selectSQL As String = ""
        Dim flagSalvar As Boolean = True

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtCodigoSefip.Text.Length <= 0 Then
            MsgBox("Código SEFIP é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtCodigoPrincipal.Text.Length > 0 Then
            instrucaoSQL = "update sefip set "
            instrucaoSQL = instrucaoSQL & "codigo='" & Replace(txtCodigoSefip.Text, "'", "''") & "',"
            instrucaoSQL = instrucaoSQL & "descricao='" & Replace(txtDescricao.Text, "'", "''") & "'"
            instrucaoSQL = instrucaoSQL & " where id=" & txtCodigoPrincipal.Text
        Else
            Dim rs As New ADODB.Recordset
            ' Val turns the typed text into a number, so "0012" is looked up as 12.
            selectSQL = "SELECT id, descricao FROM sefip WHERE id = " & Val(txtCodigo.Text)

            If Not Consultar(selectSQL, rs, True, True) Then Exit Sub

            If rs.RecordCount > 0 Then
                flagSalvar = False

                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")

                txtCodigo.Focus()
            Else
                ' The recordset is closed here because it is reopened for the second query.
                rs.Close()

                selectSQL = "SELECT id, descricao FROM sefip WHERE codigo = '" & Replace(txtCodigoSefip.Text.Trim, "'", "''") & "'"

                If Not Consultar(selectSQL, rs, True, True) Then Exit Sub

                If rs.RecordCount > 0 Then
                    flagSalvar = False

                    MsgBox("Código SEFIP já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")

                    txtCodigo.Focus()
                Else
                    flagSalvar = True

                    instrucaoSQL = "insert into sefip set "
                    instrucaoSQL = instrucaoSQL & "id=" & Val(txtCodigo.Text) & ","
                    instrucaoSQL = instrucaoSQL & "codigo='" & Replace(txtCodigoSefip.Text.Trim, "'", "''") & "',"
                    instrucaoSQL = instrucaoSQL & "descricao='" & Replace(txtDescricao.Text, "'", "''") & "' "
                End If
            End If

            ' Closes the recordset on both outcomes: the duplicate-id path never closed it, and
            ' the other path reopened it.
            rs.Close()
        End If

        ' flagSalvar is False only when a duplicate id or SEFIP code was found, which also leaves
        ' instrucaoSQL empty.
        If flagSalvar Then
            If Executar(instrucaoSQL, True, True, 0) Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' After a first insert the id is padded like Localizar does, "12" becoming
                    ' "00012", and stored in txtCodigoPrincipal so the next save becomes an
                    ' update.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, CChar("0"))
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                MsgBox("SEFIP incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If
        End If
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub
End Class
