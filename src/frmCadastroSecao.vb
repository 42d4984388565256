' Maintains the `secao` table from a form: look up a section by code, insert or update it, delete
' it, or replace the whole table from a text file. The key box txtCodigoPrincipal is the shared
' state that ties the operations together. Localizar and a successful insert fill it. Salvar uses
' it to choose between UPDATE and INSERT. Excluir refuses to run while it is empty. The search
' form returns its choice by calling Localizar by name, so that method must stay Public and keep
' its name.
Imports Apoio.UI
Imports System.Text
Imports System.IO
Imports ADODB
Imports Modulos

Public Class frmCadastroSecao


    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImportar_Click(sender As System.Object, e As System.EventArgs) Handles btImportar.Click
        Importar()
    End Sub

    ''' <summary>
    ''' Deletes the record whose code is in txtCodigoPrincipal, not whatever is typed in txtCodigo.
    ''' LimparForm and the success message run only when Executar reports success.
    ''' </summary>
    Private Sub Excluir()

        If Not txtCodigoPrincipal.Text.Length > 0 Then
            MsgBox("É necessário informar um seção antes de excluir.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Informação requerida")
            Exit Sub
        End If
        If MsgBox("Deseja realmente excluir esse seção?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir seção") = MsgBoxResult.No Then Exit Sub

        Dim strSQL As String = "DELETE FROM `secao` WHERE `id`=" & CLng(txtCodigoPrincipal.Text)
        If Not classMySQL.Executar(strSQL, True, True) Then Exit Sub
        LimparForm(Me)
        MsgBox("Seção excluída com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Confirmação")

    End Sub

    ''' <summary>
    ''' frmPesquisaSimples calls this by the name "Localizar" and passes the chosen id. The form is
    ''' reset first, so an id with no row leaves the fields as LimparForm left them. For example, id
    ''' 42 found shows "00042" in both code boxes.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)

        Dim tSecao As String = "SELECT `descricao` FROM `secao` WHERE `id`=" & id
        Dim rsSecao As New ADODB.Recordset

        LimparForm(Me)
        If classMySQL.Consultar(tSecao, rsSecao, True) Then
            With rsSecao
                If .RecordCount > 0 Then
                    txtCodigo.Text = Format(id, "00000")
                    txtCodigoPrincipal.Text = txtCodigo.Text
                    txtDescricao.Text = .Fields("descricao").Value & ""
                End If
            End With
        End If

    End Sub

    Private Sub Importar()

        ofd.Title = "Abrir arquivo texto de seções"
        ofd.Filter = "Arquivos Textos (*.txt)|*.txt"
        If ofd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim arquivo As String = ofd.FileName
        Dim frm As New frmAguarde
        frm.Show(Me)
        Me.Enabled = False


        ' The table is emptied before any line of the file is read. The file therefore replaces
        ' all sections, even if none of its lines turn out to be valid.
        If System.IO.File.Exists(arquivo) Then

            Dim strSQL As String
            strSQL = "DELETE FROM secao"
            Call classMySQL.Executar(strSQL, True, True)
            strSQL = "ANALYZE TABLE secao"
            Call classMySQL.Executar(strSQL, True, True)
            Using lerArquivo As New System.IO.StreamReader(arquivo, Encoding.UTF8)

            While Not lerArquivo.EndOfStream

                Dim linha As String = lerArquivo.ReadLine
                Dim cod As Double
                ' Lines are fixed-width: the code is in columns 1–4 and the description starts at
                ' column 8. "0012   VENDAS" gives cod 12 and desc "VENDAS". A line whose first
                ' four characters don't parse as a number is skipped.
                If Not Double.TryParse(Mid(linha, 1, 4), cod) Then Continue While
                Dim desc = Mid(linha, 8)

                strSQL = "insert into secao set "
                strSQL = strSQL & "id=" & cod & ","
                strSQL = strSQL & "descricao='" + TextoSQL(desc) + "'"

                ' The result of each insert is not checked, so the import carries on past rows
                ' that fail.
                Call classMySQL.Executar(strSQL, True, True)

            End While
            End Using
        End If

        ' The form is re-enabled and the wait window closed on this path only.
        Me.Enabled = True
        frm.Close()
        If System.IO.File.Exists(arquivo) Then MsgBox("Importação realizada com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Importação")

    End Sub

    ''' <summary>
    ''' Makes text fit inside a single-quoted MySQL literal by doubling backslashes and single
    ''' quotes. For example, O'Neil\A becomes O''Neil\\A.
    ''' </summary>
    Private Shared Function TextoSQL(ByVal valor As String) As String
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    ''' <summary>
    ''' The search form is shown non-modally. It gets this form and the method name so it can call
    ''' Localizar with the selected id.
    ''' </summary>
    Private Sub PesquisaSimplesSecao()
        Dim frmPesquisa As New frmPesquisaSimples

        With frmPesquisa
            .p1FormOrigem = Me
            .p2MetodoOrigem = "Localizar"
            .p3Tabela = "secao"
            .p5OrdemListagem = "`id`,`descricao`"
            .p6Colunas = secaoPesqP6
            .p7ColunasLista = secaoPesqP7
            .p8ColunasFiltro = secaoPesqP8
            .Show(Me)
        End With

    End Sub

    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimplesSecao()
    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown

        ' Enter loads the typed code only if it is numeric; F3 opens the same search as the
        ' button.
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                Localizar(CDbl(txtCodigo.Text))
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesSecao()
        End If

    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call SomenteInteger(e.KeyChar, Me.txtCodigo, False)
    End Sub


    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    ''' <summary>
    ''' If txtCodigoPrincipal holds a code, only the description of that record is updated and edits
    ''' to txtCodigo are ignored. Otherwise the typed code is checked for an existing row before an
    ''' INSERT is built.
    ''' </summary>
    Private Sub Salvar()

        Dim strSQL As String = ""
        Dim tSecao As String
        Dim incluir As Boolean = True
        Dim codigo As Long

        ' The code must be non-empty and parse as a Long; the parsed value is what goes into the
        ' SELECT and the INSERT.
        If Not txtCodigo.Text.Length > 0 OrElse Not Long.TryParse(txtCodigo.Text, codigo) Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
            Exit Sub
        End If

        If Not txtDescricao.Text.Length > 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
            Exit Sub
        End If

        If txtCodigoPrincipal.Text.Length > 0 Then
            strSQL = "UPDATE `secao` SET "
            strSQL = strSQL + "descricao='" & TextoSQL(txtDescricao.Text) & "' "
            strSQL = strSQL + "WHERE `id`=" & CLng(txtCodigoPrincipal.Text)
        Else
            Dim rsSecao As New Recordset

            tSecao = "SELECT `id`, `descricao` FROM `secao` WHERE `id` = " & codigo
            If Not classMySQL.Consultar(tSecao, rsSecao, True) Then Exit Sub
            With rsSecao
                ' An existing row with this code stops the save and returns focus to the code box,
                ' so a duplicate code is never inserted.
                If .RecordCount > 0 Then
                    incluir = False
                    MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    .Close()
                    txtCodigo.Focus()
                    Exit Sub
                Else
                    incluir = True
                    strSQL = "INSERT INTO `secao` SET "
                    strSQL = strSQL + "id=" & codigo & ","
                    strSQL = strSQL + "descricao='" & TextoSQL(txtDescricao.Text) & "' "

                End If
                .Close()
            End With
        End If

        If incluir Then
            If classMySQL.Executar(strSQL, True, True) Then
                If Not txtCodigoPrincipal.Text.Length > 0 Then
                    ' After an insert the new record becomes the loaded one, padded as Localizar
                    ' pads it ("42" becomes "00042"). A second save then updates it instead of
                    ' inserting again.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0")
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                MsgBox("Setor incluído com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Salvo com sucesso")
            End If

        End If

    End Sub

    Private Sub btNovo_Click(sender As System.Object, e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub
End Class
