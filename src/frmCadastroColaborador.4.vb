Imports Modulos
Imports Modulos.classPrincipal

Partial Public Class frmCadastroColaborador
    Inherits System.Windows.Forms.Form

#Region "Registro"

    Private Sub frmCadastroColaborador_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregarCombos(Me)
        Novo()
    End Sub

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
        Dim linha As DataRow = LinhaPessoa("colaborador", CLng(id))
        Novo()
        txtCodigo.Text = Format(id, "00000")
        If linha Is Nothing Then Exit Sub
        PreencherRegistro(Me, CamposPessoa, linha)
        txtCodigoPrincipal.Text = txtCodigo.Text
        CarregarLista(Me, lvFilho, ColunasFilho, "SELECT * FROM `colaborador_filho` WHERE `id_colaborador`=@p0 ORDER BY `id`", CLng(id))
        CarregarLista(Me, lvConvenio, ColunasConvenio, "SELECT * FROM `colaborador_convenio` WHERE `id_colaborador`=@p0 ORDER BY `id`", CLng(id))
        CarregarLista(Me, lvTransporte, ColunasTransporte, "SELECT ct.*, t.descricao, t.tarifa FROM `colaborador_transporte` ct LEFT JOIN `transporte` t ON t.id = ct.id_transporte WHERE ct.id_colaborador=@p0 ORDER BY ct.id", CLng(id))
        CarregarLista(Me, lvBeneficiario, ColunasBeneficiario, "SELECT * FROM `colaborador_pensao` WHERE `id_colaborador`=@p0 ORDER BY `id`", CLng(id))
        CarregarAgente(Me, "colaborador_agente_nocivo", "id_colaborador", CLng(id))
        CarregarEventos()
        TotaisConvenio()
        GuardarEndereco()
    End Sub

    ''' <summary>Keeps the address as loaded, to tell a change of address (S-2205) on the next save.</summary>
    Private Sub GuardarEndereco()
        idLogradouroAnterior = Val(txtIdTipoLogradouro.Text)
        logradouroAnterior = txtDescrLogradouro.Text
        numeroAnterior = txtNumero.Text
        complementoAnterior = txtComplemento.Text
        bairroAnterior = txtBairro.Text
        cepAnterior = txtCEP.Text
        idEstadoAnterior = If(cboEstadoColaborador.SelectedIndex < 0, 0, Val(cboEstadoColaborador.SelectedValue & ""))
        idMunicipioAnterior = If(cboMunicipioColaborador.SelectedIndex < 0, 0, Val(cboMunicipioColaborador.SelectedValue & ""))
    End Sub

    Private Function EnderecoAlterado() As Boolean
        Dim atual As Integer = idEstadoAnterior, municipio As Integer = idMunicipioAnterior
        If cboEstadoColaborador.SelectedIndex >= 0 Then atual = Val(cboEstadoColaborador.SelectedValue & "")
        If cboMunicipioColaborador.SelectedIndex >= 0 Then municipio = Val(cboMunicipioColaborador.SelectedValue & "")
        Return idLogradouroAnterior <> Val(txtIdTipoLogradouro.Text) OrElse logradouroAnterior <> txtDescrLogradouro.Text OrElse
               numeroAnterior <> txtNumero.Text OrElse complementoAnterior <> txtComplemento.Text OrElse bairroAnterior <> txtBairro.Text OrElse
               cepAnterior <> txtCEP.Text OrElse idEstadoAnterior <> atual OrElse idMunicipioAnterior <> municipio
    End Function

    ''' <summary>A worker without an employment bond: any category but 1 (employee). No category counts as 1.</summary>
    Private Function SemVinculo() As Boolean
        Return cmbCategoria.SelectedIndex >= 0 AndAlso Val(cmbCategoria.SelectedValue & "") <> 1
    End Function

    Private Sub Salvar()
        Dim mensagem As String = ""
        If Not VerificarPessoa(Me, mensagem) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        Dim id As Long = CLng(txtCodigo.Text)
        Dim novo As Boolean = txtCodigoPrincipal.Text = ""
        If novo AndAlso CodigoExiste("colaborador", id) Then
            MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
            txtCodigo.Focus()
            Exit Sub
        End If
        Dim enderecoMudou As Boolean = Not novo AndAlso EnderecoAlterado()
        Dim extras As New Dictionary(Of String, Object) From {{"dtAlteracao", Date.Today}, {"ColaboradorSemVinculo", If(SemVinculo(), 1, 0)}}
        If enderecoMudou Then extras.Add("dtAlteracaoEndereco", Date.Today)

        classMySQL.Executar("START TRANSACTION;")
        salvarOK = GravarRegistro(Me, CamposPessoa, "colaborador", "id", id, novo, extras) AndAlso
                   GravarLista(Me, lvFilho, ColunasFilho, "colaborador_filho", "id_colaborador", id) AndAlso
                   GravarLista(Me, lvConvenio, ColunasConvenio, "colaborador_convenio", "id_colaborador", id) AndAlso
                   GravarLista(Me, lvTransporte, ColunasTransporte, "colaborador_transporte", "id_colaborador", id) AndAlso
                   GravarLista(Me, lvBeneficiario, ColunasBeneficiario, "colaborador_pensao", "id_colaborador", id) AndAlso
                   GravarAgente(Me, "colaborador_agente_nocivo", "id_colaborador", id)
        If Not salvarOK Then
            classMySQL.Executar("ROLLBACK;")
            MsgBox("Problemas ao salvar o colaborador." & vbCrLf & classMySQL.UltimoErro, MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If

        'eSocial: admissão (ou registro preliminar) no novo; alteração cadastral e/ou contratual na alteração
        If novo Then
            If rbCadastroPreliminarSim.Checked Then
                GravarEventoEsocial("S-2190 - Registro Preliminar de Trabalhador. - " & txtNome.Text, id)
            ElseIf SemVinculo() Then
                GravarEventoEsocial("S-2300 - Trabalhador Sem Vínculo de Emprego/Estatutário - Início. - " & txtNome.Text, id)
            Else
                GravarEventoEsocial("S-2200 - Cadastramento Inicial do Vínculo. - " & txtNome.Text, id)
            End If
        Else
            If rbAlteracaoCadastral.Checked OrElse enderecoMudou Then
                GravarEventoEsocial("S-2205 - Alteração de Dados Cadastrais do Trabalhador. - " & txtNome.Text, id)
            End If
            If rbAlteracaoContratual.Checked Then
                If SemVinculo() Then
                    GravarEventoEsocial("S-2306 - Trabalhador Sem Vínculo de Emprego/Estatutário - Alteração Contratual. - " & txtNome.Text, id)
                Else
                    GravarEventoEsocial("S-2206 - Alteração de Contrato de Trabalho. - " & txtNome.Text, id)
                End If
            End If
        End If
        classMySQL.Executar("COMMIT;")

        txtCodigo.Text = Format(id, "00000")
        txtCodigoPrincipal.Text = txtCodigo.Text
        rbAlteracaoCadastral.Checked = False
        rbAlteracaoContratual.Checked = False
        GuardarEndereco()
        MsgBox("Colaborador salvo com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
    End Sub

    Private Sub Excluir()
        If txtCodigoPrincipal.Text = "" Then
            MsgBox("É necessário informar um colaborador antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        If MsgBox("Deseja realmente excluir esse colaborador?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir colaborador") = MsgBoxResult.No Then Exit Sub
        If ExcluirPessoa("colaborador", CLng(txtCodigoPrincipal.Text), "id_colaborador", {"colaborador_filho", "colaborador_convenio", "colaborador_transporte",
                                                                                          "colaborador_pensao", "colaborador_agente_nocivo", "colaborador_evento"}) Then
            Novo()
            MsgBox("Colaborador excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
        End If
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
            If txtCodigo.Text.Length > 0 Then e.SuppressKeyPress = True : Localizar(txtCodigo.Text)
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

#End Region

#Region "Pesquisas"

    Private Sub btPesquisas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqCBO.Click, btPesqNacionalidade.Click,
            btnPesquisarNacionalidadeFilho.Click, btPesquisaTipoLogradouro.Click, btPesquisaHorario.Click, btPesqSindicato.Click, btPesqContrato.Click,
            btPesqUnidNegocio.Click, btTipoAdmissao.Click, btPesquisaRegimeJornada.Click, btPesquisaTipoJornada.Click, btPesquisaAgente.Click,
            btPesquisarTipoDependente.Click, btPesquisaTransporte.Click, btPesqEvento.Click
        AbrirPesquisa(Me, CType(sender, Control).Name)
    End Sub

    Private Sub btLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparCBO.Click, btLimparNacionalidade.Click,
            btnExcluirNacionalidadeFilho.Click, btLimparTipoLogradouro.Click, btLimpaHorario.Click, btLimparDepto.Click, btLimparSetor.Click,
            btLimparSecao.Click, btLimparSindicato.Click, btLimparContrato.Click, btLimparUnidNegocio.Click, btLimpaTipoAdmissao.Click,
            btLimpaRegimeJornada.Click, btLimparTipoJornada.Click, btLimparAgente.Click, txtLimparTipoDependente.Click, btLimpaTransporte.Click,
            btLimparEvento.Click
        LimparPesquisa(Me, CType(sender, Control).Name)
    End Sub

    Private Sub Codigos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoCBO.KeyDown,
            txtCodigoNacionalidade.KeyDown, txtIdNacionalidadeFilho.KeyDown, txtIdTipoLogradouro.KeyDown, txtIdHorario.KeyDown,
            txtIdTransporte.KeyDown, txtCodigoEvento.KeyDown
        TeclaPesquisa(Me, CType(sender, Control).Name, e)
    End Sub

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

#Region "Listas"

    Private Sub btAddFilho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddFilho.Click
        If Trim(txtNomeFilho.Text) = "" Then
            MsgBox("Informe o nome do dependente.", MsgBoxStyle.Exclamation, "Informação requerida")
        ElseIf txtCpfFilho.Text <> "" AndAlso (txtCpfFilho.Text.Length <> 11 OrElse Not Calc_CPF(txtCpfFilho.Text)) Then
            MsgBox("CPF do dependente inválido.", MsgBoxStyle.Exclamation, "Informação requerida")
        Else
            AdicionarLinha(Me, lvFilho, ColunasFilho)
        End If
    End Sub

    Private Sub btEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditar.Click
        EditarLinha(Me, lvFilho, ColunasFilho)
    End Sub

    Private Sub btDelLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelFilho.Click, btRemoverConvenio.Click,
            btRemoverTransporte.Click, btDelBeneficiario.Click
        Dim lv As ListView = If(sender Is btDelFilho, lvFilho, If(sender Is btRemoverConvenio, lvConvenio, If(sender Is btRemoverTransporte, lvTransporte, lvBeneficiario)))
        For Each item As ListViewItem In lv.SelectedItems
            lv.Items.Remove(item)
        Next
        TotaisConvenio()
    End Sub

    Private Sub btAdicionarConvenio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdicionarConvenio.Click
        If Trim(txtNomeConvenio.Text) = "" OrElse cmbParentesco.SelectedIndex < 0 Then
            MsgBox("Informe o nome e o parentesco.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        AdicionarLinha(Me, lvConvenio, ColunasConvenio)
        rbConvenio.Checked = True
        TotaisConvenio()
    End Sub

    ''' <summary>Annual totals of the health plan: titular, dependants and aggregates.</summary>
    Private Sub TotaisConvenio()
        Dim titular, dependente, agregado As Double
        For Each item As ListViewItem In lvConvenio.Items
            Dim valor As Double = If(IsNumeric(item.SubItems(convenioValor.Index).Text), CDbl(item.SubItems(convenioValor.Index).Text), 0)
            item.SubItems(ColumnHeader16.Index).Text = Format(valor / 12, "Standard")
            If item.SubItems(ColumnHeader14.Index).Text = rbAgregado.Text Then
                agregado += valor
            ElseIf Strings.Left(item.SubItems(convenioParentesco.Index).Text, 2) = "01" Then
                titular += valor
            Else
                dependente += valor
            End If
        Next
        txtTotalTitular.Text = Format(titular, "Standard")
        txtTotalDependente.Text = Format(dependente, "Standard")
        txtTotalAgregado.Text = Format(agregado, "Standard")
    End Sub

    Private Sub btIncluirTransporte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIncluirTransporte.Click
        If txtTransporte.Text = "" Then
            MsgBox("Informe o transporte.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If
        AdicionarLinha(Me, lvTransporte, ColunasTransporte)
    End Sub

    Private Sub btAddBeneficiario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddBeneficiario.Click
        If Trim(txtBeneficiario.Text) = "" OrElse Not IsNumeric(TextBox6.Text) Then
            MsgBox("Informe o nome e o percentual da pensão.", MsgBoxStyle.Exclamation, "Informação requerida")
        ElseIf mtbCPF.Text <> "" AndAlso (mtbCPF.Text.Length <> 11 OrElse Not Calc_CPF(mtbCPF.Text)) Then
            MsgBox("CPF do beneficiário inválido.", MsgBoxStyle.Exclamation, "Informação requerida")
        Else
            AdicionarLinha(Me, lvBeneficiario, ColunasBeneficiario)
        End If
    End Sub

    ''' <summary>The employee's fixed and monthly events, straight from colaborador_evento.</summary>
    Private Sub CarregarEventos()
        Dim rs As ADODB.Recordset = Nothing
        lv.Items.Clear()
        If Not classMySQL.ConsultarParametros("SELECT * FROM `colaborador_evento` WHERE `id_colaborador`=@p0 ORDER BY `fixo` DESC, `ano_mes`, `id_evento`", rs, Val(txtCodigoPrincipal.Text)) Then Exit Sub
        Do While Not rs.EOF
            Dim anoMes As String = rs.Fields("ano_mes").Value & ""
            Dim it As ListViewItem = lv.Items.Add(Format(rs.Fields("id_evento").Value, "00000"))
            it.Tag = rs.Fields("id").Value
            it.SubItems.Add(rs.Fields("descricao").Value & "")
            it.SubItems.Add(Format(Val(rs.Fields("quantidade").Value & ""), "Standard"))
            it.SubItems.Add(If(Val(rs.Fields("fixo").Value & "") = 1, "Sim", "Não"))
            it.SubItems.Add(If(anoMes.Length = 6, Mid(anoMes, 5, 2) & "/" & Strings.Left(anoMes, 4), ""))
            it.SubItems.Add(rs.Fields("dias_uteis").Value & "")
            it.SubItems.Add(rs.Fields("domingos_feriados").Value & "")
            it.SubItems.Add(If(rs.Fields("tipo").Value & "" = "D", "Desconto", "Provento"))
            rs.MoveNext()
        Loop
    End Sub

    Private Sub btAddEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddEvento.Click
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
            If classMySQL.ExecutarParametros(sql, CLng(txtCodigoPrincipal.Text), CDbl(txtQuantEvento.Text), If(chkEventoFixo.Checked, 1, 0),
                                             If(chkEventoFixo.Checked, Nothing, Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)),
                                             Val(txtDiasUteis.Text), Val(txtDomingo.Text), CLng(txtCodigoEvento.Text)) Then
                LimparPesquisa(Me, "Evento")
                txtQuantEvento.Text = ""
                CarregarEventos()
            Else
                MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation, "Processo cancelado")
            End If
        End If
    End Sub

    Private Sub btDelEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelEvento.Click
        If lv.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox("Deseja excluir o evento selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir evento") = MsgBoxResult.No Then Exit Sub
        classMySQL.ExecutarParametros("DELETE FROM `colaborador_evento` WHERE `id`=@p0", lv.SelectedItems(0).Tag)
        CarregarEventos()
    End Sub

    Private Sub chkEventoFixo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEventoFixo.CheckedChanged
        ' A fixed event counts every month, so it has no month
        txtMesAno.Enabled = Not chkEventoFixo.Checked
        If chkEventoFixo.Checked Then txtMesAno.Text = ""
    End Sub

#End Region

#Region "Campos"

    Private Sub cboEstadoColaborador_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEstadoColaborador.SelectedIndexChanged
        CarregarMunicipios(cboEstadoColaborador, cboMunicipioColaborador)
    End Sub

    Private Sub cmbEstadoFilho_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEstadoFilho.SelectedIndexChanged
        CarregarMunicipios(cmbEstadoFilho, cmbMunicipioFilho)
    End Sub

    Private Sub chkDeficiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeficiente.Click
        cmbDeficienteFilho.Enabled = chkDeficiente.Checked
        If Not chkDeficiente.Checked Then cmbDeficienteFilho.SelectedIndex = -1
    End Sub

    Private Sub cmbCategoria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCategoria.TextChanged
        ' The preliminary registration (S-2190) is for employees only
        GroupBox17.Enabled = Not SemVinculo()
        If SemVinculo() Then rbCadastroPreliminarNao.Checked = True
    End Sub

    Private Sub rbCalculoHora_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCalculoHora.Click
        txtHoraSemana.Text = "220"
    End Sub

    Private Sub rbCalculoDia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCalculoDia.Click
        txtHoraSemana.Text = "30"
    End Sub

    Private Sub Inteiros_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress, txtAnoChegada.KeyPress,
            txtCartTrabalho.KeyPress, txtSerie.KeyPress, txtHoraSemana.KeyPress, txtCodigoCBO.KeyPress, txtCodigoNacionalidade.KeyPress,
            txtIdNacionalidadeFilho.KeyPress, txtIdTipoLogradouro.KeyPress, txtIdHorario.KeyPress, txtIdTransporte.KeyPress, txtCodigoEvento.KeyPress,
            txtDiasUteis.KeyPress, txtDomingo.KeyPress
        SomenteInteger(e.KeyChar, sender, False)
    End Sub

    Private Sub Valores_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalario.KeyPress,
            txtQuantEvento.KeyPress, txtValorAnualConvenio.KeyPress
        SomenteDouble(e.KeyChar, sender, False)
    End Sub

    Private Sub txtSalario_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalario.LostFocus
        txtSalario.Text = Format(If(IsNumeric(txtSalario.Text), CDbl(txtSalario.Text), 0), "Standard")
    End Sub

    Private Sub txtDataAdmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataAdmissao.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then SelectNextControl(txtDataAdmissao, True, True, True, True)
    End Sub

#End Region

End Class
