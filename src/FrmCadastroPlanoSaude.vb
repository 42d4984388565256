' Drives a Windows form that creates, loads, edits and deletes health plan rows in the MySQL table
' plano_saude. The hidden box txtCodigoPrincipal holds the key of the loaded row. When it is
' filled, Salvar sends an UPDATE and Excluir can delete. When it is empty, Salvar checks that the
' typed code is free and sends an INSERT. Localizar fills the form from a row, either from a typed
' code or from the search window opened by PesquisaSimples.
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Public Class FrmCadastroPlanoSaude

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

    ''' <summary>
    ''' Enter loads the typed code only when IsNumeric accepts it, so the conversion to Localizar's
    ''' Double parameter cannot fail; F3 opens the search window instead.
    ''' </summary>
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then Localizar(txtCodigo.Text)
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    'Procedimentos pessoais
    Private Sub Excluir()
        ' An empty txtCodigoPrincipal means no saved row is loaded, so there is no id to delete.
        If txtCodigoPrincipal.Text.Length = 0 Then
            MsgBox("É necessário informar um plano de saúde antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If MsgBox("Deseja realmente excluir esse plano de saúde?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir plano de saúde") = MsgBoxResult.No Then
            Exit Sub
        Else
            ' The form is cleared only when Executar reports success, so a failed delete leaves
            ' the record on screen.
            If Executar("DELETE FROM `plano_saude` WHERE `id`=" & txtCodigoPrincipal.Text, True, True, 0) Then
                LimparForm(Me)
                MsgBox("Plano de saúde excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Public, and its name is passed to the search window as p2MetodoOrigem.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim Rs As New ADODB.Recordset
        Dim sql As String

        sql = "SELECT * FROM `plano_saude` WHERE `id`=" & id

        ' Clearing first means a code with no matching row leaves a blank form and an empty
        ' txtCodigoPrincipal.
        LimparForm(Me)

        If Consultar(sql, Rs, True, True) Then
            If Rs.RecordCount > 0 Then
                ' The code is shown zero-padded to five digits, e.g. 42 becomes "00042", and
                ' copied into txtCodigoPrincipal so later saves update this row.
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtRazaoSocial.Text = Rs.Fields("razao_social").Value & ""
                txtRegistroANS.Text = Rs.Fields("registro_ans").Value & ""

                If Not IsDBNull(Rs.Fields("cnpj").Value) Then
                    txtCNPJ.Text = Rs.Fields("cnpj").Value & ""
                End If

                ' A NULL or 1 in ativo checks the box; any other value clears it.
                If IsDBNull(Rs.Fields("ativo").Value) Then
                    chkAtivo.Checked = True
                ElseIf Rs.Fields("ativo").Value = 1 Then
                    chkAtivo.Checked = True
                Else
                    chkAtivo.Checked = False
                End If
            End If
            Rs.Close()
        End If
    End Sub

    Private Sub PesquisaSimples()
        Dim frm As New Apoio.UI.frmPesquisaSimples

        ' Hands over this form, the method name, the table, the sort order and column sets defined
        ' elsewhere.
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "plano_saude"
        frm.p5OrdemListagem = "`id`,`razao_social`"
        frm.p6Colunas = planoSaudePesqP6
        frm.p7ColunasLista = planoSaudePesqP7
        frm.p8ColunasFiltro = planoSaudePesqP8

        frm.Show(Me)
    End Sub

    Private Sub Salvar()
        Dim ins As String
        Dim upd As String
        Dim val As String = ""
        Dim rst As ADODB.Recordset

        If Not VerificarCampos(val) Then
            MsgBox(val, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        ' Splits the 14 digits, whose length VerificarCampos has checked, at positions 1-2, 3-5,
        ' 6-8, 9-12 and 13-14, e.g. "11222333000144" gives "11.222.333/0001-44".
        Dim CnpjFormatado As String = Mid(txtCNPJ.Text, 1, 2) & "." & Mid(txtCNPJ.Text, 3, 3) & "." & Mid(txtCNPJ.Text, 6, 3) & "/" & Mid(txtCNPJ.Text, 9, 4) & "-" & Mid(txtCNPJ.Text, 13, 2)

        ' A loaded key means the row exists, so an UPDATE is built on that id rather than on the
        ' typed code.
        If txtCodigoPrincipal.Text.Length > 0 Then
            upd = "UPDATE `plano_saude` SET "
            upd &= "razao_social='" & Replace(Replace(txtRazaoSocial.Text, "\", "\\"), "'", "''") & "',"
            upd &= "cnpj='" & txtCNPJ.Text & "', "
            upd &= "registro_ans='" & Replace(Replace(txtRegistroANS.Text, "\", "\\"), "'", "''") & "',"

            If chkAtivo.Checked Then
                upd &= "ativo=1,"
            Else
                upd &= "ativo=0,"
            End If

            upd &= "cnpj_formatado='" & CnpjFormatado & "' "
            upd &= "WHERE `id`=" & txtCodigoPrincipal.Text
        Else
            rst = New ADODB.Recordset
            ' Before inserting, looks up the typed code. If Consultar fails it exits quietly, and
            ' if a row exists it warns and stops.
            Dim sqlv As String = "SELECT `id`, `razao_social` FROM `plano_saude` WHERE `id` = " & txtCodigo.Text
            If Not Consultar(sqlv, rst, True, True) Then Exit Sub
            If rst.RecordCount > 0 Then
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
                rst.Close()
                Exit Sub
            End If

            ins = "INSERT INTO `plano_saude` SET "
            ins &= "id=" & txtCodigo.Text & ","
            ins &= "razao_social='" & Replace(Replace(txtRazaoSocial.Text, "\", "\\"), "'", "''") & "',"
            ins &= "cnpj='" & txtCNPJ.Text & "', "
            ins &= "registro_ans='" & Replace(Replace(txtRegistroANS.Text, "\", "\\"), "'", "''") & "',"

            If chkAtivo.Checked Then
                ins &= "ativo=1,"
            Else
                ins &= "ativo=0,"
            End If

            ins &= "cnpj_formatado='" & CnpjFormatado & "' "
            rst.Close()
        End If

        ' Only one of upd and ins is assigned; the other is still Nothing, which VB concatenates
        ' as an empty string, so exactly one statement is sent.
        If Executar(upd & ins, True, True, 0) Then
            ' After a first insert the typed code becomes the loaded key, so a second save updates
            ' instead of inserting again.
            If Not (txtCodigoPrincipal.Text.Length > 0) Then
                txtCodigoPrincipal.Text = txtCodigo.Text
            End If
            MsgBox("Plano de saúde incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
        End If

    End Sub

    ''' <summary>
    ''' Checks every field and reports all problems at once. The two code messages are exclusive,
    ''' while the others are appended with line breaks. CNPJ must be exactly 14 characters.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        VerificarCampos = True

        If Not txtCodigo.Text.Length > 0 Then
            VerificarCampos = False
            mensagem = "O campo código é obrigatório." & vbNewLine
        ElseIf Not IsNumeric(txtCodigo.Text) Then
            VerificarCampos = False
            mensagem = "O campo código deve ser numérico." & vbNewLine
        End If

        If Not txtCNPJ.Text.Length = 14 Then
            VerificarCampos = False
            mensagem = mensagem & "O Campo CNPJ é obrigátorio" & vbNewLine
        End If

        If Not txtRazaoSocial.Text.Length > 0 Then
            VerificarCampos = False
            mensagem = mensagem & "O Campo razão social é obrigátorio" & vbNewLine
        End If

        If Not txtRegistroANS.Text.Length > 0 Then
            VerificarCampos = False
            mensagem = mensagem & "O Campo registro ANS é obrigátorio" & vbNewLine
        End If

        Return VerificarCampos
    End Function

End Class
