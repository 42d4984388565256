' Maintains cost-center records in the `centrocusto` table, each with only an id and a
' description. Buttons and keys on the code field lead to Localizar, Salvar, Excluir or a search
' form that is handed this form. txtCodigoPrincipal holds the id of the loaded record and sets the
' mode: empty means Salvar inserts a new row, while filled means Salvar updates that row and
' Excluir can delete it. SQL is built as text and run through Consultar and Executar.
Imports ADODB
Imports System.Windows.Forms
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Public Class FrmCadastroCentroCusto

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter loads the typed code only when it is numeric. Otherwise the key does
                ' nothing.
                If IsNumeric(txtCodigo.Text) Then Localizar(CDbl(txtCodigo.Text))
            Case Keys.F3
                PesquisaSimples()
        End Select

    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub Excluir()

        Dim sql As String

        ' Deletion uses txtCodigoPrincipal, the id of the loaded record, and not the code typed in
        ' txtCodigo. A code that was typed but never loaded cannot be deleted.
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um centro de custo antes de excluir.", vbExclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse centro de custo?", vbQuestion + vbYesNo, "Excluir centro de custo") = vbNo Then
            Exit Sub
        End If

        sql = "DELETE FROM `centrocusto` WHERE `id`=" & txtCodigoPrincipal.Text
        ' If Executar fails, the form keeps its contents and no confirmation is shown.
        If Not Executar(sql, True, True, 0) Then Exit Sub
        LimparForm(Me)
        MsgBox("Centro de custo excluído com sucesso.", vbInformation, "Confirmação")

    End Sub

    Public Sub Localizar(ByVal id As Double)

        Dim sql As String
        Dim rs As New Recordset

        sql = "SELECT `descricao` FROM `centrocusto` WHERE `id`=" & id
        ' The form is cleared before the query runs. An id with no matching row therefore leaves
        ' an empty form rather than the previous record.
        LimparForm(Me)
        If Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' For example, id 42 is shown as "00042". Copying it into txtCodigoPrincipal marks
                ' the record as loaded for Salvar and Excluir.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = CStr(rs.Fields("descricao").Value) & ""
            End If
            rs.Close()
        End If

    End Sub

    Private Sub PesquisaSimples()

        Dim f As New Apoio.UI.frmPesquisaSimples

        f.p1FormOrigem = Me
        ' The search form is given the name of Localizar, which is Public, as the method on this
        ' form to call back.
        f.p2MetodoOrigem = "Localizar"
        f.p3Tabela = "centrocusto"
        f.p5OrdemListagem = "`id`,`descricao`"
        f.p6Colunas = modVariavelPesq.centroCustoPesqP6
        f.p7ColunasLista = modVariavelPesq.centroCustoPesqP7
        f.p8ColunasFiltro = modVariavelPesq.centroCustoPesqP8
        f.Show(Me)

    End Sub

    Private Sub Salvar()

        Dim sql As String = ""
        Dim sql_verif As String
        Dim bSalvar As Boolean = True

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", vbCritical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", vbCritical, "Folha.Net")
            Exit Sub
        End If

        ' A loaded record is updated by its original id, and txtCodigo is not used in this branch.
        ' Editing the code field does not renumber the record.
        If txtCodigoPrincipal.Text.Length > 0 Then
            sql = "UPDATE `centrocusto` SET "
            ' Backslashes and single quotes are each doubled. For example, O'B\x becomes O''B\\x
            ' inside the quoted literal.
            sql += "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            sql += "WHERE `id`=" & txtCodigoPrincipal.Text
        Else
            Dim rsVerif As New Recordset
            ' A new code is first checked for an existing row. Val turns "007" into 7, so "007"
            ' and "7" find the same id.
            sql_verif = "SELECT `id`, `descricao` FROM `centrocusto` WHERE `id` = " & Val(txtCodigo.Text)
            If Not Consultar(sql_verif, rsVerif, True, True) Then Exit Sub
            If rsVerif.RecordCount > 0 Then
                rsVerif.Close()
                bSalvar = False
                MsgBox("Código já existe na base de dados.", vbCritical, "Folha.Net")
                txtCodigo.Focus()
                Exit Sub
            Else
                rsVerif.Close()
                bSalvar = True
                sql = "INSERT INTO `centrocusto` SET "
                sql += "`id`=" & Val(txtCodigo.Text) & ","
                sql += "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            End If
        End If

        If bSalvar Then
            If Executar(sql, True, True, 0) Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' After an insert, the code is zero-padded, so "7" becomes "00007". It is
                    ' copied into txtCodigoPrincipal, so the next save updates this row instead of
                    ' inserting it again.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If
                MsgBox("Centro de custo incluído com sucesso.", vbInformation, "Salvo com sucesso")
            End If
        End If

    End Sub

End Class
