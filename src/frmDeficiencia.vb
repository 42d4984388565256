Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports System.IO

''' <summary>
''' Maintains the deficiencia table: it looks up one record by code, saves a new or edited
''' description, deletes the loaded record, and replaces the whole table from a text file.
''' txtCodigoPrincipal holds the code of the record currently loaded. While it is filled, Salvar
''' updates and Excluir deletes that row; while it is empty, Salvar inserts a row after checking
''' that the typed code is unused. Localizar fills the form, and the search form is given this form
''' and the name "Localizar" as its origin. Every statement is built by string concatenation, with
''' text values passed through TextoSQL.
''' </summary>
Public Class frmDeficiencia
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    ''' <summary>
    ''' Opens the search form without blocking, over table deficiencia ordered by id, with the
    ''' column settings deficienciaPesqP6 to deficienciaPesqP8.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "deficiencia"
        frm.p5OrdemListagem = "`id`"
        frm.p6Colunas = deficienciaPesqP6
        frm.p7ColunasLista = deficienciaPesqP7
        frm.p8ColunasFiltro = deficienciaPesqP8
        frm.Show(Me)
    End Sub

    Private Sub btImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImportar.Click
        Importar()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub Excluir()

        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar uma Deficiência antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir essa Deficiência?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir CBO") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' txtCodigoPrincipal holds the zero-padded code, so "00012" is compared numerically and
        ' matches id 12.
        Dim strSQL As String = "delete from deficiencia where id=" & txtCodigoPrincipal.Text

        ' On failure the form keeps its values and no confirmation is shown.
        If Not Executar(strSQL, True, True, 0) Then Exit Sub

        LimparForm(Me)

        MsgBox("Deficiência excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")

    End Sub

    ''' <summary>
    ''' The form is cleared before the query, so a code that is not found leaves every field empty,
    ''' including txtCodigoPrincipal, and the next save becomes an insert.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)

        Dim strSQL As String = "select `descricao` from `deficiencia` where `id`=" & id
        Dim rs As New Recordset

        LimparForm(Me)

        If Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' The five-digit format turns id 7 into "00007", and the same text becomes the
                ' loaded-record key.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = CStr(rs.Fields("descricao").Value)
            End If
        End If

    End Sub

    Private Sub Importar()

        ofd.Title = "Abir arquivo texto de Deficiência"
        ofd.Filter = "Arquivos Textos (*.txt)|*.txt"
        If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim arquivo As String = ofd.FileName
        If Not File.Exists(arquivo) Then Exit Sub

        Dim frm As New Apoio.UI.frmAguarde
        frm.Show(Me)
        Me.Enabled = False

        ' All existing rows are deleted before any line of the file is read, so the table ends up
        ' holding only what the file supplies.
        If File.Exists(arquivo) Then
            Dim strSQL As String = "delete from deficiencia"
            Executar(strSQL, True, True, 0)
            strSQL = "analyze table deficiencia"
            Executar(strSQL, True, True, 0)
            Using ler As StreamReader = New StreamReader(arquivo, System.Text.Encoding.UTF8)
            Dim cont As Double = 0
            Dim descricao As String = ""

            Dim insert As String = ""

            While Not ler.EndOfStream

                Dim linha As String = ler.ReadLine()
                ' The first four characters must parse as a number, and lines that fail, such as
                ' blanks or headers, are skipped. For "0003 - Visual" the id is 3 and the
                ' description starts at the eighth character, "Visual".
                If Not Double.TryParse(Mid(linha, 1, 4), cont) Then Continue While
                descricao = Mid(linha, 8)

                insert = "insert into deficiencia set "
                insert &= "id=" & cont & ","
                insert &= "descricao='" & TextoSQL(descricao) & "'"

                ' The result is not checked, so a failed insert does not stop the loop.
                Executar(insert, True, True, 0)

            End While
            End Using
        End If

        ' The form is re-enabled and the success message is shown whatever the individual inserts
        ' returned.
        Me.Enabled = True
        frm.Close()

        MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information, "Importação")

    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                ' Enter with non-numeric text does nothing, and F3 opens the search instead.
                Me.Localizar(CDbl(txtCodigo.Text))
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.F3 Then
            Me.PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, Me.txtCodigo, False)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub Salvar()

        Dim strSQL As String = ""
        Dim Sql2 As String = ""
        Dim ok As Boolean = True

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' The update keys on txtCodigoPrincipal, so a code typed over a loaded record does not
        ' change which row is updated.
        If txtCodigoPrincipal.Text.Length > 0 Then
            strSQL = "update deficiencia set "
            strSQL &= "descricao='" & TextoSQL(txtDescricao.Text) & "' "
            strSQL &= "where id=" & txtCodigoPrincipal.Text

        Else
            Dim codigo As Long
            If Not Long.TryParse(txtCodigo.Text, codigo) Then
                MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
                Exit Sub
            End If
            Dim rs As New Recordset
            Sql2 = "SELECT id, descricao FROM deficiencia WHERE id = " & codigo
            If Not Consultar(Sql2, rs, True, True) Then Exit Sub
            ' An existing id blocks the insert by leaving ok False, and focus returns to the code
            ' box.
            If rs.RecordCount > 0 Then
                ok = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                ok = True
                strSQL = "insert into deficiencia set "
                strSQL &= "id=" & codigo & ","
                strSQL &= "descricao='" & TextoSQL(txtDescricao.Text) & "' "
            End If
        End If

        If ok Then
            If Executar(strSQL, True, True, 0) Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' After an insert the code is padded, so "12" becomes "00012" and the next
                    ' save updates this row instead of inserting again.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                MsgBox("Deficiência incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If

        End If
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    ''' <summary>
    ''' Backslashes are doubled and then single quotes are doubled, so O'Neil\ becomes O''Neil\\
    ''' inside the quoted SQL literal.
    ''' </summary>
    Private Shared Function TextoSQL(ByVal valor As String) As String
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
