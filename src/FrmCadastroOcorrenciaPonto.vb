Imports System.Windows.Forms
Imports ADODB
Imports Modulos.classMySQL
Imports Modulos.classPrincipal


''' <summary>
''' Maintains rows of the `ocorrenciaPonto` table: it creates, loads, updates and deletes them by
''' numeric id, using the imported Consultar and Executar helpers. txtCodigoPrincipal holds the id
''' of the record currently loaded. When it is empty, Salvar inserts a row using the code typed in
''' txtCodigo. When it is filled, Salvar updates that row, and Excluir deletes it. Localizar fills
''' the form from an id and runs when Enter is pressed in txtCodigo. PesquisaSimples opens the
''' search form and passes it this form and the method name "Localizar".
''' </summary>
Public Class FrmCadastroOcorrenciaPonto

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Call Modulos.classPrincipal.LimparForm(Me)
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub Excluir()
        Dim strQuery As String
        Dim resposta As Integer




        ' Excluir checks txtCodigoPrincipal, not txtCodigo, so it deletes only a record that was
        ' loaded or saved, not a code that was merely typed.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar uma Ocorrência antes de excluir.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Informação requerida")
        Else
            resposta = MsgBox("Deseja realmente excluir essa Ocorrência?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir Motivo")
            If resposta = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The id is appended unquoted; the padded text "00012" is read by the database as the
            ' number 12.
            strQuery = "DELETE FROM `ocorrenciaPonto` WHERE `id`=" & txtCodigoPrincipal.Text
            If Executar(strQuery, True, True, 0) Then
                Call LimparForm(Me)

                MsgBox("Ocorrência excluída com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Confirmação")
            End If
        End If

    End Sub

    Public Sub Localizar(ByVal id As Double)
        Dim strQuery As String
        Dim rs As New Recordset


        strQuery = "SELECT `descricao`" _
                & " FROM `ocorrenciaPonto`" _
                & " WHERE `id`=" & id

        ' The form is cleared before the query, so an id with no matching row leaves
        ' txtCodigoPrincipal empty, and the next Salvar becomes an insert.
        Call LimparForm(Me)

        If Consultar(strQuery, rs, True, True) Then

            If rs.RecordCount > 0 Then

                ' An id of 12 becomes "00012", and the same text goes into txtCodigoPrincipal to
                ' mark the record as loaded for editing.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text

                'PREENCHE TEXTBOX's
                txtDescricao.Text = CStr(rs.Fields("descricao").Value) & ""

            End If
            ' The recordset is closed only when Consultar succeeded.
            rs.Close()
        End If

    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Call Excluir()
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Call PesquisaSimples()
    End Sub


    Private Sub PesquisaSimples()
        Dim novoFrm As New Apoio.UI.frmPesquisaSimples

        novoFrm.p1FormOrigem = Me
        novoFrm.p2MetodoOrigem = "Localizar"

        novoFrm.p3Tabela = "ocorrenciaPonto"
        novoFrm.p5OrdemListagem = "`id`"

        novoFrm.p6Colunas = modVariavelPesq.ocorrenciaPesqP6
        novoFrm.p7ColunasLista = modVariavelPesq.ocorrenciaPesqP7
        novoFrm.p8ColunasFiltro = modVariavelPesq.ocorrenciaPesqP8

        novoFrm.Show(Me)
    End Sub


    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' The IsNumeric guard keeps the implicit conversion of the text to the Double
            ' parameter from failing on non-numeric input.
            If IsNumeric(txtCodigo.Text) Then Call Localizar(txtCodigo.Text)

        Else
            If e.KeyCode = Keys.F3 Then
                Call PesquisaSimples()
            End If

        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Call Salvar()
    End Sub

    Private Sub Salvar()
        Dim strQuery As String = ""
        Dim strQuery1 As String
        Dim rsVerifica As Recordset
        Dim podeSalvar As Boolean = True
        Dim codigo As Integer
        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' TryParse also rejects codes beyond the Integer range, such as "99999999999", before any
        ' SQL is built.
        If Not Integer.TryParse(txtCodigo.Text, codigo) Then
            MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
            txtCodigo.Focus()
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If


        ' In update mode txtCodigo is not used, so editing the code of a loaded record still
        ' updates the row whose id is in txtCodigoPrincipal.
        If txtCodigoPrincipal.Text.Length > 0 Then

            'UPDATE

            strQuery = "UPDATE `ocorrenciaPonto` SET "
            ' Backslashes are doubled and then single quotes are doubled, so "a\" becomes 'a\\'
            ' and the trailing backslash cannot escape the closing quote.
            strQuery = strQuery _
                                & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "'"

            strQuery = strQuery _
                    & "WHERE `id`=" & txtCodigoPrincipal.Text

        Else

            '-----------------------------------------------------
            'VERIFICAR SE JÁ CADASTRADO

            rsVerifica = New Recordset

            strQuery1 = "SELECT `id`, `descricao`" _
                    & " FROM `ocorrenciaPonto`" _
                    & " WHERE `id` = " & codigo.ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' If the existence check fails, the method exits without saving and shows no message
            ' of its own.
            If Not Consultar(strQuery1, rsVerifica, True, True) Then Exit Sub

            ' A matching id blocks the insert, so podeSalvar becomes False only in this duplicate
            ' case.
            If rsVerifica.RecordCount > 0 Then
                podeSalvar = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                podeSalvar = True
                'INSERT

                strQuery = "INSERT INTO `ocorrenciaPonto` SET "

                strQuery = strQuery _
                        & "id=" & codigo.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","

                strQuery = strQuery _
                        & "descricao='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "

            End If


            ' The check recordset is closed whether or not the insert was built.
            rsVerifica.Close()
        End If

        If podeSalvar Then
            If Executar(strQuery, True, True, 0) Then


                ' After an insert, the padded code ("7" becomes "00007") is stored in
                ' txtCodigoPrincipal, so the next Salvar updates this row instead of inserting it
                ' again.
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    'setando cod para edição

                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text

                End If

                ' The same confirmation text is shown after both inserts and updates.
                MsgBox("Ocorrência incluída com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Salvo com sucesso")
            End If
        End If
    End Sub
End Class
