''' <summary>
''' Maintains the fixed events (rows of colaborador_evento with fixo = 1) of one colaborador or
''' terceiro, chosen with the radio buttons. The user picks a person by code or through the search
''' dialog, and Localizar loads the name and then calls LocalizarEventosAtuais to fill the list.
''' Next the user picks an event. LocalizarEvento rejects the events that VerificarEventos blocks
''' and shows the quantity and value fields. Saving runs VerificarCampos and then AddEvento, which
''' reports its outcome through the eventoSalvo field, and the list is then reloaded.
''' txtCodigoColaborador is the shared key that every query and delete reads, and
''' carregarAnoMesAberto fills the reference month/year on load and on each Localizar.
''' </summary>
Public Class FrmEventosFixo

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        Modulos.classPrincipal.SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        ' Enter on an empty box goes through btLimparColaborador, so the reset is the same as the
        ' button's. A numeric code loads the person, and F3 opens the search dialog.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If txtCodigoColaborador.Text.Trim() = "" Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                ' Suppressing the key press keeps the Enter from reaching KeyPress and the control
                ' after the lookup has run.
                e.SuppressKeyPress = True
                ' The text is converted implicitly to the Double parameter, so "00012" and "12"
                ' select the same row.
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    ''' <summary>
    ''' The search dialog receives this form and the method name "Localizar", plus the table and
    ''' column sets that match the selected radio button. Rows are ordered by the backtick-quoted
    ''' MySQL columns id and nome. Show(Me) opens the dialog without blocking, with this form as
    ''' owner.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p5OrdemListagem = "`id`,`nome`"
        If rbColaborador.Checked Then
            frm.p3Tabela = "colaborador"
            frm.p6Colunas = colaboradorPesqP6
            frm.p7ColunasLista = colaboradorPesqP7
            frm.p8ColunasFiltro = colaboradorPesqP8
        Else
            frm.p3Tabela = "terceiro"
            frm.p6Colunas = terceiroPesqP6
            frm.p7ColunasLista = terceiroPesqP7
            frm.p8ColunasFiltro = terceiroPesqP8
        End If
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The form is cleared before the query. carregarAnoMesAberto runs after LimparForm, so the
    ''' reference month/year is set after the reset and not before it. If the query fails or finds
    ''' no row, the form stays cleared.
    ''' </summary>
    Sub Localizar(ByVal id As Double)
        Dim Sql As String = ""
        Dim RsColaborador As New ADODB.Recordset
        Dim RsEvento As New ADODB.Recordset
        Modulos.classPrincipal.LimparForm(Me)
        carregarAnoMesAberto()
        ' The same column list is read from colaborador or terceiro. The Double id is concatenated
        ' as text, so 12 gives "WHERE id = 12 ".
        If rbColaborador.Checked Then
            Sql = "SELECT " &
                    "id, " &
                    "nome " &
                "FROM colaborador " &
                "WHERE id = " & id & " "
        Else
            Sql = "SELECT " &
                   "id, " &
                   "nome " &
               "FROM terceiro " &
               "WHERE id = " & id & " "
        End If

        If Modulos.classMySQL.Consultar(Sql, RsColaborador, True, True) Then
            If RsColaborador.RecordCount > 0 Then
                txtNome.Text = RsColaborador.Fields("nome").Value.ToString
                ' The code box is rewritten with the id from the database, because
                ' LocalizarEventosAtuais reads its filter from this box.
                txtCodigoColaborador.Text = RsColaborador.Fields("id").Value.ToString

                LocalizarEventosAtuais()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only rows with fixo = 1 are listed. They are filtered by id_colaborador for both person
    ''' types, since the radio button does not change this query. Sub-item 0 holds the event code
    ''' padded to five digits (7 becomes "00007"), which btExcluir_Click later sends back to
    ''' DelEvento.
    ''' </summary>
    Private Sub LocalizarEventosAtuais()
        Dim it As New ListViewItem
        Dim sql As String
        Dim RsEventos As New ADODB.Recordset
        sql = "SELECT * "
        sql = sql & "FROM colaborador_evento "
        sql = sql & "WHERE id_colaborador = " & txtCodigoColaborador.Text & " AND fixo = 1"
        ' The list is cleared even when the query fails, so stale rows from an earlier person are
        ' not left behind.
        lv.Items.Clear()
        If Modulos.classMySQL.Consultar(sql, RsEventos, True, True) Then
            Do While Not RsEventos.EOF
                it = lv.Items.Add(Format(RsEventos.Fields("id_evento").Value, "00000"))
                it.SubItems.Add(RsEventos.Fields("descricao").Value)
                ' The "Standard" format prints the number with two decimals and group separators
                ' of the current culture.
                it.SubItems.Add(Format(RsEventos.Fields("quantidade").Value, "Standard"))
                it.SubItems.Add(Format(RsEventos.Fields("valor").Value, "Standard"))
                ' These labels come from the tipo_calculo and tipo values copied into
                ' colaborador_evento when the row was saved. Any code other than "P" shows as a
                ' value, and any code other than "D" shows as a provento.
                If RsEventos.Fields("tipo_calculo").Value = "P" Then
                    it.SubItems.Add("Percentual (%)")
                Else
                    it.SubItems.Add("Valor (R$)")
                End If
                If RsEventos.Fields("tipo").Value = "D" Then
                    it.SubItems.Add("Desconto")
                Else
                    it.SubItems.Add("Provento")
                End If
                RsEventos.MoveNext()
            Loop
            ' The recordset is closed only when Consultar succeeded.
            RsEventos.Close()
        End If
    End Sub

    Private Sub txtCodigoEvento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEvento.KeyPress
        Modulos.classPrincipal.SomenteInteger(e.KeyChar, txtCodigoEvento, False)
    End Sub

    ''' <summary>
    ''' Mirrors the person-code box: Enter on an empty box clears the event area, Enter on a number
    ''' loads the event, and F3 opens the event search.
    ''' </summary>
    Private Sub txtCodigoEvento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEvento.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If txtCodigoEvento.Text.Trim() = "" Then
                btLimparEvento.PerformClick()
            ElseIf IsNumeric(txtCodigoEvento.Text) Then
                e.SuppressKeyPress = True
                LocalizarEvento(txtCodigoEvento.Text)
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F3 Then
            PesquisaSimplesEvento()
        End If
    End Sub

    Private Sub btLimparEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparEvento.Click
        limparEvento()
    End Sub

    ''' <summary>
    ''' Same dialog as PesquisaSimples, but fixed to the evento table and to the method name
    ''' "LocalizarEvento", with rows ordered by id and descricao.
    ''' </summary>
    Private Sub PesquisaSimplesEvento()
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarEvento"
        frm.p3Tabela = "evento"
        frm.p5OrdemListagem = "`id`,`descricao`"
        frm.p6Colunas = eventoPesqP6
        frm.p7ColunasLista = eventoPesqP7
        frm.p8ColunasFiltro = eventoPesqP8
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The event area is cleared first. When the query fails or returns no row, nothing is shown
    ''' and only the focus moves back to the code box. A blocked event shows the message from
    ''' VerificarEventos, clears the area again and leaves through Exit Sub, so the focus lines are
    ''' skipped.
    ''' </summary>
    Sub LocalizarEvento(ByVal id As Double)
        Dim sql As String
        Dim Rs As New ADODB.Recordset
        Dim mensagem As String = ""

        sql = "select * from evento where id=" & id
        limparEvento()
        If Modulos.classMySQL.Consultar(sql, Rs, True, True) Then
            If Rs.RecordCount > 0 Then
                ' The Double id passes into VerificarEventos' Integer parameter through an
                ' implicit narrowing conversion.
                If VerificarEventos(mensagem, id, Rs.Fields("descricao").Value) Then
                    lblTipo.Visible = True
                    lblQuantidade.Visible = True
                    lblValor.Visible = True
                    txtValor.Visible = True
                    txtQuantEvento.Visible = True
                    lblTipoOperacao.Visible = True

                    ' The value box must be enabled again here because limparEvento re-enables
                    ' only the quantity box, so a percentage event loaded earlier would otherwise
                    ' leave it disabled.
                    txtValor.Enabled = True

                    ' Padding matches the list display, for example 42 becomes "00042".
                    txtCodigoEvento.Text = Format(id, "00000")
                    txtEvento.Text = Rs.Fields("descricao").Value & ""
                    If Rs.Fields("tipo_calculo").Value = "P" Then
                        lblTipo.Text = "Percentual (%)"
                        ' For percentage events the value is the evento default filled in below,
                        ' and the user cannot edit it.
                        txtValor.Enabled = False
                    Else
                        lblTipo.Text = "Valor (R$)"
                    End If
                    If Rs.Fields("provento").Value = 1 Then
                        lblTipoOperacao.Text = "Provento"
                        lblTipoOperacao.ForeColor = Color.Blue
                    Else
                        lblTipoOperacao.Text = "Desconto"
                        lblTipoOperacao.ForeColor = Color.Red
                    End If
                    ' The quantity starts at 1, and the value takes the evento default or "0" when
                    ' that column is NULL.
                    txtQuantEvento.Text = "1"
                    If Not IsDBNull(Rs.Fields("valor").Value) Then
                        txtValor.Text = Format(Rs.Fields("valor").Value, "Standard")
                    Else
                        txtValor.Text = "0"
                    End If
                    ' The abono configuration checkbox is offered only for the ABONO event.
                    ' limparEvento hides it and clears its check for every other event.
                    If id = ABONO Then
                        chkConfiguracaoAbono.Visible = True
                    End If
                Else
                    MsgBox(mensagem, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eventos")
                    limparEvento()
                    Exit Sub
                End If
            End If
        End If
        txtCodigoEvento.Focus()
        txtCodigoEvento.SelectAll()
    End Sub

    ''' <summary>
    ''' Clears the whole form and then the event area, which also hides the event entry fields.
    ''' </summary>
    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        Modulos.classPrincipal.LimparForm(Me)
        limparEvento()
    End Sub
    Private Sub DelEvento(ByVal id As Double, ByVal id_colaborador As Double)
        ' The condition has no ano_mes, so every fixed row of this person and event is deleted,
        ' whatever its competence. The padded list text such as "00007" reaches this method as the
        ' number 7.
        Modulos.classMySQL.Executar("delete from `colaborador_evento` where `id_colaborador`=" & id_colaborador & " And id_evento=" & id & " and fixo = 1", True, True, 0)
    End Sub

    ''' <summary>
    ''' While the abono configuration is checked, quantity and value are locked at their loaded
    ''' values. VerificarCampos then skips the nonzero-value check for ABONO.
    ''' </summary>
    Private Sub chkConfiguracaoAbono_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConfiguracaoAbono.Click
        If chkConfiguracaoAbono.Checked Then
            txtQuantEvento.Enabled = False
            txtValor.Enabled = False
        Else
            txtQuantEvento.Enabled = True
            txtValor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless the id equals one of the listed constants, and the first match sets the
    ''' result. The message names the event and gives one of three reasons: a system event, an event
    ''' configured in the person's record, or one configured in the afastamento record. The message
    ''' is overwritten, not appended, and ends with a line break.
    ''' </summary>
    Private Function VerificarEventos(ByRef mensagem As String, ByVal id_evento As Integer, ByVal descricao As String) As Boolean
        Dim result As Boolean = True
        If id_evento = SALARIO_BASE Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = INSS Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = IRRF Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = SALARIO_FAMILIA Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = ARREDONDAMENTO Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = ESTOURO_MES Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = ESTOURO_MES_ANTERIOR Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = ARRENDONTAMENTO_MES_ANTERIOR Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = INSS_DECIMO_TERCEIRO Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (É um evento do sistema, não pode ser configurado)." & vbNewLine
            result = False
        ElseIf id_evento = VALE_TRANSPORTE Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do colaborador)." & vbNewLine
            result = False
        ElseIf id_evento = PENSAO_ALIMENTICIA Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do colaborador)." & vbNewLine
            result = False
        ElseIf id_evento = DESCONTO_SUSPENSAO Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine
            result = False
        ElseIf id_evento = FALTA Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine
            result = False
        ElseIf id_evento = SALARIO_MENSALISTA_AFASTADO_PAGO Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine
            result = False
        ElseIf id_evento = SERVICO_ELEITORAL Then
            mensagem = "O evento " & id_evento & " - " & descricao & " (Esse evento é configurado no cadastro do afastamento)." & vbNewLine
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Holds the result of the most recent AddEvento, which btSalvar_Click reads right after
    ''' calling it to decide whether to report success.
    ''' </summary>
    Private eventoSalvo As Boolean

    ''' <summary>
    ''' Builds a MySQL "INSERT ... SET" statement. Quantity and value are parsed with the current
    ''' culture and written with the invariant culture, so "1.234,56" typed under a comma-decimal
    ''' culture is stored as 1234.56.
    ''' </summary>
    Private Sub AddEvento(ByVal id_colaborador As Integer)
        Dim sql As String
        Dim idEvento As Integer = CInt(txtCodigoEvento.Text)
        Dim quantidade As String = CDbl(txtQuantEvento.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Dim valor As String = CDbl(txtValor.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
        sql = "insert into colaborador_evento set "
        sql = sql & "fixo=1,"
        ' Characters 3–6 followed by characters 1–2 turn a six-character month+year text into
        ' year+month, for example "MMAAAA" becomes "AAAAMM".
        sql = sql & "ano_mes='" & Mid(txtMesAnoReferencia.Text, 3, 4) & Mid(txtMesAnoReferencia.Text, 1, 2) & "',"
        sql = sql & "id_evento=" & idEvento & ","
        ' configuracaoAbono is written only when the box is checked, and otherwise the column
        ' keeps its database default.
        If chkConfiguracaoAbono.Checked Then
            sql = sql & "configuracaoAbono=1,"
        End If
        ' Backslashes are doubled and single quotes are doubled, so the description stays inside
        ' the literal, for example O'Neil becomes O''Neil.
        sql = sql & "descricao='" & Replace(Replace(txtEvento.Text, "\", "\\"), "'", "''") & "',"
        sql = sql & "id_colaborador=" & id_colaborador & ","
        sql = sql & "quantidade=" & quantidade & ","
        sql = sql & "valor=" & valor & ","
        ' tipo, base_calculo and tipo_calculo are copied from evento at insert time, so later
        ' edits to the evento row do not change rows already saved.
        sql = sql & "tipo=(select `tipo` from `evento` where `id`=" & idEvento & "),"
        sql = sql & "base_calculo=(select `base_calculo` from `evento` where `id`=" & idEvento & "),"
        sql = sql & "tipo_calculo=(select `tipo_calculo` from `evento` where `id`=" & idEvento & ")"
        eventoSalvo = Modulos.classMySQL.Executar(sql, True, True, 0)
        ' This failure message is the only feedback on a failed save, because btSalvar_Click just
        ' exits.
        If Not eventoSalvo Then
            MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
        End If
    End Sub

    Private Sub btPesqEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqEvento.Click
        PesquisaSimplesEvento()
    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Modulos.classPrincipal.SomenteDouble(e.KeyChar, txtValor, False)
    End Sub

    ''' <summary>
    ''' Both radio handlers reset the code, name and list, so a code loaded from one table is not
    ''' left in place when the other table is selected. This one reacts to Click and the autônomo
    ''' one to CheckedChanged.
    ''' </summary>
    Private Sub rbColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbColaborador.Click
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
    ''' Hides the entry fields and resets quantity to "0" and value to "0,00". It also hides and
    ''' unchecks the abono box and re-enables the quantity box. The value box's enabled state is
    ''' left to LocalizarEvento.
    ''' </summary>
    Private Sub limparEvento()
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
        chkConfiguracaoAbono.Visible = False
        chkConfiguracaoAbono.Checked = False
        txtQuantEvento.Enabled = True
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' VerificarCampos gathers every problem into one message. After a successful insert the event
    ''' area is cleared and the list is re-read from the database, so the new row shows with its
    ''' stored formatting.
    ''' </summary>
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Dim mensagem As String = ""
        If Not VerificarCampos(mensagem) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Eventos")
        Else
            ' The code text is converted implicitly to AddEvento's Integer parameter, which
            ' VerificarCampos has already checked for emptiness.
            AddEvento(txtCodigoColaborador.Text)
            If Not eventoSalvo Then Exit Sub
            MsgBox("Evento salvo com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Folha.Net")
            limparEvento()
            LocalizarEventosAtuais()
        End If
    End Sub

    ''' <summary>
    ''' One confirmation covers all selected rows. Each row is deleted in the database with its
    ''' padded code and the current person code, and then removed from the list.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Dim item As ListViewItem
        If lv.SelectedItems.Count > 0 Then
            If MsgBox("Deseja excluir o evento selecionado?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excluir evento") = MsgBoxResult.No Then Exit Sub
            For Each item In lv.SelectedItems
                DelEvento(item.SubItems(0).Text, txtCodigoColaborador.Text)
                item.Remove()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends one line per failed rule instead of stopping at the first, so the user sees every
    ''' problem at once. The result is False if any rule failed.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim resultado As Boolean = True
        If txtMesAnoReferencia.Text.Length <= 0 Then
            mensagem = mensagem & "Mês/Ano de referência do cadastro evento é obrigatório." & vbNewLine
            resultado = False
        End If
        If txtCodigoColaborador.Text.Length <= 0 Then
            mensagem = mensagem & "Código do colaborador/terceiro é obrigatório." & vbNewLine
            resultado = False
        End If
        ' Value rules: ABONO without the configuration checkbox needs a nonzero value, while ABONO
        ' with the checkbox and FALTA accept zero, and every other event needs a nonzero value.
        ' For example, FALTA with "0,00" passes, but ABONO unchecked with "0,00" fails.
        If txtCodigoEvento.Text.Length <= 0 Then
            mensagem = mensagem & "Código do evento é obrigatório." & vbNewLine
            resultado = False
        Else
            'Adicionado para verificar se o valor não é zero
            'sem esse código permitia salvar registro com valor zero
            If CInt(txtCodigoEvento.Text) = ABONO And chkConfiguracaoAbono.Checked = False Then
                If CDbl(txtValor.Text) = 0 Then
                    mensagem = mensagem & "Valor não pode ser zero(0)." & vbNewLine
                    resultado = False
                End If
            ElseIf CInt(txtCodigoEvento.Text) <> ABONO And CInt(txtCodigoEvento.Text) <> FALTA Then

                If CDbl(txtValor.Text) = 0 Then
                    mensagem = mensagem & "Valor não pode ser zero(0)." & vbNewLine
                    resultado = False
                End If
            End If

        End If

        ' An empty quantity and a zero quantity give the same message, and the CDbl parse runs
        ' only when the text is not empty.
        If txtQuantEvento.Text.Length <= 0 Then
            mensagem = mensagem & "Quantidade é obrigatória." & vbNewLine
            resultado = False
        Else
            If CDbl(txtQuantEvento.Text) = 0 Then
                mensagem = mensagem & "Quantidade é obrigatória." & vbNewLine
                resultado = False
            End If

        End If
        Return resultado
    End Function

    ''' <summary>
    ''' The open competence fills the reference field as soon as the form loads.
    ''' </summary>
    Private Sub FrmEventosFixo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        carregarAnoMesAberto()
    End Sub
    ''' <summary>
    ''' Reads the competences whose fechado is 0 or NULL (ifnull counts NULL as open) and uses only
    ''' the first row returned. The failure paths show the same message and leave the reference
    ''' field as it was. An empty field then makes VerificarCampos refuse the save.
    ''' </summary>
    Private Sub carregarAnoMesAberto()
        Try
            Dim date1 As DateTime = DateTime.Now
            Dim mesAnoAberto As String = String.Empty
            Dim rsCompetenciaAberto As New ADODB.Recordset
            Dim mes As String = String.Empty
            Dim ano As String = String.Empty
            mesAnoAberto = "Select * from fechamento_competencia where ifnull(fechado,0)=0 "
            If (Modulos.classMySQL.Consultar(mesAnoAberto, rsCompetenciaAberto, True, True)) Then
                If (rsCompetenciaAberto.RecordCount > 0) Then
                    If (Not rsCompetenciaAberto.EOF) Then
                        ' A NULL month or year becomes an empty string, and the two parts are
                        ' joined month first, which is the order AddEvento's Mid calls expect.
                        mes = IIf(IsDBNull(rsCompetenciaAberto.Fields("mes").Value), "", rsCompetenciaAberto.Fields("mes").Value)
                        ano = IIf(IsDBNull(rsCompetenciaAberto.Fields("ano").Value), "", rsCompetenciaAberto.Fields("ano").Value)
                        txtMesAnoReferencia.Text = mes & ano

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
            ' Any exception from the query or from field access is shown to the user and does not
            ' propagate.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
