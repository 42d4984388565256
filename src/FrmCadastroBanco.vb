' Maintains rows of the `banco` table, each an integer `id` and a text `descricao`, through one
' form. txtCodigoPrincipal holds the id of the record currently loaded: when it has text, Salvar
' updates that row and Excluir deletes it; when it is empty, Salvar inserts a new row under the
' code typed in txtCodigo. Localizar fills both code boxes from a looked-up id, and its name is
' handed to the search form that PesquisaSimples opens.
Imports Modulos

Public Class FrmCadastroBanco

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click

        classPrincipal.LimparForm(Me)

    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

        Salvar()

    End Sub

    ''' <summary>
    ''' The checks run in order (code present, description present, code parses as Integer), and the
    ''' first failure shows a message and stops. gravar stays True on the update path and turns
    ''' False only when an insert would reuse an existing id, which skips Executar.
    ''' </summary>
    Private Sub Salvar()

        Dim SQL As String = ""
        Dim Rst As ADODB.Recordset
        Dim codigo As String
        Dim gravar As Boolean = True
        Dim numero As Integer

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If Not Integer.TryParse(txtCodigo.Text, numero) Then
            MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtCodigoPrincipal.Text.Length > 0 Then

            SQL = "UPDATE `banco` SET "
            ' Backslashes are doubled and single quotes are doubled before the text is embedded,
            ' so O'Neil becomes O''Neil inside the literal.
            SQL = SQL & "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' " 'Descrição
            ' The update targets the loaded id from txtCodigoPrincipal, so changing txtCodigo on a
            ' loaded record does not change its id.
            SQL = SQL & "WHERE `id`=" & txtCodigoPrincipal.Text

        Else

            Rst = New ADODB.Recordset

            codigo = "SELECT `id`, `descricao` FROM `banco` WHERE `id` = " & txtCodigo.Text
            If Not classMySQL.Consultar(codigo, Rst, True, True) Then Exit Sub

            If Rst.RecordCount > 0 Then

                gravar = False

                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()

            Else

                gravar = True

                SQL = "INSERT INTO `banco` SET "
                SQL = SQL & "`id`=" & txtCodigo.Text & "," 'Codigo
                SQL = SQL & "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' " 'Descrição

            End If

            ' The recordset is closed on both the duplicate branch and the insert branch.
            Rst.Close()

        End If

        'Valida Insert
        If gravar Then

            If classMySQL.Executar(SQL, True, True, 0) Then

                ' The new code becomes the loaded id only after a successful insert, so a second
                ' Salvar updates instead of inserting again. Code 7 is shown as 007, while 1234
                ' stays as typed.
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(3, "0")
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If

                MsgBox("Banco incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")

            End If

        End If

    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

        Excluir()

    End Sub

    Private Sub Excluir()

        Dim SQL As String

        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um banco antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse banco?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir banco") = MsgBoxResult.No Then
            Exit Sub
        End If

        SQL = "DELETE FROM `banco` WHERE `id`=" & txtCodigoPrincipal.Text
        If Not classMySQL.Executar(SQL, True, True, 0) Then
            Exit Sub
        End If

        ' This is reached only when Executar reports success, so a failed delete leaves the form
        ' as it was.
        classPrincipal.LimparForm(Me)

        MsgBox("Banco excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")

    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click

        PesquisaSimples()

    End Sub

    Private Sub PesquisaSimples()

        Dim frm As New Apoio.UI.frmPesquisaSimples

        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "banco"
        frm.p5OrdemListagem = "`id`,`descricao`"

        frm.p6Colunas = bancoPesqP6
        frm.p7ColunasLista = bancoPesqP7
        frm.p8ColunasFiltro = bancoPesqP8

        frm.Show(Me)

    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown

        ' Enter looks up the typed code when it parses as a number, so typing 12 calls
        ' Localizar(12). F3 opens the search form instead.
        If e.KeyCode = Keys.Enter Then

            Dim idDigitado As Double
            If txtCodigo.Text.Length > 0 AndAlso Double.TryParse(txtCodigo.Text, idDigitado) Then
                Localizar(idDigitado)
            End If

        ElseIf e.KeyCode = Keys.F3 Then

            PesquisaSimples()

        End If

    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress

        classPrincipal.SomenteInteger(e.KeyChar, txtCodigo, False)

    End Sub

    ''' <summary>
    ''' LimparForm runs before the query, so it runs even when no row matches. The fields are filled
    ''' only when a row is found, and id 12 is shown as 00012 in both code boxes.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)

        Dim SQL As String = "SELECT `descricao` FROM `banco` WHERE `id`=" & id
        Dim Rst As New ADODB.Recordset

        classPrincipal.LimparForm(Me)

        If classMySQL.Consultar(SQL, Rst, True, True) Then

            If Rst.RecordCount > 0 Then

                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = Rst.Fields("descricao").Value & ""

            End If

            Rst.Close()

        End If

    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click

        Me.Close()

    End Sub

End Class
