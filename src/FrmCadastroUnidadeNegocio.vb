' Windows form that keeps rows of the `unidade_negocio` table (an id and a description) through
' the classMySQL helpers, driven by the buttons and by keys in the code box. The
' txtCodigoPrincipal box holds the id of the loaded row: Localizar fills it after a successful
' lookup and Salvar fills it after an insert. While it is empty, Salvar inserts and Excluir
' refuses to run. Once it is filled, Salvar updates that row. The search dialog is given this form
' and the name of Localizar so that it can load the chosen row.
Imports Modulos
Imports ADODB

Public Class FrmCadastroUnidadeNegocio
    Private Sub btNovo_Click(sender As System.Object, e As System.EventArgs) Handles btNovo.Click
        classPrincipal.LimparForm(Me)
    End Sub

    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        Call Salvar()
    End Sub

    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click
        Call Excluir()
    End Sub

    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimplesUnidadeNegocio()
    End Sub

    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter loads the typed code only when it is numeric; F3 opens the same search as the button.
    ''' </summary>
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                Localizar(CDbl(txtCodigo.Text))
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesUnidadeNegocio()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub Excluir()

        Dim sql As String

        ' An empty key means no row is loaded, so nothing can be deleted.
        If txtCodigoPrincipal.Text.Length = 0 Then
            MsgBox("É necessário informar uma unidade de negócio antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir essa unidade de negócio?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir departamento") = vbNo Then
            Exit Sub
        End If

        sql = "DELETE FROM `unidade_negocio` WHERE `id`=" & txtCodigoPrincipal.Text

        If classMySQL.Executar(sql, True, True, 0) Then
            classPrincipal.LimparForm(Me)
            MsgBox("Unidade de Negócio excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
        End If

    End Sub

    ''' <summary>
    ''' The form is cleared first, so a code with no matching row leaves every field empty,
    ''' including the loaded-row key.
    ''' </summary>
    Public Sub Localizar(id As Double)
        Dim sql As String
        Dim tRs As Recordset

        sql = "SELECT `descricao` FROM `unidade_negocio` WHERE `id`=" & id

        tRs = New Recordset

        classPrincipal.LimparForm(Me)

        If classMySQL.Consultar(sql, tRs, True, True) Then
            If tRs.RecordCount > 0 Then
                ' For example, id 42 is shown as "00042", and the same text becomes the loaded-row
                ' key.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                ' Appending "" turns a null description into an empty string.
                txtDescricao.Text = tRs.Fields("descricao").Value & ""
            End If
            tRs.Close()
        End If

    End Sub

    ''' <summary>
    ''' The dialog is opened modeless, with this form as its owner, and receives the table, the sort
    ''' order and the column settings it lists and filters by.
    ''' </summary>
    Private Sub PesquisaSimplesUnidadeNegocio()
        Dim p As New Apoio.UI.frmPesquisaSimples
        p.p1FormOrigem = Me
        p.p2MetodoOrigem = "Localizar"
        p.p3Tabela = "unidade_negocio"
        p.p5OrdemListagem = "`id`,`descricao`"
        p.p6Colunas = undNegocioPesqP6
        p.p7ColunasLista = undNegocioPesqP7
        p.p8ColunasFiltro = undNegocioPesqP8
        p.Show(Me)
    End Sub

    Private Sub Salvar()
        Dim sSql As String = ""
        Dim Sql1 As String
        Dim sOK As Boolean = True
        Dim tRs As Recordset

        If txtCodigo.Text.Length < 1 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        ElseIf txtDescricao.Text.Length < 1 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        ElseIf Not IsNumeric(txtCodigo.Text) Then
            MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' When a row is loaded, only its description changes, and the WHERE clause uses the loaded
        ' key rather than whatever is now in txtCodigo.
        If txtCodigoPrincipal.Text.Length > 0 Then
            'atualiza
            sSql = "UPDATE `unidade_negocio` SET "
            ' Backslashes are doubled first and single quotes second, so the description stays
            ' inside the MySQL string literal.
            sSql = sSql & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            sSql = sSql & "WHERE `id`=" & txtCodigoPrincipal.Text
        Else
            'insere
            tRs = New Recordset
            ' Before inserting, a lookup checks whether the typed code is already used; if the
            ' query itself fails, the save stops here.
            Sql1 = "SELECT `id`, `descricao` FROM `unidade_negocio` WHERE `id` = " & txtCodigo.Text
            If Not classMySQL.Consultar(Sql1, tRs, True, True) Then
                Exit Sub
            End If

            If tRs.RecordCount > 0 Then
                sOK = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                sOK = True
                sSql = "INSERT INTO `unidade_negocio` SET "
                sSql = sSql & "id=" & txtCodigo.Text & ","
                sSql = sSql & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            End If

            tRs.Close()
        End If
        ' sOK turns false only when a duplicate code is found; the update path keeps it true.
        If sOK = True Then
            If classMySQL.Executar(sSql, True, True, 0) Then

                If txtCodigoPrincipal.Text.Length = 0 Then
                    ' After an insert, a code such as "7" becomes "00007", matching what Localizar
                    ' shows, and the next save takes the UPDATE path.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If


                MsgBox("Unidade Negócio incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If

        End If
    End Sub
End Class
