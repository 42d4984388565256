' Records and removes non-fixed payroll events (fixo = 0) for a collaborator or third party in the
' open competence month. On load, and after a full clear, the open month is read from
' fechamento_competencia into txtMesAnoReferencia as MMYYYY. A person is picked by code or through
' the shared search form, which is handed the callback name "Localizar", and that person's events
' for the month are then listed. An event code is resolved by LocalizarEvento, which rejects
' events the system or other records manage. Saving runs VerificarCampos, then AddEvento, which
' reports through eventoSalvo; deletion runs DelEvento once per selected list row.
Imports System.ServiceModel
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Public Class FrmEventoVariavel

    ''' <summary>
    ''' Success flag for the last AddEvento call. It is reset to False when the call starts and set
    ''' True only after the insert succeeds; btSalvar_Click reads it to decide whether to clear the
    ''' fields and reload the list.
    ''' </summary>
    Private eventoSalvo As Boolean

    Private Sub btFechar_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        ' Enter on an empty box resets the whole form through the clear button. Enter on a numeric
        ' code loads that person, and SuppressKeyPress keeps the key from reaching the text box.
        ' F3 opens the search instead.
        If e.KeyCode = Keys.Enter Then
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub txtCodigoEvento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEvento.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoEvento, False)
    End Sub

    Private Sub txtCodigoEvento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEvento.KeyDown
        ' Same key handling as the person box, applied to the event code. Enter with numeric text
        ' calls LocalizarEvento, and F3 opens the event search.
        If e.KeyCode = Keys.Enter Then
            If txtCodigoEvento.Text.Trim = "" Then
                btLimparEvento.PerformClick()
            ElseIf IsNumeric(txtCodigoEvento.Text) Then
                e.SuppressKeyPress = True
                LocalizarEvento(txtCodigoEvento.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesEvento()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        ' The open month is reloaded after the form-wide clear so the reference box is filled
        ' again. The event fields are then reset to their hidden defaults.
        LimparForm(Me)
        carregarAnoMesAberto()
        limparCampos()
    End Sub

    Private Sub btPesquisaEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisaEvento.Click
        PesquisaSimplesEvento()
    End Sub

    Private Sub btLimparEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparEvento.Click
        ' Clears only the event entry area. The chosen person and the listed events stay as they
        ' are.
        limparCampos()
    End Sub


    Private Sub PesquisaSimples()

        ' The search form receives this form and a method name as a string. If Localizar is
        ' renamed, the value given to p2MetodoOrigem must change with it.
        Dim f As New Apoio.UI.frmPesquisaSimples

        f.p1FormOrigem = Me

        f.p2MetodoOrigem = "Localizar"
        f.p5OrdemListagem = "`id`,`nome`"

        ' The radio buttons choose which table is searched and which column sets from
        ' classPrincipal are used: collaborators when rbColaborador is checked, third parties
        ' otherwise.
        If rbColaborador.Checked Then
            f.p3Tabela = "colaborador"
            f.p6Colunas = colaboradorPesqP6
            f.p7ColunasLista = colaboradorPesqP7
            f.p8ColunasFiltro = colaboradorPesqP8
        Else
            f.p3Tabela = "terceiro"
            f.p6Colunas = terceiroPesqP6
            f.p7ColunasLista = terceiroPesqP7
            f.p8ColunasFiltro = terceiroPesqP8
        End If

        f.Show(Me)

    End Sub

    ''' <summary>
    ''' Loads the name and code of the person with this id from the table chosen by the radio
    ''' buttons. If no row matches, the boxes keep their old text. Events are listed only when a
    ''' reference month is present, because LocalizarEventosAtuais parses that box.
    ''' </summary>
    Sub Localizar( _
                ByVal id As Double)

        Dim sSql As String = ""
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset

        If rbColaborador.Checked Then

            sSql = "SELECT id, nome FROM colaborador WHERE id = " & id & " "

        Else

            sSql = "SELECT id, nome FROM terceiro WHERE id = " & id & " "

        End If

        If Consultar(sSql, rs, True, True) Then

            If rs.RecordCount > 0 Then

                txtNome.Text = rs.Fields("nome").Value.ToString
                txtCodigoColaborador.Text = rs.Fields("id").Value.ToString

                ' LocalizarEventosAtuais filters on id_colaborador whichever table the person came
                ' from.
                If txtMesAnoReferencia.Text.Length > 0 Then
                    LocalizarEventosAtuais()
                End If

            End If

            rs.Close()

        End If

    End Sub

    Private Sub LocalizarEventosAtuais()

        Dim lvi As New ListViewItem
        Dim sSql As String
        Dim rs As New ADODB.Recordset
        Dim iAnoMes As Integer

        ' The reference box holds MMYYYY. Mid(…,3,4) takes the year and Mid(…,1,2) the month, so
        ' MMYYYY becomes YYYYMM, the integer form compared with ano_mes.
        iAnoMes = Mid(txtMesAnoReferencia.Text, 3, 4) & Mid(txtMesAnoReferencia.Text, 1, 2)
        sSql = "SELECT * "
        sSql = sSql & "FROM colaborador_evento "
        sSql = sSql & "WHERE id_colaborador = " & txtCodigoColaborador.Text & " "
        sSql = sSql & "AND ano_mes = " & iAnoMes & " And fixo = 0"
        ' The list is emptied before the query runs, so rows from a previous person or month do
        ' not stay if the query fails or finds nothing.
        lv.Items.Clear()

        If Consultar(sSql, rs, True, True) Then

            While rs.EOF = False

                ' Column 0 holds the event id padded to five digits, for example 7 becomes
                ' "00007". btExcluir_Click reads this text back as the id passed to DelEvento.
                lvi = lv.Items.Add(Format(rs.Fields("id_evento").Value, "00000"))

                lvi.SubItems.Add(rs.Fields("descricao").Value)
                ' Stored ano_mes YYYYMM is shown as MM/YYYY in column 2. DelEvento depends on
                ' exactly this layout when it rebuilds YYYYMM.
                lvi.SubItems.Add(Mid(rs.Fields("ano_mes").Value, 5, 2) & "/" & Mid(rs.Fields("ano_mes").Value, 1, 4))
                lvi.SubItems.Add(Format(rs.Fields("quantidade").Value, "Standard"))
                lvi.SubItems.Add(Format(rs.Fields("valor").Value, "Standard"))

                ' Only "P" is shown as percentage; any other tipo_calculo is shown as an amount.
                ' Likewise, only "D" is shown as a deduction, and anything else as an earning.
                If rs.Fields("tipo_calculo").Value = "P" Then
                    lvi.SubItems.Add("Percentual (%)")
                Else
                    lvi.SubItems.Add("Valor (R$)")
                End If

                If rs.Fields("tipo").Value = "D" Then
                    lvi.SubItems.Add("Desconto")
                Else
                    lvi.SubItems.Add("Provento")
                End If

                rs.MoveNext()

            End While

            rs.Close()

        End If

    End Sub

    Private Sub PesquisaSimplesEvento()

        ' Same search form as for the person, but fixed to the evento table and calling back
        ' LocalizarEvento by name.
        Dim f As New Apoio.UI.frmPesquisaSimples

        f.p1FormOrigem = Me

        f.p2MetodoOrigem = "LocalizarEvento"
        f.p3Tabela = "evento"
        f.p5OrdemListagem = "`id`,`descricao`"
        f.p6Colunas = eventoPesqP6
        f.p7ColunasLista = eventoPesqP7
        f.p8ColunasFiltro = eventoPesqP8

        f.Show(Me)

    End Sub

    ''' <summary>
    ''' Resolves an event id, rejects it when VerificarEventos forbids manual entry, then shows the
    ''' quantity and value inputs with defaults from the evento row. If no row is found, nothing is
    ''' shown, but focus still returns to the code box.
    ''' </summary>
    Sub LocalizarEvento( _
                ByVal id As Double)

        Dim sSql As String
        Dim res As New ADODB.Recordset
        Dim mensagem As String = ""


        sSql = "Select * from evento where id=" & id

        If Consultar(sSql, res, True, True) Then
            If res.RecordCount > 0 Then

                ' A rejected event clears the event area and returns early, so the inputs stay
                ' hidden and nothing can be saved for it.
                If Not VerificarEventos(mensagem, CInt(id), res.Fields("descricao").Value) Then

                    MsgBox(mensagem, MsgBoxStyle.Exclamation, "Eventos")
                    limparCampos()
                    Return

                End If


                lblTipo.Visible = True
                lblQuantidade.Visible = True
                lblValor.Visible = True
                txtValor.Visible = True
                txtQuantEvento.Visible = True
                lblTipoOperacao.Visible = True
                ' The reference date is hidden by default and shown again further down only for
                ' CONVENCAO_COLETIVA.
                lblDataReferencia.Visible = False
                txtDataReferencia.Visible = False

                txtValor.Enabled = True
                txtCodigoEvento.Text = Format(id, "00000")
                txtEvento.Text = res.Fields("descricao").Value & ""

                ' For percentage events the value box is disabled, so the value taken from the
                ' evento row cannot be edited.
                If res.Fields("tipo_calculo").Value = "P" Then
                    lblTipo.Text = "Percentual (%)"
                    txtValor.Enabled = False
                Else
                    lblTipo.Text = "Valor (R$)"
                End If

                ' Only provento = 1 counts as an earning (blue); any other value is treated as a
                ' deduction (red).
                If res.Fields("provento").Value = 1 Then
                    lblTipoOperacao.Text = "Provento"
                    lblTipoOperacao.ForeColor = Drawing.Color.Blue
                Else
                    lblTipoOperacao.Text = "Desconto"
                    lblTipoOperacao.ForeColor = Drawing.Color.Red
                End If

                ' Quantity always starts at 1. The value starts from the evento default, or "0"
                ' when that column is null.
                txtQuantEvento.Text = "1"

                If Not IsDBNull(res.Fields("valor").Value) Then
                    txtValor.Text = Format(res.Fields("valor").Value, "Standard")
                Else
                    txtValor.Text = "0"
                End If

                ' The abono checkbox is only shown here; limparCampos is what hides it again.
                If id = ABONO Then

                    chkConfiguracaoAbono.Visible = True

                End If

                If id = CONVENCAO_COLETIVA Then
                    lblDataReferencia.Visible = True
                    txtDataReferencia.Visible = True
                Else
                    lblDataReferencia.Visible = False
                    txtDataReferencia.Visible = False
                End If

            End If

        End If

        ' Selecting the code lets the user type the next event code straight over it.
        txtCodigoEvento.Focus()
        txtCodigoEvento.SelectAll()

    End Sub

    ''' <summary>
    ''' Deletes one non-fixed event for a person and month, unless it is a vacation event. The
    ''' result is passed back through excluir so the caller knows whether to drop the list row.
    ''' mes_ano is the list's MM/YYYY text.
    ''' </summary>
    Private Sub DelEvento( _
                    ByVal id As Double, _
                    ByVal id_colaborador As Double, _
                    ByVal mes_ano As String, _
                    ByRef excluir As Boolean)

        Dim sSql As String
        Dim iAnoMes As String
        Dim eventoFerias As Boolean = True

        ' MM/YYYY: Mid(…,4,4) takes the year after the slash and Mid(…,1,2) the month, giving the
        ' YYYYMM stored in ano_mes.
        iAnoMes = Mid(mes_ano, 4, 4) & Mid(mes_ano, 1, 2)

        ' eventoFerias starts True, so the delete runs only if it is False after this check.
        VerificarEventosFerias(id, eventoFerias)

        If Not eventoFerias Then
            ' The delete is limited by fixo = 0, so fixed events with the same id and month are
            ' never removed from this form.
            sSql = "delete from `colaborador_evento`" _
                        & " where `id_colaborador`=" & id_colaborador _
                        & " And id_evento=" & id _
                        & " and ano_mes = '" & iAnoMes _
                        & "' and fixo = 0"

            Executar(sSql, True, True, 0)

            MsgBox("Evento excluído com sucesso.", MsgBoxStyle.Information, "Folha.Net")
            excluir = True
        Else
            MsgBox("Exclusão cancelada, não pode excluir evento de férias.", MsgBoxStyle.Information, "Folha.Net")
            excluir = False
        End If

    End Sub

    ''' <summary>
    ''' Inserts one non-fixed event row from the entry boxes for the given person and the open
    ''' month. It sets eventoSalvo to report the result.
    ''' </summary>
    Private Sub AddEvento( _
                    ByVal id_colaborador As Integer)


        Dim lvi As New ListViewItem
        Dim sSql As String
        Dim idEvento As Integer
        Dim quantidade As Decimal
        Dim valor As Decimal

        eventoSalvo = False

        ' The quantity and value boxes may hold "." group separators and a "," decimal. Both are normalised
        ' before the invariant-culture parse: "1.234,50" becomes "1234.50". Any failed parse
        ' cancels the save before SQL is built.
        If Not Integer.TryParse(txtCodigoEvento.Text, idEvento) _
            OrElse Not Decimal.TryParse(Replace(Replace(txtQuantEvento.Text, ".", ""), ",", "."), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, quantidade) _
            OrElse Not Decimal.TryParse(Replace(Replace(txtValor.Text, ".", ""), ",", "."), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, valor) Then
            MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Return
        End If

        ' Uses the MySQL INSERT … SET form, one column=value pair per appended piece. Every piece
        ' except the last ends with a comma.
        sSql = "insert into colaborador_evento Set "
        sSql = sSql & "fixo=0,"
        sSql = sSql & "id_evento=" & idEvento.ToString(Globalization.CultureInfo.InvariantCulture) & ","
        ' Converts the MMYYYY reference box to YYYYMM, as LocalizarEventosAtuais does.
        sSql = sSql & "ano_mes='" & Mid(txtMesAnoReferencia.Text, 3, 4) & Mid(txtMesAnoReferencia.Text, 1, 2) & "',"

        ' configuracaoAbono is written only when checked; otherwise the column keeps its table
        ' default.
        If chkConfiguracaoAbono.Checked Then
            sSql = sSql & "configuracaoAbono=1,"
        End If

        ' Backslashes are doubled before quotes are doubled. For example, a\'b becomes a\\''b,
        ' which MySQL reads back as a\'b. If the backslash step were skipped, \' would escape the
        ' quote and the string would break.
        sSql = sSql & "descricao='" & Replace(Replace(txtEvento.Text, "\", "\\"), "'", "''") & "',"

        ' Only CONVENCAO_COLETIVA stores a reference date, written in yyyy-MM-dd form from the
        ' date picker.
        If txtCodigoEvento.Text = CONVENCAO_COLETIVA Then
            sSql = sSql & "mes_referencia='" & Format(txtDataReferencia.Value, "yyyy-MM-dd") & "',"
        End If

        sSql = sSql & "id_colaborador=" & id_colaborador & ","
        sSql = sSql & "quantidade=" & quantidade.ToString(Globalization.CultureInfo.InvariantCulture) & ","
        sSql = sSql & "valor=" & valor.ToString(Globalization.CultureInfo.InvariantCulture) & ","

        ' tipo, base_calculo and tipo_calculo are copied from the evento row at insert time. The
        ' saved entry keeps the classification the event had when it was entered.
        sSql = sSql & "tipo=(select `tipo` from `evento` where `id`=" & idEvento.ToString(Globalization.CultureInfo.InvariantCulture) & "),"
        sSql = sSql & "base_calculo=(select `base_calculo` from `evento` where `id`=" & idEvento.ToString(Globalization.CultureInfo.InvariantCulture) & "),"
        sSql = sSql & "tipo_calculo=(select `tipo_calculo` from `evento` where `id`=" & idEvento.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

        If Not Executar(sSql, True, True, 0) Then
            MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation, "Processo cancelado")
        Else
            eventoSalvo = True
        End If

    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        ' SomenteDouble filters what the value box accepts; AddEvento then normalises the text
        ' before parsing.
        SomenteDouble(e.KeyChar, txtValor, False)
    End Sub

    Private Sub FrmEventoVariavel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The open month must be in place before any person lookup, because Localizar only lists
        ' events when the reference box has text.
        carregarAnoMesAberto()
    End Sub

    Private Sub rbColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbColaborador.Click

        ' Choosing the collaborator source clears the person and the list, so a code from the
        ' other table is not mixed with this one.
        If rbColaborador.Checked Then
            txtCodigoColaborador.Text = ""
            lv.Items.Clear()
            txtNome.Text = ""
            txtCodigoColaborador.Enabled = True
            txtNome.Enabled = True
            btPesqColaborador.Enabled = True
            btLimparColaborador.Enabled = True
        End If

    End Sub

    Private Sub rbAutonomo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAutonomo.CheckedChanged

        ' Same reset as for the collaborator button, run when the third-party button becomes
        ' checked.
        If rbAutonomo.Checked Then
            txtCodigoColaborador.Text = ""
            lv.Items.Clear()
            txtNome.Text = ""
            txtCodigoColaborador.Enabled = True
            txtNome.Enabled = True
            btPesqColaborador.Enabled = True
            btLimparColaborador.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Adds one line to mensagem for each failed rule and returns False if any rule fails, so the
    ''' user sees every problem at once.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean

        VerificarCampos = True

        If txtCodigoColaborador.Text.Length <= 0 Then
            mensagem = mensagem & "Código do colaborador/terceiro é obrigatório." & vbNewLine
            VerificarCampos = False
        End If

        If txtCodigoEvento.Text.Length <= 0 Then
            mensagem = mensagem & "Código do evento é obrigatório." & vbNewLine
            VerificarCampos = False
        Else
            ' A zero value is allowed for ABONO only when the abono configuration box is checked.
            ' ATRASO and SOBREAVISO may always be saved with a zero value, and every other event
            ' needs a non-zero value.
            If CInt(txtCodigoEvento.Text) = ABONO And Not chkConfiguracaoAbono.Checked Then
                If txtValor.Text = 0 Then
                    mensagem = mensagem & "Valor não pode ser zero(0)." & vbNewLine
                    VerificarCampos = False
                End If
            ElseIf CInt(txtCodigoEvento.Text) <> ABONO And CInt(txtCodigoEvento.Text) <> ATRASO And CInt(txtCodigoEvento.Text) <> SOBREAVISO Then
                If txtValor.Text = 0 Then
                    mensagem = mensagem & "Valor não pode ser zero(0)." & vbNewLine
                    VerificarCampos = False
                End If
            End If
        End If


        If txtQuantEvento.Text.Length <= 0 Then
            mensagem = mensagem & "Quantidade é obrigatória." & vbNewLine
            VerificarCampos = False
        Else
            ' A quantity of zero is refused with the same message as an empty quantity.
            If txtQuantEvento.Text = 0 Then
                mensagem = mensagem & "Quantidade é obrigatória." & vbNewLine
                VerificarCampos = False
            End If
        End If

        If txtMesAnoReferencia.Text.Length <= 0 Then
            mensagem = mensagem & "Mês/Ano é obrigatório." & vbNewLine
            VerificarCampos = False
        End If
    End Function

    ''' <summary>
    ''' Returns the event area to its hidden state until an event is located. The value default
    ''' "0,00" uses the comma-decimal form that AddEvento normalises.
    ''' </summary>
    Private Sub limparCampos()
        txtCodigoEvento.Text = ""
        txtEvento.Text = ""
        lblTipo.Visible = False
        lblTipoOperacao.Visible = False
        lblQuantidade.Visible = False
        txtQuantEvento.Visible = False
        txtQuantEvento.Text = "0"
        lblValor.Visible = False
        txtValor.Visible = False
        txtValor.Text = "0,00"
        txtDataReferencia.Visible = False
        lblDataReferencia.Visible = False
        chkConfiguracaoAbono.Visible = False
        chkConfiguracaoAbono.Checked = False
        txtQuantEvento.Enabled = True

    End Sub

    ''' <summary>
    ''' Decides whether an event may be entered here. System events and those set in the
    ''' collaborator or leave records are refused. mensagem is replaced rather than appended, and
    ''' any id not in the chain passes.
    ''' </summary>
    Private Function VerificarEventos(ByRef mensagem As String, _
                                      ByVal id_evento As Integer, _
                                      ByVal descricao As String) As Boolean

        VerificarEventos = True

        If id_evento = SALARIO_BASE Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = INSS Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = IRRF Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = SALARIO_FAMILIA Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = ARREDONDAMENTO Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = ESTOURO_MES Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = ESTOURO_MES_ANTERIOR Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = ARRENDONTAMENTO_MES_ANTERIOR Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = INSS_DECIMO_TERCEIRO Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            VerificarEventos = False

        ElseIf id_evento = VALE_TRANSPORTE Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do colaborador)." & vbNewLine

            VerificarEventos = False

        ElseIf id_evento = PENSAO_ALIMENTICIA Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do colaborador)." & vbNewLine

            VerificarEventos = False

        ElseIf id_evento = DESCONTO_SUSPENSAO Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine

            VerificarEventos = False

        ElseIf id_evento = FALTA Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine

            VerificarEventos = False

        ElseIf id_evento = SALARIO_MENSALISTA_AFASTADO_PAGO Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine

            VerificarEventos = False

        ElseIf id_evento = SERVICO_ELEITORAL Then

            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine

            VerificarEventos = False

        End If

    End Function

    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click

        Dim mensagem As String = ""

        ' Validation must pass before AddEvento runs. After a successful save, the event fields
        ' are cleared and the month's list is rebuilt from the database.
        If Not VerificarCampos(mensagem) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Eventos")
        Else

            AddEvento(txtCodigoColaborador.Text)

            If eventoSalvo Then
                MsgBox("Evento salvo com sucesso.", MsgBoxStyle.Information, "Folha.Net")
                limparCampos()
                LocalizarEventosAtuais()
            End If

        End If

    End Sub

    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click

        Dim excluir As Boolean = True

        ' DelEvento needs the reference month as well as the row's own month text, so deletion is
        ' refused when the box is empty.
        If txtMesAnoReferencia.Text.Length <= 0 Then
            MsgBox("Mês/Ano de referência é obrigatório.", MsgBoxStyle.Information, "Folha.Net")
            Return
        End If

        If lv.SelectedItems.Count > 0 Then

            If MsgBox("Deseja excluir o evento selecionado?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Excluir evento") = MsgBoxResult.No Then
                Exit Sub
            Else

                ' Each selected row is deleted using column 0 (padded event id) and column 2
                ' (MM/YYYY). A row is removed from the list only when DelEvento sets excluir True.
                For Each item As ListViewItem In lv.SelectedItems

                    DelEvento( _
                        item.SubItems.Item(0).Text, _
                        txtCodigoColaborador.Text, _
                        item.SubItems.Item(2).Text, _
                        excluir)

                    If excluir Then
                        item.Remove()
                    End If

                Next

            End If

        End If

    End Sub

    Private Sub chkConfiguracaoAbono_Click(sender As Object, e As EventArgs) Handles chkConfiguracaoAbono.Click

        ' A configured abono uses neither the quantity nor the value typed here, so both boxes are
        ' locked while the box is checked.
        If chkConfiguracaoAbono.Checked Then

            txtQuantEvento.Enabled = False
            txtValor.Enabled = False

        Else

            txtQuantEvento.Enabled = True
            txtValor.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Loads the first competence with fechado null or 0 into the reference box as mes followed by
    ''' ano. Later Mid parsing assumes mes has two characters. Each failure path shows an error and
    ''' leaves the box unchanged.
    ''' </summary>
    Private Sub carregarAnoMesAberto()

        Try

            Dim sData As DateTime = DateTime.Now

            Dim sSql As String = String.Empty
            Dim rsLocal As ADODB.Recordset

            rsLocal = New ADODB.Recordset

            Dim sMes As String = String.Empty
            Dim sAno As String = String.Empty

            sSql = "Select * from fechamento_competencia where ifnull(fechado,0)=0 "
            If Consultar(sSql, rsLocal, True, True) Then
                If rsLocal.RecordCount > 0 Then
                    If Not rsLocal.EOF Then
                        sMes = IIf(IsDBNull(rsLocal.Fields("mes").Value), "", rsLocal.Fields("mes").Value)
                        sAno = IIf(IsDBNull(rsLocal.Fields("ano").Value), "", rsLocal.Fields("ano").Value)

                        txtMesAnoReferencia.Text = sMes & sAno
                    Else
                        MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                        Exit Sub
                    End If
                Else
                    MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                    Exit Sub
                End If
            Else
                MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from the query or from field access is shown to the user rather than
            ' ending the form load.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
