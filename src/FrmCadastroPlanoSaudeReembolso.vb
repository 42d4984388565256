' Records a health-plan reimbursement for a collaborator and inserts it into
' `plano_saude_reembolso`. The collaborator is found by typing a code and pressing Enter, or
' through frmPesquisaSimples (F3 or button), which is given this form and the name of the public
' method Localizar. Localizar fills the name and calls carregarDependente, which lists holder or
' dependent entries depending on rbTitular/rbDependente. The plan is found the same way through
' LocalizarPlanoSaude. Salvar runs VerificarCampos, then builds one INSERT from the controls'
' current values. The only state shared between methods is held in the controls.
Imports Apoio.UI
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Public Class FrmCadastroPlanoSaudeReembolso

    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only acts when this radio becomes checked, and rbJuridica's handler does the reverse. The
    ''' hidden box keeps its text, but Salvar writes only the document of the checked radio.
    ''' </summary>
    Private Sub rbFisica_CheckedChanged(sender As Object, e As EventArgs) Handles rbFisica.CheckedChanged
        If rbFisica.Checked Then
            Label3.Visible = True
            txtCPF.Visible = True

            Label2.Visible = False
            txtCNPJ.Visible = False
        End If
    End Sub

    Private Sub rbJuridica_CheckedChanged(sender As Object, e As EventArgs) Handles rbJuridica.CheckedChanged
        If rbJuridica.Checked Then
            Label3.Visible = False
            txtCPF.Visible = False

            Label2.Visible = True
            txtCNPJ.Visible = True
        End If
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        Call SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    ''' <summary>
    ''' Enter on a blank code resets the form, and on a numeric code looks it up. Suppressing the
    ''' key keeps Enter from reaching the KeyPress filter.
    ''' </summary>
    Private Sub txtCodigoColaborador_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            If (txtCodigoColaborador.Text.Trim = "") Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                e.SuppressKeyPress = True
                Call Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf (e.KeyCode = Keys.F3) Then
            Call PesquisaSimples()
        End If
    End Sub

    Private Sub btLimparColaborador_Click(sender As Object, e As EventArgs) Handles btLimparColaborador.Click
        Call LimparForm(Me)
    End Sub

    Private Sub btPesqColaborador_Click(sender As Object, e As EventArgs) Handles btPesqColaborador.Click
        Call PesquisaSimples()
    End Sub

    ''' <summary>
    ''' The string "Localizar" matches the public method below, so renaming that method means
    ''' changing this string too.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim frm As frmPesquisaSimples = New frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p5OrdemListagem = "`id`,`nome`"
        frm.p3Tabela = "colaborador"
        frm.p6Colunas = colaboradorPesqP6
        frm.p7ColunasLista = colaboradorPesqP7
        frm.p8ColunasFiltro = colaboradorPesqP8
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The form is reset before the query. The code box is filled again only from a found row, so
    ''' an unknown id leaves the form empty. The id is concatenated straight into the SQL, so 12
    ''' gives "WHERE `id` = 12".
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)

        Dim reg As Recordset = New Recordset
        Dim reg2 As Recordset = New Recordset
        Dim sql As String

        Call LimparForm(Me)

        sql = "SELECT `id`, `nome` FROM `colaborador` WHERE `id` = " & id & " "
        If Consultar(sql, reg, True, True) Then
            If reg.RecordCount > 0 Then
                txtNome.Text = reg.Fields("nome").Value.ToString
                txtCodigoColaborador.Text = reg.Fields("id").Value.ToString

                Call carregarDependente()
            End If
            reg.Close()
        End If
    End Sub

    ''' <summary>
    ''' The query is chosen by the radios: rbTitular selects the row whose parentesco is exactly '01
    ''' - Titular', and rbDependente selects every other row for the collaborator.
    ''' </summary>
    Private Sub carregarDependente()
        Dim sql As String = ""
        Dim reg As Recordset = New Recordset

        If rbTitular.Checked Then
            sql = "SELECT * FROM `colaborador_convenio` WHERE `id_colaborador` = " & Val(txtCodigoColaborador.Text) & " AND `parentesco` = '01 - Titular'"
        ElseIf rbDependente.Checked Then
            sql = "SELECT * FROM `colaborador_convenio` WHERE `id_colaborador` = " & Val(txtCodigoColaborador.Text) & " AND `parentesco` <> '01 - Titular'"
        End If
        ' The list is cleared before querying, so a collaborator with no matching rows ends with
        ' an empty combo, which VerificarCampos rejects.
        cboDependente.Items.Clear()
        If Consultar(sql, reg, True, True) Then
            If reg.RecordCount > 0 Then
                While reg.EOF = False
                    ' Pads the id to three digits, so id 7 shows as "007 - name"; Salvar takes the
                    ' characters before " - " as the id.
                    cboDependente.Items.Add(Format(reg.Fields("id").Value, "000") & " - " & reg.Fields("nome").Value)
                    reg.MoveNext()
                End While
                ' Selecting the first entry gives cboDependente.Text a value, so validation passes
                ' without the user choosing.
                cboDependente.SelectedIndex = 0
            End If
            reg.Close()
        End If

    End Sub

    ''' <summary>
    ''' Switching radios raises both handlers, so the list can be rebuilt twice. Each call reads the
    ''' radios' state at that moment. The guard skips loading before any collaborator is shown.
    ''' </summary>
    Private Sub rbTitular_CheckedChanged(sender As Object, e As EventArgs) Handles rbTitular.CheckedChanged
        If txtCodigoColaborador.Text.Length > 0 Then
            Call carregarDependente()
        End If
    End Sub

    Private Sub rbDependente_CheckedChanged(sender As Object, e As EventArgs) Handles rbDependente.CheckedChanged
        If txtCodigoColaborador.Text.Length > 0 Then
            Call carregarDependente()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the collaborator box, a blank code here does nothing on Enter and the key is not
    ''' suppressed.
    ''' </summary>
    Private Sub txtCodigoPlanoSaude_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigoPlanoSaude.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            If IsNumeric(txtCodigoPlanoSaude.Text) Then
                Call LocalizarPlanoSaude(CDbl(txtCodigoPlanoSaude.Text))
            End If
        ElseIf (e.KeyCode = Keys.F3) Then
            PesquisaSimplesPlanoSaude()
        End If
    End Sub

    Private Sub txtCodigoPlanoSaude_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigoPlanoSaude.KeyPress
        Call SomenteInteger(e.KeyChar, txtCodigoPlanoSaude, False)
    End Sub

    Private Sub btPesquisaPlanoSaude_Click(sender As Object, e As EventArgs) Handles btPesquisaPlanoSaude.Click
        Call PesquisaSimplesPlanoSaude()
    End Sub

    Private Sub btLimparPlanoSaude_Click(sender As Object, e As EventArgs) Handles btLimparPlanoSaude.Click
        txtCodigoPlanoSaude.Text = ""
        txtPlanoSaude.Text = ""
    End Sub

    ''' <summary>
    ''' Both boxes are cleared first, so a missing id leaves them blank and VerificarCampos then
    ''' blocks saving.
    ''' </summary>
    Public Sub LocalizarPlanoSaude(ByVal id As Double)
        Dim sql As String = "SELECT * FROM `plano_saude` WHERE `id`=" & id
        Dim reg As Recordset = New Recordset

        txtCodigoPlanoSaude.Text = ""
        txtPlanoSaude.Text = ""

        If Consultar(sql, reg, True, True) Then
            If reg.RecordCount > 0 Then
                ' The found id is padded to five digits, so 42 shows as "00042". Salvar reads it
                ' back with Val as 42.
                txtCodigoPlanoSaude.Text = Format(id, "00000")
                txtPlanoSaude.Text = reg.Fields("razao_social").Value & ""
            End If
            reg.Close()
        End If
    End Sub

    Private Sub PesquisaSimplesPlanoSaude()
        Dim frm As frmPesquisaSimples = New frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarPlanoSaude"
        frm.p3Tabela = "plano_saude"
        frm.p5OrdemListagem = "`id`,`razao_social`"
        frm.p6Colunas = planoSaudePesqP6
        frm.p7ColunasLista = planoSaudePesqP7
        frm.p8ColunasFiltro = planoSaudePesqP8
        frm.Show(Me)
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Call Salvar()
    End Sub

    ''' <summary>
    ''' Every check runs, so the message lists all missing fields at once. The first assignment
    ''' replaces the text, and the later ones append. CNPJ must be exactly 14 characters, while CPF
    ''' only has to be non-empty. If neither person radio is checked, no document is checked. The
    ''' result is True only when no check failed.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        VerificarCampos = True

        If txtCodigoColaborador.Text.Length = 0 Then
            VerificarCampos = False
            mensagem = "O campo código do colaborador é obrigatório." & vbCrLf
        End If
        If txtNome.Text.Length = 0 Then
            VerificarCampos = False
            mensagem &= "O Campo nome do colaborador é obrigátorio" & vbCrLf
        End If
        If cboDependente.Text.Length = 0 Then
            VerificarCampos = False
            mensagem &= "O Campo dependente é obrigátorio" & vbCrLf
        End If

        If txtCodigoPlanoSaude.Text.Length = 0 Then
            VerificarCampos = False
            mensagem &= "O campo código do plano de saúde é obrigatório." & vbCrLf
        End If
        If txtPlanoSaude.Text.Length = 0 Then
            VerificarCampos = False
            mensagem &= "O Campo razão social do plano de saúde é obrigátorio" & vbCrLf
        End If
        If rbFisica.Checked Then
            If txtCPF.Text.Length = 0 Then
                VerificarCampos = False
                mensagem &= "O Campo CPF do prestador de serviço é obrigátorio" & vbCrLf
            End If
        ElseIf rbJuridica.Checked Then
            If txtCNPJ.Text.Length <> 14 Then
                VerificarCampos = False
                mensagem &= "O Campo CNPJ do prestador de serviço é obrigátorio" & vbCrLf
            End If
        End If

        If txtValor.Text.Length = 0 Then
            VerificarCampos = False
            mensagem &= "O Campo valor é obrigátorio" & vbCrLf
        End If

        If txtNomeRazaoSocial.Text.Length = 0 Then
            VerificarCampos = False
            mensagem &= "O Campo nome/razão social do prestador de serviço é obrigátorio" & vbCrLf
        End If
    End Function

    Private Sub Salvar()
        Dim mensagem As String = ""
        If VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, vbExclamation, "Informação requerida")
        Else
            Dim deuCerto As Boolean
            Dim sql As String
            Dim anoMes As Integer

            ' Assumes txtData.Text is day/month/year with two-digit day and month. Characters 7–10
            ' are the year and 4–5 the month, so month 3 of year Y becomes Y*100+3. CInt throws if
            ' those characters are not digits.
            anoMes = CInt(Mid(txtData.Text, 7, 4) & Mid(txtData.Text, 4, 2))

            sql = "INSERT INTO `plano_saude_reembolso` SET "
            ' The date column is formatted from txtData.Value, not from the text parsed above.
            sql &= "data_reembolso='" & Format(txtData.Value, "yyyy-MM-dd") & "',"
            sql &= "ano_mes=" & anoMes & ","
            sql &= "id_colaborador=" & Val(txtCodigoColaborador.Text) & ","
            ' carregarDependente selects the first item whenever it has any, so Text is non-empty
            ' only when SelectedItem is set.
            If cboDependente.Text.Length > 0 Then
                ' Reads back the id prefix written by carregarDependente, so both
                ' formats must change together.
                sql &= "id_colaborador_convenio=" & Split(CStr(cboDependente.SelectedItem), " - ")(0) & ","
            End If
            ' The value is converted from comma-decimal text: "1.234,56" drops the dots to
            ' "1234,56", the comma becomes a point giving "1234.56", and Val gives 1234.56. Str
            ' always uses a point and adds a leading space for positive numbers, which the SQL
            ' accepts.
            sql &= "valor_reembolso=" & Str(Val(Replace(Replace(txtValor.Text, ".", ""), ",", "."))) & ","
            ' Single quotes in the name are doubled so they stay inside the SQL string literal.
            sql &= "nome='" & Replace(txtNomeRazaoSocial.Text.Trim, "'", "''") & "',"
            ' If neither radio is checked, neither cpf nor cnpj is written.
            If rbFisica.Checked Then
                sql &= "cpf='" & txtCPF.Text & "',"
            ElseIf rbJuridica.Checked Then
                sql &= "cnpj='" & txtCNPJ.Text & "',"
            End If
            ' This is the last assignment, so it ends with a space instead of a comma.
            sql &= "id_plano_saude=" & Val(txtCodigoPlanoSaude.Text) & " "

            deuCerto = Executar(sql, True, True, 0)

            ' Only success shows a message here. The form keeps its values after saving, so
            ' pressing Salvar again inserts another row.
            If deuCerto Then
                MsgBox("Reembolso salvo com sucesso.", vbInformation + vbOKOnly, "Sucesso ao salvar")
                Return
            End If
        End If
    End Sub


    ''' <summary>
    ''' Salvar's conversion expects a comma as the decimal separator and dots as thousands
    ''' separators in this box.
    ''' </summary>
    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        Call SomenteDouble(e.KeyChar, txtValor, False)
    End Sub
End Class
