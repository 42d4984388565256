Imports Modulos

Partial Public Class frmCadastroColaborador
    Inherits System.Windows.Forms.Form

#Region "Registro"

    ''' <summary>
    ''' Combos are filled before Novo, so the address snapshot that Novo takes already sees the
    ''' state and city lists.
    ''' </summary>
    Private Sub frmCadastroColaborador_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregarCombos(Me)
        ' depto, seção and setor open the searches of frmCadastroColaborador.Pesquisas.vb
        LigarCampos(Me, "btPesDepto", "btPesqSecao", "btPesqSetor")
        Novo()
    End Sub

    ''' <summary>The employee's lists: {list, map, child table, query}.</summary>
    Private ReadOnly Listas(,) As Object = {
        {"lvFilho", ColunasFilho, "colaborador_filho", Nothing}, {"lvConvenio", ColunasConvenio, "colaborador_convenio", Nothing},
        {"lvTransporte", ColunasTransporte, "colaborador_transporte", "SELECT ct.*, t.descricao, t.tarifa FROM `colaborador_transporte` ct LEFT JOIN `transporte` t ON t.id = ct.id_transporte WHERE ct.id_colaborador=@p0 ORDER BY ct.id"},
        {"lvBeneficiario", ColunasBeneficiario, "colaborador_pensao", Nothing}}

    ''' <summary>
    ''' Novo brings the form back to a blank record with its defaults. salvarOK goes back to False,
    ''' and the blank address becomes the baseline for change detection.
    ''' </summary>
    Private Sub Novo()
        LimparCadastro(Me)
        txtHoraSemana.Text = "220"
        rbCalculoHora.Checked = True
        rbCadastroPreliminarNao.Checked = True
        chkEventoFixo.Checked = True
        salvarOK = False
        GuardarEndereco()
    End Sub

    ''' <summary>Loads the employee of that code with its lists; an unknown code leaves a new record with that code.</summary>
    Public Sub Localizar(ByVal id As Double)
        ' Novo runs first so nothing from the previous record carries over. CarregarEventos then
        ' reads the code that LocalizarPessoa put in txtCodigoPrincipal. The snapshot is taken
        ' last, so the address as loaded is the baseline for the next save.
        Novo()
        LocalizarPessoa(Me, "colaborador", Listas, CLng(id))
        CarregarEventos()
        GuardarEndereco()
    End Sub

    ''' <summary>Keeps the address as loaded, to tell a change of address (S-2205) on the next save.</summary>
    Private Sub GuardarEndereco()
        ' A state or city combo with no selection is stored as 0, the same rule EnderecoAlterado
        ' uses, so two empty selections compare as equal. The logradouro id goes through Val, so
        ' "05" and "5" count as the same.
        idLogradouroAnterior = Val(txtIdTipoLogradouro.Text)
        logradouroAnterior = txtDescrLogradouro.Text
        numeroAnterior = txtNumero.Text
        complementoAnterior = txtComplemento.Text
        bairroAnterior = txtBairro.Text
        cepAnterior = txtCEP.Text
        idEstadoAnterior = If(cboEstadoColaborador.SelectedIndex < 0, 0, Val(cboEstadoColaborador.SelectedValue & ""))
        idMunicipioAnterior = If(cboMunicipioColaborador.SelectedIndex < 0, 0, Val(cboMunicipioColaborador.SelectedValue & ""))
    End Sub

    ''' <summary>
    ''' Compares each snapshot field with its control. Any one difference returns True; for example,
    ''' a number that goes from "10" to "12" counts as a changed address even when every other field
    ''' is the same.
    ''' </summary>
    Private Function EnderecoAlterado() As Boolean
        Dim estado As Integer = If(cboEstadoColaborador.SelectedIndex < 0, 0, Val(cboEstadoColaborador.SelectedValue & ""))
        Dim municipio As Integer = If(cboMunicipioColaborador.SelectedIndex < 0, 0, Val(cboMunicipioColaborador.SelectedValue & ""))
        Return idLogradouroAnterior <> Val(txtIdTipoLogradouro.Text) OrElse logradouroAnterior <> txtDescrLogradouro.Text OrElse
               numeroAnterior <> txtNumero.Text OrElse complementoAnterior <> txtComplemento.Text OrElse bairroAnterior <> txtBairro.Text OrElse
               cepAnterior <> txtCEP.Text OrElse idEstadoAnterior <> estado OrElse idMunicipioAnterior <> municipio
    End Function

    ''' <summary>A worker without an employment bond: any category but 1 (employee). No category counts as 1.</summary>
    Private Function SemVinculo() As Boolean
        ' Val of SelectedValue: a value of "1" gives False, and "3" gives True. With no selection
        ' the method returns False, so the worker is treated as an employee.
        Return cmbCategoria.SelectedIndex >= 0 AndAlso Val(cmbCategoria.SelectedValue & "") <> 1
    End Function

    Private Sub Salvar()
        ' Only a record that already has a code can count as an address change. The flag is worked
        ' out before saving because GuardarEndereco replaces the baseline afterwards, and the
        ' lambda keeps this value.
        Dim enderecoMudou As Boolean = txtCodigoPrincipal.Text <> "" AndAlso EnderecoAlterado()
        ' Every save stamps dtAlteracao and writes ColaboradorSemVinculo as 1 or 0.
        ' dtAlteracaoEndereco is added only when the address changed.
        Dim extras As New Dictionary(Of String, Object) From {{"dtAlteracao", Date.Today}, {"ColaboradorSemVinculo", If(SemVinculo(), 1, 0)}}
        If enderecoMudou Then extras.Add("dtAlteracaoEndereco", Date.Today)
        ' The lambda handed to SalvarPessoa queues the eSocial events with the id and new-record
        ' flag it receives, together with the enderecoMudou value computed above.
        salvarOK = SalvarPessoa(Me, "colaborador", Listas, extras, "Colaborador", Sub(id, novo) FilaEsocial(id, novo, enderecoMudou))
        ' If the save fails, the alteration radios and the address baseline stay as they were, so
        ' a retry queues the same events.
        If Not salvarOK Then Exit Sub
        ' Clearing both alteration choices means the next save queues S-2205 or S-2206/S-2306 only
        ' if they are checked again or the address changes again.
        rbAlteracaoCadastral.Checked = False
        rbAlteracaoContratual.Checked = False
        GuardarEndereco()
    End Sub

    ''' <summary>The eSocial events of the save: admission (or preliminary registration) of a new worker; change of personal and/or contract data.</summary>
    Private Sub FilaEsocial(ByVal id As Long, ByVal novo As Boolean, ByVal enderecoMudou As Boolean)
        ' A new record gets exactly one event, in this order of precedence: preliminary
        ' registration, then no employment bond, then S-2200. Exit Sub keeps alteration events off
        ' a new record.
        If novo Then
            If rbCadastroPreliminarSim.Checked Then
                GravarEventoEsocial("S-2190 - Registro Preliminar de Trabalhador. - " & txtNome.Text, id)
            ElseIf SemVinculo() Then
                GravarEventoEsocial("S-2300 - Trabalhador Sem Vínculo de Emprego/Estatutário - Início. - " & txtNome.Text, id)
            Else
                GravarEventoEsocial("S-2200 - Cadastramento Inicial do Vínculo. - " & txtNome.Text, id)
            End If
            Exit Sub
        End If
        ' S-2205 comes from either the cadastral choice or a detected address change. It can be
        ' queued in the same save as a contract event; for example, an employee of category 1 with
        ' a new address and the contractual choice checked gets both S-2205 and S-2206.
        If rbAlteracaoCadastral.Checked OrElse enderecoMudou Then
            GravarEventoEsocial("S-2205 - Alteração de Dados Cadastrais do Trabalhador. - " & txtNome.Text, id)
        End If
        ' The contractual choice yields S-2306 for workers without an employment bond and S-2206
        ' for everyone else, never both.
        If rbAlteracaoContratual.Checked AndAlso SemVinculo() Then
            GravarEventoEsocial("S-2306 - Trabalhador Sem Vínculo de Emprego/Estatutário - Alteração Contratual. - " & txtNome.Text, id)
        ElseIf rbAlteracaoContratual.Checked Then
            GravarEventoEsocial("S-2206 - Alteração de Contrato de Trabalho. - " & txtNome.Text, id)
        End If
    End Sub

    Private Sub Excluir()
        ' The form is cleared only when ExcluirPessoa returns True, so a delete that did not go
        ' through leaves the record on screen.
        If ExcluirPessoa(Me, "colaborador", Listas, "Colaborador", "colaborador_evento") Then Novo()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Novo()
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' In a single-line If the part after the colon belongs to Then as well, so Enter with
            ' a non-numeric code does nothing. The text converts to Double for Localizar.
            If IsNumeric(txtCodigo.Text) Then e.SuppressKeyPress = True : Localizar(txtCodigo.Text)
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    ''' <summary>
    ''' The plan totals are worked out only when that tab is shown, not on load.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' the health plan's annual totals, from its list
        If TabControl1.SelectedTab Is ConvenioMedico Then TotaisConvenio(Me)
    End Sub

#End Region

#Region "Pesquisas"

    ''' <summary>A key on a lookup's search button opens its search, as its Click does.</summary>
    Private Sub btPesquisa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btPesqCBO.KeyPress, btPesqContrato.KeyPress, btPesqSindicato.KeyPress, btPesqUnidNegocio.KeyPress, btPesquisaHorario.KeyPress
        ' The button's Name is read late-bound from sender and passed to AbrirPesquisa to choose
        ' the search. The department, section and sector buttons are handled in Pesquisas.vb
        ' instead.
        AbrirPesquisa(Me, sender.Name)
    End Sub

    ''' <summary>
    ''' These Localizar methods are public, and their names have to match the p2MetodoOrigem strings
    ''' given to the lookup, which are plain text, so a rename gets no compiler check.
    ''' </summary>
    Public Sub LocalizarCBO(ByVal id As Double)
        LocalizarPesquisa(Me, "CBO", id)
    End Sub

    Public Sub LocalizarNacionalidade(ByVal id As Double)
        LocalizarPesquisa(Me, "Nacionalidade", id)
    End Sub

    Public Sub LocalizarNacionalidadeFilho(ByVal id As Double)
        LocalizarPesquisa(Me, "NacionalidadeFilho", id)
    End Sub

    Public Sub LocalizarTipoLogradouro(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoLogradouro", id)
    End Sub

    Public Sub LocalizarHorario(ByVal id As Double)
        LocalizarPesquisa(Me, "Horario", id)
    End Sub

    ''' <summary>
    ''' LocalizarDepto, LocalizarSetor and LocalizarSecao are the targets named by the three
    ''' searches opened in Pesquisas.vb.
    ''' </summary>
    Public Sub LocalizarDepto(ByVal id As Double)
        LocalizarPesquisa(Me, "Depto", id)
    End Sub

    Public Sub LocalizarSetor(ByVal id As Double)
        LocalizarPesquisa(Me, "Setor", id)
    End Sub

    Public Sub LocalizarSecao(ByVal id As Double)
        LocalizarPesquisa(Me, "Secao", id)
    End Sub

    Public Sub LocalizarSindicato(ByVal id As Double)
        LocalizarPesquisa(Me, "Sindicato", id)
    End Sub

    Public Sub LocalizarContrato(ByVal id As Double)
        LocalizarPesquisa(Me, "Contrato", id)
    End Sub

    Public Sub LocalizarUnidNegocio(ByVal id As Double)
        LocalizarPesquisa(Me, "UnidNegocio", id)
    End Sub

    Public Sub LocalizarTipoAdmissao(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoAdmissao", id)
    End Sub

    Public Sub LocalizarRegimeJornada(ByVal id As Double)
        LocalizarPesquisa(Me, "RegimeJornada", id)
    End Sub

    Public Sub LocalizarTipoJornada(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoJornada", id)
    End Sub

    Public Sub LocalizarAgente(ByVal id As Double)
        LocalizarPesquisa(Me, "Agente", id)
    End Sub

    Public Sub LocalizarTipoDependente(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoDependente", id)
    End Sub

    Public Sub LocalizarTransporte(ByVal id As Double)
        LocalizarPesquisa(Me, "Transporte", id)
    End Sub

    Public Sub LocalizarEvento(ByVal id As Double)
        LocalizarPesquisa(Me, "Evento", id)
    End Sub

#End Region

#Region "Eventos"

    ''' <summary>The employee's fixed and monthly events, straight from colaborador_evento.</summary>
    Private Sub CarregarEventos()
        Dim rs As ADODB.Recordset = Nothing
        ' The list is cleared before querying, so a failed query leaves it empty. A blank code
        ' becomes 0 through Val.
        lv.Items.Clear()
        ' Fixed events come first, because fixo is sorted DESC, then the events follow by month
        ' and event id.
        If Not classMySQL.ConsultarParametros("SELECT * FROM `colaborador_evento` WHERE `id_colaborador`=@p0 ORDER BY `fixo` DESC, `ano_mes`, `id_evento`", rs, Val(txtCodigoPrincipal.Text)) Then Exit Sub
        Do While Not rs.EOF
            Dim anoMes As String = rs.Fields("ano_mes").Value & ""
            ' The event id is padded to five digits (42 becomes "00042"). Tag keeps the row id
            ' that btDelEvento_Click deletes by.
            Dim it As ListViewItem = lv.Items.Add(Format(rs.Fields("id_evento").Value, "00000"))
            it.Tag = rs.Fields("id").Value
            it.SubItems.Add(rs.Fields("descricao").Value & "")
            ' A null quantity shows as 0, and "Standard" gives two decimals with group separators
            ' in the current culture.
            it.SubItems.Add(Format(If(IsDBNull(rs.Fields("quantidade").Value), 0, rs.Fields("quantidade").Value), "Standard"))
            it.SubItems.Add(If(Val(rs.Fields("fixo").Value & "") = 1, "Sim", "Não"))
            ' ano_mes holds the year and then the month in six digits and is shown as month/year.
            ' Any other length, including the empty month of a fixed event, shows blank.
            it.SubItems.Add(If(anoMes.Length = 6, Mid(anoMes, 5, 2) & "/" & Strings.Left(anoMes, 4), ""))
            it.SubItems.Add(rs.Fields("dias_uteis").Value & "")
            it.SubItems.Add(rs.Fields("domingos_feriados").Value & "")
            ' Only "D" reads as Desconto; any other tipo, null included, reads as Provento.
            it.SubItems.Add(If(rs.Fields("tipo").Value & "" = "D", "Desconto", "Provento"))
            rs.MoveNext()
        Loop
    End Sub

    Private Sub btAddEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddEvento.Click
        ' Checks run in order: the record must be saved, then the event and a numeric quantity,
        ' then a month for events that are not fixed.
        If txtCodigoPrincipal.Text = "" Then
            MsgBox("Salve o colaborador antes de incluir eventos.", MsgBoxStyle.Exclamation, "Informação requerida")
        ElseIf txtDescrEvento.Text = "" OrElse Not IsNumeric(txtQuantEvento.Text) Then
            MsgBox("Informe o evento e a quantidade.", MsgBoxStyle.Exclamation, "Informação requerida")
        ElseIf Not chkEventoFixo.Checked AndAlso txtMesAno.Text.Length <> 6 Then
            MsgBox("Informe o mês/ano do evento.", MsgBoxStyle.Exclamation, "Informação requerida")
        Else
            ' tipo, base_calculo and tipo_calculo are copied from evento, as frmEventosFixo does
            Dim sql As String = "INSERT INTO `colaborador_evento` (`id_colaborador`, `id_evento`, `descricao`, `quantidade`, `valor`, `tipo`, `base_calculo`, `tipo_calculo`, " &
                                "`fixo`, `ano_mes`, `dias_uteis`, `domingos_feriados`) SELECT @p0, `id`, `descricao`, @p1, IFNULL(`valor`, 0), `tipo`, `base_calculo`, `tipo_calculo`, " &
                                "@p2, @p3, @p4, @p5 FROM `evento` WHERE `id`=@p6"
            ' The month field is typed as MMYYYY, and Mid rearranges it to YYYYMM, the order
            ' CarregarEventos expects. A fixed event passes Nothing for ano_mes.
            If classMySQL.ExecutarParametros(sql, CLng(txtCodigoPrincipal.Text), CDbl(txtQuantEvento.Text), If(chkEventoFixo.Checked, 1, 0),
                                             If(chkEventoFixo.Checked, Nothing, Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)),
                                             Val(txtDiasUteis.Text), Val(txtDomingo.Text), CLng(txtCodigoEvento.Text)) Then
                ' After a successful insert, only the event lookup and the quantity are cleared.
                ' The fixed flag, month and day counts stay for the next entry.
                LimparPesquisa(Me, "Evento")
                txtQuantEvento.Text = ""
                CarregarEventos()
            Else
                MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation, "Processo cancelado")
            End If
        End If
    End Sub

    Private Sub btDelEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelEvento.Click
        ' Only the first selected row is deleted, by the id in its Tag.
        If lv.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox("Deseja excluir o evento selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir evento") = MsgBoxResult.No Then Exit Sub
        ' The result of the delete is not checked; the reload shows whatever the table holds
        ' afterwards.
        classMySQL.ExecutarParametros("DELETE FROM `colaborador_evento` WHERE `id`=@p0", lv.SelectedItems(0).Tag)
        CarregarEventos()
    End Sub

    Private Sub chkEventoFixo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEventoFixo.CheckedChanged
        ' A fixed event counts every month, so it has no month
        txtMesAno.Enabled = Not chkEventoFixo.Checked
        ' Clearing the month means a later uncheck starts from an empty field.
        If chkEventoFixo.Checked Then txtMesAno.Text = ""
    End Sub

    Private Sub cmbCategoria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCategoria.TextChanged, cmbCategoria.SelectedIndexChanged
        ' The preliminary registration (S-2190) is for employees only
        GroupBox17.Enabled = Not SemVinculo()
        ' Forcing "Não" for workers without an employment bond keeps a new worker out of the
        ' S-2190 branch in FilaEsocial, so they get S-2300.
        If SemVinculo() Then rbCadastroPreliminarNao.Checked = True
    End Sub

#End Region

End Class
