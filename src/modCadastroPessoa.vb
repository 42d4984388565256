Imports System.Globalization
Imports Modulos

''' <summary>
''' What the three people screens share (frmCadastroColaborador, FrmCadastroTerceiro and FrmCadastroAutonomos
''' use the same control names): the columns of the person's row and of the child lists with the controls
''' that hold them, the lookups, the combos and the eSocial queue. A control a screen lacks is skipped.
''' </summary>
''' <remarks>
''' Each map row is {list column, control(s), table column(s), kind}. The value passes through the text a
''' ListView cell shows, so the same rows serve the record, the lists and the editing of a list row:
''' T text; D date (dd/MM/yyyy, empty when an optional date is unchecked); M amount ("Standard");
''' B check Sim/Não (1/0); S combo "S - Sim" (S/N); X combo text; K combo "code - description";
''' L lookup code box | description box ("code - description"); R:a|b radio pair (value a or b);
''' F check boxes as S/N flags. K and L write the code to the first column and the description to the second.
''' </remarks>
Module modCadastroPessoa

    ''' <summary>
    ''' Rows with an empty first column belong to the person's own record, not to a list. Several
    ''' rows share a table column: data_admissao, horas_mes, pis_pasep and categoria. GravarRegistro
    ''' writes only the first such row whose control the screen has, because it skips a column it
    ''' has already added. PreencherRegistro fills every row that is present. For example,
    ''' txtDataAdmissao and txtAdmissao both show data_admissao, but on save the value comes from
    ''' txtDataAdmissao when the screen has it.
    ''' </summary>
    Friend ReadOnly CamposPessoa(,) As String = {
        {"", "txtNome", "nome", "T"}, {"", "txtCPF", "cpf", "T"}, {"", "txtRG", "rg", "T"}, {"", "txtOrgao", "orgao", "T"},
        {"", "cboUF_RG", "id_estado_rg", "K"}, {"", "txtDataEmissaoRG", "data_emissao_rg", "D"},
        {"", "txtDataNascto", "data_nascimento", "D"}, {"", "rbMasculino|rbFeminino", "sexo", "R:M|F"},
        {"", "cmbEstadoCivil", "estado_civil", "X"}, {"", "cmbRaca", "id_raca,descricao_raca", "K"},
        {"", "cmbDeficiencia", "id_deficiencia,descricao_deficiencia", "K"}, {"", "cmbGrau", "id_grau_instrucao,descricao_grau_instrucao", "K"},
        {"", "txtCodigoNacionalidade|txtDescrNacionalidade", "id_nacionalidade,descricao_nacionalidade", "L"},
        {"", "txtAnoChegada", "ano_chegada", "T"}, {"", "txtCNH", "cnh", "T"}, {"", "cboCNH", "categoria", "X"},
        {"", "txtCategoria", "categoria", "T"}, {"", "txtDataEmissao", "dataEmissao", "D"}, {"", "txtDataVencimento", "dataVencimento", "D"},
        {"", "txtNumeroTitulo", "numero_titulo", "T"}, {"", "txtZonaTitulo", "zona_titulo", "T"}, {"", "txtSecaoTitulo", "secao_titulo", "T"},
        {"", "txtConjuge", "nome_conjuge", "T"}, {"", "txtConjugeCPF", "cpf_conjuge", "T"},
        {"", "cboBanco", "id_banco", "K"}, {"", "txtAgencia", "agencia", "T"}, {"", "txtConta", "conta", "T"},
        {"", "rbContaCorrente|rbPoupanca", "tipo_conta", "R:C|P"},
        {"", "txtIdTipoLogradouro|txtDescricaoTipoLogradouro", "codTipoLogradouro", "L"}, {"", "txtDescrLogradouro", "logradouro", "T"},
        {"", "txtNumero", "numero", "T"}, {"", "txtComplemento", "complemento", "T"}, {"", "txtBairro", "bairro", "T"}, {"", "txtCEP", "cep", "T"},
        {"", "cboEstadoColaborador", "id_estado,descricao_estado", "K"}, {"", "cboMunicipioColaborador", "id_municipio,descricao_municipio", "K"},
        {"", "txtNomePai", "nome_pai", "T"}, {"", "txtDataNasctoPai", "data_nascimento_pai", "D"}, {"", "txtCPFPai", "cpf_pai", "T"},
        {"", "txtRGPai", "rg_pai", "T"}, {"", "txtNomeMae", "nome_mae", "T"}, {"", "txtDataNasctoMae", "data_nascimento_mae", "D"},
        {"", "txtCPFMae", "cpf_mae", "T"}, {"", "txtRGMae", "rg_mae", "T"},
        {"", "txtCartTrabalho", "carteira_trabalho", "T"}, {"", "txtSerie", "serie", "T"},
        {"", "txtCodigoCBO|txtDescrCBO", "id_cbo,descricao_cbo", "L"}, {"", "txtDataAdmissao", "data_admissao", "D"},
        {"", "txtAdmissao", "data_admissao", "D"}, {"", "txtDataDemissao", "data_demissao", "D"}, {"", "txtSalario", "salario_base", "M"},
        {"", "txtHoraSemana", "horas_mes", "M"}, {"", "txtHoraMes", "horas_mes", "M"}, {"", "txtDiasMensal", "dia_mes", "M"},
        {"", "rbCalculoHora|rbCalculoDia", "calculo_mes_dia", "R:0|1"}, {"", "cboTempoParcial", "CodTempoParcial", "K"},
        {"", "cboUnidadePagamento", "unidade_pagamento", "K"}, {"", "cboCentroCusto", "id_centroCusto", "K"},
        {"", "txtIdHorario|txtDescricaoHorario", "id_horario", "L"}, {"", "ckApontamentoAutomatico", "apontamento_automatico", "B"},
        {"", "txtEntradaAlmoco", "entrada_almoco", "T"}, {"", "txtSaidaAlmoco", "saida_almoco", "T"},
        {"", "txtPisPasep", "pis_pasep", "T"}, {"", "txtPis", "pis_pasep", "T"}, {"", "txtDataPis", "data_pis", "D"}, {"", "cboBancoPis", "id_banco_pis", "K"},
        {"", "txtCodigoDepto|txtDescrDepto", "id_departamento,descricao_departamento", "L"},
        {"", "txtCodigoSetor|txtDescrSetor", "id_setor,descricao_setor", "L"}, {"", "txtCodigoSecao|txtDescrSecao", "id_secao,descricao_secao", "L"},
        {"", "txtCodigoSindicato|txtDescrSindicato", "id_sindicato", "L"}, {"", "txtCodigoContrato|txtDescrContrato", "id_contrato", "L"},
        {"", "txtCodigoUnidNegocio|txtDescrUnidNegocio", "id_unidade_negocio", "L"},
        {"", "txtIdTipoAdmissao|txtTipoAdmissao", "CodTipoAdmissao", "L"}, {"", "txtIdRegimeJornada|txtRegimeJornada", "CodRegimeJornada", "L"},
        {"", "txtIdTipoJornada|txtTipoJornada", "CodTipoJornada", "L"}, {"", "cmbCategoria", "id_categoria,descricao_categoria", "K"},
        {"", "cboTipo", "tipo_terceiro", "K"}, {"", "txtIdSefip|txtSefip", "id_categoria_sefip", "L"},
        {"", "RadioButton1|RadioButton2", "outros_vinculos", "R:S|N"}, {"", "cboOutrosVinculos", "indicador_outros_vinculos", "K"},
        {"", "chkAtivo", "ativo", "B"}, {"", "chkSemVinculo", "sem_vinculo", "B"}, {"", "chkGeracaoSefip", "gerar_sefip", "B"},
        {"", "cboCasado", "casado_brasileiro", "X"}, {"", "cboClassificacao", "classificacao_estrangeiro", "K"},
        {"", "txtFilhoBrasileiro", "filhos_brasileiros", "T"}, {"", "txtDataChegada", "data_chegada", "D"},
        {"", "cboCadastroInicial", "cadastro_inicial", "X"}, {"", "cboCategoria", "categoria_esocial", "K"},
        {"", "cboNatureza", "natureza_atividade", "K"}, {"", "txtDataInicio", "data_inicio_atividade", "D"}, {"", "txtDataFim", "data_fim_atividade", "D"}}

    ''' <summary>lvFilho. "pensao" is a check where the screen has chkPensao, else the percent (frmCadastroColaborador).</summary>
    Friend ReadOnly ColunasFilho(,) As String = {
        {"codigo", "txtCodigoFilho", "id", "T"}, {"nome", "txtNomeFilho", "nome", "T"}, {"cpf", "txtCpfFilho", "cpf", "T"},
        {"nascimento", "txtDataNasctoFilho", "data_nascimento", "D"}, {"pensao", "chkPensao", "pensao", "B"},
        {"pensao", "txtPensao", "valor_pensao", "M"}, {"valorPensao", "txtPensao", "valor_pensao", "M"},
        {"sexo", "txtSexoFilho", "id_sexo,descricao_sexo", "K"}, {"creche", "cmbCreche", "creche", "X"},
        {"Nacionalidade", "txtIdNacionalidadeFilho|txtNacionalidadeFilho", "id_nacionalidade,descricao_nacionalidade", "L"},
        {"deficiente", "chkDeficiente", "deficiente", "B"}, {"tipoDeficiente", "cmbDeficienteFilho", "id_deficiencia,descricao_deficiencia", "K"},
        {"estado", "cmbEstadoFilho", "id_estado,descricao_estado", "K"}, {"municipio", "cmbMunicipioFilho", "id_municipio,descricao_municipio", "K"},
        {"tipoDependente", "txtIdTipoDependente|txtTipoDependente", "tpDep,tpDep_descricao", "L"},
        {"depIrrf", "cmbDepIRRF", "depIrrf", "S"}, {"depSF", "cmbDepSF", "depSf", "S"}, {"depSl", "cmbDepSF", "depSf", "S"}}

    ''' <summary>lvConvenio: frmCadastroColaborador's headers, then FrmCadastroTerceiro's.</summary>
    Friend ReadOnly ColunasConvenio(,) As String = {
        {"convenioCodigo", "txtCodigoConvenio", "id", "T"}, {"convenioNome", "txtNomeConvenio", "nome", "T"},
        {"ColumnHeader9", "txtDataNascimentoConvenio", "data_nascimento", "D"}, {"convenioParentesco", "cmbParentesco", "parentesco", "X"},
        {"ColumnHeader11", "txtCpfDependenteConvenio", "cpf", "T"}, {"ColumnHeader14", "rbConvenio|rbAgregado", "tipo", "R:1|2"},
        {"convenioValor", "txtValorAnualConvenio", "valor", "M"},
        {"ColumnHeader1", "txtCodigoConvenio", "id", "T"}, {"ColumnHeader2", "txtNomeConvenio", "nome", "T"},
        {"ColumnHeader10", "cmbParentesco", "parentesco", "X"}}

    ''' <summary>
    ''' Only id_transporte is written for each transport row. The description and tarifa columns
    ''' start with "-", so ValorBanco skips them. CelulaBanco trims the "-" and shows them when the
    ''' list's query returns those columns. Otherwise Columns.Contains fails and the cell is left
    ''' empty.
    ''' </summary>
    Friend ReadOnly ColunasTransporte(,) As String = {
        {"ColumnHeader3", "txtIdTransporte", "id_transporte", "T"}, {"ColumnHeader12", "txtTransporte", "-descricao", "T"},
        {"ColumnHeader13", "txtTarifa", "-tarifa", "M"}}

    ''' <summary>
    ''' The F row turns the six check boxes into one six-letter string in incidencias, in the order
    ''' the names are listed. For example, Salário, 13º and FGTS checked gives "SSNNSN". Exibir
    ''' reads letter i+1 back into box i.
    ''' </summary>
    Friend ReadOnly ColunasBeneficiario(,) As String = {
        {"ColumnHeader17", "txtIdBeneficiario", "id", "T"}, {"ColumnHeader18", "txtBeneficiario", "nome", "T"}, {"ColumnHeader19", "mtbCPF", "cpf", "T"},
        {"ColumnHeader23", "cboSexoBeneciario", "sexo", "X"}, {"ColumnHeader24", "cboDependente", "dependente", "X"},
        {"ColumnHeader25", "cboBancoBeneficiario", "id_banco,descricao_banco", "K"}, {"ColumnHeader26", "txtAgenciaBeneficiario", "agencia", "T"},
        {"ColumnHeader27", "txtContaBeneficiario", "conta", "T"}, {"ColumnHeader28", "rbCC|rbP", "tipo_conta", "R:C|P"},
        {"ColumnHeader10", "cboTipoPensao", "tipo_pensao,descricao_tipo_pensao", "K"}, {"ColumnHeader15", "TextBox6", "percentual", "M"},
        {"ColumnHeader20", "txtComecoPensao", "data_inicio", "D"},
        {"ColumnHeader21", "chkSalario|chkSalario13|chkFerias|chkRescisao|chkFgts|chkValeTransporte", "incidencias", "F"}}

    ''' <summary>The agent tab: one row of colaborador_agente_nocivo (or the terceiro/autonomo copy) per person.</summary>
    Friend ReadOnly CamposAgente(,) As String = {
        {"", "dtInicio", "dtIniCondicao", "D"}, {"", "txtDescricao", "dscAtivDes", "T"}, {"", "txtIdCodAgente", "codAgNoc", "T"},
        {"", "txtDescricaoAgente", "dscAgNoc", "T"}, {"", "cmbUtilizEPC", "utilizEPC", "K"}, {"", "cmdEficEPC", "eficEpc", "S"},
        {"", "cmbUtilizarEPI", "utilizEPI", "K"}, {"", "txtCpfResponsavel", "cpfRespFormatado", "T"}, {"", "cmdIdOC", "ideOC", "K"},
        {"", "txtNumeroOC", "nrOC", "T"}, {"", "cmdEstadoOC", "ufoc", "K"}}

    ''' <summary>The lookups: name (the form's Localizar + name), table, code box, description box, search columns, buttons.</summary>
    Private ReadOnly Pesquisas(,) As Object = {
        {"CBO", "cbo", "txtCodigoCBO", "txtDescrCBO", cboPesqP6, cboPesqP7, cboPesqP8, "btPesqCBO|Button2|btLimparCBO"},
        {"Nacionalidade", "nacionalidade", "txtCodigoNacionalidade", "txtDescrNacionalidade", nacioPesqP6, nacioPesqP7, nacioPesqP8, "btPesqNacionalidade|btLimparNacionalidade"},
        {"NacionalidadeFilho", "nacionalidade", "txtIdNacionalidadeFilho", "txtNacionalidadeFilho", nacioPesqP6, nacioPesqP7, nacioPesqP8, "btnPesquisarNacionalidadeFilho|btnExcluirNacionalidadeFilho"},
        {"TipoLogradouro", "tipologradouro", "txtIdTipoLogradouro", "txtDescricaoTipoLogradouro", tipoLogradouroPesqP6, tipoLogradouroPesqP7, tipoLogradouroPesqP8, "btPesquisaTipoLogradouro|btLimparTipoLogradouro"},
        {"Horario", "horario", "txtIdHorario", "txtDescricaoHorario", horarioPesqP6, horarioPesqP7, horarioPesqP8, "btPesquisaHorario|btLimpaHorario"},
        {"Depto", "departamento", "txtCodigoDepto", "txtDescrDepto", deptoPesqP6, deptoPesqP7, deptoPesqP8, "btPesDepto|btLimparDepto"},
        {"Setor", "setor", "txtCodigoSetor", "txtDescrSetor", setorPesqP6, setorPesqP7, setorPesqP8, "btPesqSetor|btLimparSetor"},
        {"Secao", "secao", "txtCodigoSecao", "txtDescrSecao", secaoPesqP6, secaoPesqP7, secaoPesqP8, "btPesqSecao|btLimparSecao"},
        {"Sindicato", "sindicato", "txtCodigoSindicato", "txtDescrSindicato", sindicatoPesqP6, sindicatoPesqP7, sindicatoPesqP8, "btPesqSindicato|btLimparSindicato"},
        {"Contrato", "contrato", "txtCodigoContrato", "txtDescrContrato", contratoPesqP6, contratoPesqP7, contratoPesqP8, "btPesqContrato|btLimparContrato"},
        {"UnidNegocio", "unidade_negocio", "txtCodigoUnidNegocio", "txtDescrUnidNegocio", undNegocioPesqP6, undNegocioPesqP7, undNegocioPesqP8, "btPesqUnidNegocio|btLimparUnidNegocio"},
        {"TipoAdmissao", "tipoadmissao", "txtIdTipoAdmissao", "txtTipoAdmissao", tipoAdmPesqP6, tipoAdmPesqP7, tipoAdmPesqP8, "btTipoAdmissao|btLimpaTipoAdmissao"},
        {"RegimeJornada", "regimejornada", "txtIdRegimeJornada", "txtRegimeJornada", regimePesqP6, regimePesqP7, regimePesqP8, "btPesquisaRegimeJornada|btLimpaRegimeJornada"},
        {"TipoJornada", "tipojornada", "txtIdTipoJornada", "txtTipoJornada", tipoJornadaPesqP6, tipoJornadaPesqP7, tipoJornadaPesqP8, "btPesquisaTipoJornada|btLimparTipoJornada"},
        {"Agente", "agentenocivo", "txtIdCodAgente", "txtAgente", agenteNocivoPesqP6, agenteNocivoPesqP7, agenteNocivoPesqP8, "btPesquisaAgente|btLimparAgente"},
        {"TipoDependente", "tipo_dependente", "txtIdTipoDependente", "txtTipoDependente", tipoDependentePesqP6, tipoDependentePesqP7, tipoDependentePesqP8, "btPesquisarTipoDependente|txtLimparTipoDependente"},
        {"Transporte", "transporte", "txtIdTransporte", "txtTransporte", transportePesqP6, transportePesqP7, transportePesqP8, "btPesquisaTransporte|btLimpaTransporte"},
        {"Evento", "evento", "txtCodigoEvento", "txtDescrEvento", eventoPesqP6, eventoPesqP7, eventoPesqP8, "btPesqEvento|btLimparEvento"},
        {"Sefip", "categoria_sefip", "txtIdSefip", "txtSefip", sefipCategoriaPesqP6, sefipCategoriaPesqP7, sefipCategoriaPesqP8, "BtPesquisarSefip|btLimparSefip"}}

#Region "Controles"

    ''' <summary>The form's control of that name, or Nothing when the screen has none.</summary>
    Friend Function Controle(ByVal frm As Form, ByVal nome As String) As Control
        ' The search goes into nested containers such as tabs and panels. If two controls share
        ' the name, the first one found is used.
        Dim achados() As Control = frm.Controls.Find(nome, True)
        ' An empty result means the screen lacks the control. The callers test for Nothing to skip
        ' that map row, lookup or handler.
        If achados.Length = 0 Then Return Nothing
        Return achados(0)
    End Function

    ''' <summary>The text a list cell shows for the controls of one map row.</summary>
    Private Function Celula(ByVal frm As Form, ByVal controles As String, ByVal tipo As String) As String
        ' Most kinds read only the first name. R and F use every name, and L uses the second name
        ' as the description box.
        Dim nomes() As String = controles.Split("|"c)
        ' The object is late-bound, so ShowCheckBox, Value, SelectedValue and Checked are resolved
        ' at run time against whatever control type the screen has under that name.
        Dim c As Object = Controle(frm, nomes(0))
        Select Case Left(tipo, 1)
            Case "D"
                ' An optional DateTimePicker that is unchecked gives an empty cell. ValorBanco
                ' later turns that into NULL instead of a date.
                If c.ShowCheckBox AndAlso Not c.Checked Then Return ""
                ' Day and month are written with two digits each and the year with four.
                ' CelulaBanco uses the same form, and Exibir parses it back with CDate.
                Return Format(c.Value, "dd/MM/yyyy")
            Case "M"
                ' Text that is not a number counts as 0. "Standard" formats with two decimals and
                ' the current culture's separators, so 1234.5 shows as 1,234.50 or 1.234,50
                ' depending on the culture.
                Return Format(If(IsNumeric(c.Text), CDbl(c.Text), 0), "Standard")
            Case "B"
                Return If(c.Checked, "Sim", "Não")
            Case "K"
                ' A combo with nothing selected gives an empty cell. ValorBanco then sends NULL
                ' for both its code and description columns.
                If c.SelectedIndex < 0 Then Return ""
                ' A combo filled from CarregarCombos' fixed lists has no DataSource. Its items
                ' already read "code - description" (such as "2 - Feminino"), so the text serves
                ' as the cell unchanged.
                If c.DataSource Is Nothing Then Return c.Text
                ' A table-bound combo joins its value member and display text. For example,
                ' selected value 7 with text "Abc" becomes "7 - Abc", which Codigo and Descricao
                ' split again later.
                Return c.SelectedValue & " - " & c.Text
            Case "L"
                ' An empty code box gives an empty cell, whatever the description box holds.
                If Trim(c.Text) = "" Then Return ""
                ' For example, code box "00012" and description "Abc" give "00012 - Abc".
                Return c.Text & " - " & Controle(frm, nomes(1)).Text
            Case "R"
                ' The cell keeps the caption of the first checked radio, not the stored letter.
                ' ValorBanco maps the caption back to the letter by its position among the radios.
                For Each nome In nomes
                    If CType(Controle(frm, nome), RadioButton).Checked Then Return Controle(frm, nome).Text
                Next
                ' When no radio of the pair is checked, the cell is empty and the table gets NULL.
                Return ""
            Case "F"
                ' The string starts empty and gains one S or N per box, so its length equals the
                ' number of names in the row.
                Dim flags As String = ""
                For Each nome In nomes
                    flags &= If(CType(Controle(frm, nome), CheckBox).Checked, "S", "N")
                Next
                Return flags
            Case Else
                ' T and X kinds keep the control's text as typed or shown.
                Return c.Text
        End Select
    End Function

    ''' <summary>Puts a cell's text back into the controls of one map row.</summary>
    Private Sub Exibir(ByVal frm As Form, ByVal controles As String, ByVal tipo As String, ByVal texto As String)
        Dim nomes() As String = controles.Split("|"c)
        Dim c As Object = Controle(frm, nomes(0))
        Select Case Left(tipo, 1)
            Case "D"
                ' An empty cell unchecks an optional date. The picker's Value stays where it was,
                ' and Celula ignores it while unchecked.
                If texto = "" Then
                    If c.ShowCheckBox Then c.Checked = False
                Else
                    ' The cell text, written as dd/MM/yyyy by Celula or CelulaBanco, becomes the
                    ' picker's value. Checking the box marks the optional date as set.
                    c.Value = CDate(texto)
                    If c.ShowCheckBox Then c.Checked = True
                End If
            Case "B"
                ' Any text other than exactly "Sim" unchecks, including the empty text
                ' AdicionarLinha uses to clear.
                c.Checked = (texto = "Sim")
            Case "K", "X", "S"
                ' K and S combos are matched by the code before " - ", so "S - Sim" looks for "S".
                ' X combos are matched by their whole text.
                SelecionarCodigo(c, If(Left(tipo, 1) = "X", texto, Codigo(texto)))
            Case "L"
                ' The L cell is split across the two boxes. For example, "00012 - Abc" puts
                ' "00012" in the code box and "Abc" in the description box, and an empty cell
                ' clears both.
                c.Text = Codigo(texto)
                Controle(frm, nomes(1)).Text = Descricao(texto)
            Case "R"
                For Each nome In nomes
                    ' Only the radio whose caption equals the text is checked. An empty text
                    ' unchecks every radio of the pair.
                    CType(Controle(frm, nome), RadioButton).Checked = (texto <> "" AndAlso Controle(frm, nome).Text = texto)
                Next
            Case "F"
                For i As Integer = 0 To nomes.Length - 1
                    ' Mid past the end of the text returns an empty string, so boxes beyond a
                    ' short or empty text are unchecked.
                    CType(Controle(frm, nomes(i)), CheckBox).Checked = (Mid(texto, i + 1, 1) = "S")
                Next
            Case Else
                c.Text = texto
        End Select
    End Sub

    ''' <summary>The code before " - " in "code - description" (the whole text when there is none).</summary>
    Private Function Codigo(ByVal texto As String) As String
        ' InStr is 1-based, so "12 - Abc" gives p = 3 and Left(texto, 2) returns "12". Text
        ' without the separator is returned whole, and empty text stays empty.
        Dim p As Integer = InStr(texto, " - ")
        Return If(p > 0, Left(texto, p - 1), texto)
    End Function

    ''' <summary>
    ''' For "12 - Abc", p = 3 and Mid from position 6 skips the three-character separator, giving
    ''' "Abc". Without a separator the description is empty.
    ''' </summary>
    Private Function Descricao(ByVal texto As String) As String
        Dim p As Integer = InStr(texto, " - ")
        Return If(p > 0, Mid(texto, p + 3), "")
    End Function

    ''' <summary>Selects a combo's item by its id (a combo filled from a table) or by "code - ..." or its text.</summary>
    Private Sub SelecionarCodigo(ByVal cbo As ComboBox, ByVal codigo As String)
        ' Clearing the selection first means a code that matches no item leaves the combo with
        ' nothing selected.
        cbo.SelectedIndex = -1
        ' An empty code only clears the combo, which is how AdicionarLinha and Exibir reset it.
        If codigo = "" Then Exit Sub
        For i As Integer = 0 To cbo.Items.Count - 1
            Dim item As Object = cbo.Items(i)
            If cbo.DataSource IsNot Nothing Then
                ' For a table-bound combo, each item is a DataRowView. The row's "id" column is
                ' compared through Val, so "00012" and "12" both select the row whose id is 12.
                If Val(CType(item, DataRowView)("id") & "") = Val(codigo) Then cbo.SelectedIndex = i : Exit Sub
            ElseIf item.ToString() = codigo OrElse item.ToString().StartsWith(codigo & " - ") Then
                cbo.SelectedIndex = i : Exit Sub
            End If
        Next
    End Sub

#End Region

#Region "Banco de dados"

    ''' <summary>Adds the table value(s) of a cell to the column list: K and L split code and description.
    ''' A column written "-coluna" is only shown (read by the list's query), never written.</summary>
    Private Sub ValorBanco(ByVal colunas As String, ByVal tipo As String, ByVal texto As String, ByVal textosRadio() As String, ByVal nomes As List(Of String), ByVal valores As List(Of Object))
        ' A row without a table column, or one whose column starts with "-", adds nothing. The
        ' column is then left out of the INSERT or UPDATE.
        If colunas = "" OrElse colunas.StartsWith("-") Then Exit Sub
        Dim cols() As String = colunas.Split(","c)
        Dim valor As Object = texto
        Select Case Left(tipo, 1)
            Case "D"
                ' An empty date becomes NULL. Otherwise the dd/MM/yyyy cell text is rewritten as
                ' yyyy-MM-dd before it is passed as a parameter.
                valor = If(texto = "", Nothing, Format(CDate(texto), "yyyy-MM-dd"))
            Case "M"
                ' The "Standard" text goes back through IsNumeric and CDbl. A cell that is empty
                ' or not numeric is stored as 0.
                valor = If(IsNumeric(texto), CDbl(texto), 0.0)
            Case "B"
                ' Only "Sim" stores 1. Any other text, including empty, stores 0.
                valor = If(texto = "Sim", 1, 0)
            Case "S"
                ' The first letter of the S combo text is stored, so "S - Sim" stores "S" and an
                ' empty cell stores an empty string.
                valor = Left(texto, 1)
            Case "K", "L"
                Dim cod As String = Codigo(texto)
                ' A numeric code is stored as a number, so "00012" becomes 12. A non-numeric code
                ' is stored as text, and an empty code becomes NULL.
                valor = If(cod = "", Nothing, If(IsNumeric(cod), CType(Val(cod), Object), cod))
                ' With two columns, the description is added before the code column. Order does
                ' not matter in the SET list that GravarLinha builds.
                If cols.Length > 1 Then nomes.Add(cols(1)) : valores.Add(Descricao(texto))
            Case "R"
                Dim i As Integer = Array.IndexOf(textosRadio, texto)
                ' The caption's position among the radios picks the letter after "R:". With
                ' "R:M|F" and the second radio's caption, the value is "F". An empty or unknown
                ' caption becomes NULL.
                valor = If(texto = "" OrElse i < 0, Nothing, Mid(tipo, 3).Split("|"c)(i))
        End Select
        ' A list row typed without a numeric code sends NULL for its id column instead of text.
        If cols(0) = "id" AndAlso Not IsNumeric(texto) Then valor = Nothing
        ' The first table column is added last for each row. Nomes and valores grow in step, which
        ' keeps each name paired with its @p index.
        nomes.Add(cols(0))
        valores.Add(valor)
    End Sub

    ''' <summary>The cell text a table row gives for one map row (the reverse of ValorBanco).</summary>
    Private Function CelulaBanco(ByVal linha As DataRow, ByVal colunas As String, ByVal tipo As String, ByVal textosRadio() As String) As String
        ' A map row without a table column has no table value, so the cell is left empty.
        If colunas = "" Then Return ""
        ' The leading "-" is removed here, so shown-only columns are read back even though
        ' ValorBanco never writes them.
        Dim cols() As String = colunas.TrimStart("-"c).Split(","c)
        ' When the row lacks the column (a query without it, or another screen's table), the cell
        ' is left empty instead of failing.
        If Not linha.Table.Columns.Contains(cols(0)) Then Return ""
        Dim v As Object = linha(cols(0))
        ' A NULL column gives an empty cell. Exibir then clears or unchecks the control.
        If IsDBNull(v) Then Return ""
        Select Case Left(tipo, 1)
            Case "D"
                Return Format(CDate(v), "dd/MM/yyyy")
            Case "M"
                Return Format(CDbl(v), "Standard")
            Case "B"
                ' Any nonzero number counts as "Sim". A value Val cannot read counts as 0 and
                ' gives "Não".
                Return If(Val(v & "") <> 0, "Sim", "Não")
            Case "S"
                ' Only a stored "S" shows as "S - Sim". Every other value, including "N", shows as
                ' "N - Não".
                Return If(v & "" = "S", "S - Sim", "N - Não")
            Case "K", "L"
                ' L codes that are numeric are padded to five digits, so 12 becomes "00012" to
                ' match the lookup's code box. K codes keep their stored text.
                Dim cod As String = If(Left(tipo, 1) = "L" AndAlso IsNumeric(v), Format(CDbl(v), "00000"), v & "")
                ' With one column, the cell becomes "code - " with nothing after the separator.
                ' Codigo still gives the code and Descricao an empty text.
                Return cod & " - " & If(cols.Length = 1, "", linha(cols(1)) & "")
            Case "R"
                ' The stored letter's position in the tipo list picks the radio caption. For
                ' example, "F" under "R:M|F" gives the second radio's text, and an unknown letter
                ' gives an empty cell.
                Dim i As Integer = Array.IndexOf(Mid(tipo, 3).Split("|"c), v & "")
                Return If(i >= 0, textosRadio(i), "")
            Case Else
                Return v & ""
        End Select
    End Function

    ''' <summary>
    ''' The captions of all the row's controls, in order, feed the R mappings both ways. A missing
    ''' control contributes an empty caption in its slot.
    ''' </summary>
    Private Function TextosRadio(ByVal frm As Form, ByVal controles As String) As String()
        Return controles.Split("|"c).Select(Function(n) If(Controle(frm, n) Is Nothing, "", Controle(frm, n).Text)).ToArray()
    End Function

    ''' <summary>Inserts (novo) or updates the row id of the table with the map's columns the screen has, plus extras.</summary>
    Friend Function GravarRegistro(ByVal frm As Form, ByVal mapa(,) As String, ByVal tabela As String, ByVal chave As String, ByVal id As Long, ByVal novo As Boolean, ByVal extras As Dictionary(Of String, Object)) As Boolean
        ' Both lists grow together, one value per column name, and GravarLinha turns them into
        ' numbered parameters.
        Dim nomes As New List(Of String), valores As New List(Of Object)
        For i As Integer = 0 To mapa.GetUpperBound(0)
            ' A row is skipped when the screen lacks its first control or when its first table
            ' column was already added. Of rows sharing a column, the first present one is saved.
            If Controle(frm, mapa(i, 1).Split("|"c)(0)) Is Nothing OrElse nomes.Contains(mapa(i, 2).Split(","c)(0)) Then Continue For
            ' The value travels control, then cell text, then table value, the same path a list
            ' row takes. This keeps screens and lists consistent.
            ValorBanco(mapa(i, 2), mapa(i, 3), Celula(frm, mapa(i, 1), mapa(i, 3)), TextosRadio(frm, mapa(i, 1)), nomes, valores)
        Next
        ' Extras are added as given after the map's columns, with no conversion.
        If extras IsNot Nothing Then
            For Each kv In extras
                nomes.Add(kv.Key) : valores.Add(kv.Value)
            Next
        End If
        Return GravarLinha(tabela, chave, id, novo, nomes, valores)
    End Function

    Private Function GravarLinha(ByVal tabela As String, ByVal chave As String, ByVal id As Long, ByVal novo As Boolean, ByVal nomes As List(Of String), ByVal valores As List(Of Object)) As Boolean
        Dim sets As New List(Of String)
        For i As Integer = 0 To nomes.Count - 1
            ' Placeholders are numbered in the order of nomes, so column i is bound to @p i.
            ' Column names are enclosed in backticks.
            sets.Add("`" & nomes(i) & "`=@p" & i)
        Next
        ' The id goes last. With three columns, the columns use @p0 to @p2 and the id uses @p3,
        ' which is the index formed from nomes.Count.
        valores.Add(id)
        Dim sql As String
        If novo Then
            ' An insert sets the key column to the given id, so a new row gets the code typed on
            ' the screen, or the person's id in a child table.
            sql = "INSERT INTO `" & tabela & "` SET " & String.Join(", ", sets) & ", `" & chave & "`=@p" & nomes.Count
        Else
            ' An update changes only the row whose key column equals id.
            sql = "UPDATE `" & tabela & "` SET " & String.Join(", ", sets) & " WHERE `" & chave & "`=@p" & nomes.Count
        End If
        Return classMySQL.ExecutarParametros(sql, valores.ToArray())
    End Function

    ''' <summary>Fills the screen's controls of the map from the table's row.</summary>
    Friend Sub PreencherRegistro(ByVal frm As Form, ByVal mapa(,) As String, ByVal linha As DataRow)
        ' Each present row is shown, including every duplicate of a shared column. Values go
        ' table, then cell text, then control, through CelulaBanco and Exibir.
        For i As Integer = 0 To mapa.GetUpperBound(0)
            If Controle(frm, mapa(i, 1).Split("|"c)(0)) Is Nothing Then Continue For
            Exibir(frm, mapa(i, 1), mapa(i, 3), CelulaBanco(linha, mapa(i, 2), mapa(i, 3), TextosRadio(frm, mapa(i, 1))))
        Next
        ' After the fields, every lookup whose code box has text is looked up again, so its
        ' description and side boxes (such as txtNumeroCbo or the hours) come from the lookup
        ' table.
        For i As Integer = 0 To Pesquisas.GetUpperBound(0)
            Dim cod As Control = Controle(frm, Pesquisas(i, 2)), descr As Control = Controle(frm, Pesquisas(i, 3))
            If cod Is Nothing OrElse Trim(cod.Text) = "" Then Continue For
            Dim codigo As String = cod.Text, texto As String = descr.Text
            ' PreencherPesquisa empties both boxes before querying. When the code is no longer in
            ' its table, the code and description read from the record are put back.
            If Not PreencherPesquisa(frm, Pesquisas(i, 0), codigo) Then cod.Text = codigo : descr.Text = texto
        Next
    End Sub

    ''' <summary>The map rows whose header is one of the list's columns, in the list's order (the first match whose control the screen has).</summary>
    Private Function ColunasDaLista(ByVal frm As Form, ByVal lv As ListView, ByVal mapa(,) As String) As Integer()
        ' The result has one entry per list column, holding the map row index or -1. The cell at
        ' position c always belongs to entry c.
        Dim linhas As New List(Of Integer)
        For Each col As ColumnHeader In lv.Columns
            Dim achada As Integer = -1
            Dim nome As String = NomeColuna(frm, col)
            For i As Integer = 0 To mapa.GetUpperBound(0)
                ' Header names are compared without case. The first row whose control the screen
                ' has is taken, so lvFilho's "pensao" uses chkPensao where it exists and txtPensao
                ' otherwise.
                If String.Equals(mapa(i, 0), nome, StringComparison.OrdinalIgnoreCase) AndAlso Controle(frm, mapa(i, 1).Split("|"c)(0)) IsNot Nothing Then achada = i : Exit For
            Next
            ' A column with no usable map row gets -1. It is shown empty and never written.
            linhas.Add(achada)
        Next
        Return linhas.ToArray()
    End Function

    ''' <summary>The name of the form's field that holds the column (the designer gives column headers no Name).</summary>
    Private Function NomeColuna(ByVal frm As Form, ByVal col As ColumnHeader) As String
        ' The loop checks the form's instance properties of type ColumnHeader that take no index.
        ' It returns the name of the one that holds this exact header object.
        For Each p In frm.GetType().GetProperties(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            If p.PropertyType Is GetType(ColumnHeader) AndAlso p.GetIndexParameters().Length = 0 AndAlso p.GetValue(frm) Is col Then Return p.Name
        Next
        ' When no property holds the header, the header's own Name is used.
        Return col.Name
    End Function

    ''' <summary>Rewrites the person's rows of a child table from a list. A row keeps its id (the first column).</summary>
    Friend Function GravarLista(ByVal frm As Form, ByVal lv As ListView, ByVal mapa(,) As String, ByVal tabela As String, ByVal chave As String, ByVal id As Long) As Boolean
        ' The column map is computed once and reused for every item, since all items share the
        ' list's columns.
        Dim linhas() As Integer = ColunasDaLista(frm, lv, mapa)
        ' All of the person's rows are deleted before the list is written again. A row removed on
        ' screen is therefore gone after saving, and a failed delete stops before any insert.
        If Not classMySQL.ExecutarParametros("DELETE FROM `" & tabela & "` WHERE `" & chave & "`=@p0", id) Then Return False
        For Each item As ListViewItem In lv.Items
            Dim nomes As New List(Of String), valores As New List(Of Object)
            For c As Integer = 0 To linhas.Length - 1
                ' Columns without a map row are not written.
                If linhas(c) < 0 Then Continue For
                ' Cell text is turned into table values the same way GravarRegistro does. A row
                ' whose code column holds a number keeps that id.
                ValorBanco(mapa(linhas(c), 2), mapa(linhas(c), 3), item.SubItems(c).Text, TextosRadio(frm, mapa(linhas(c), 1)), nomes, valores)
            Next
            ' Each item is inserted with the key column set to the person's id. The first failure
            ' returns False, and SalvarPessoa then rolls back.
            If Not GravarLinha(tabela, chave, id, True, nomes, valores) Then Return False
        Next
        Return True
    End Function

    ''' <summary>Fills a list with the person's rows of a child table.</summary>
    Friend Sub CarregarLista(ByVal frm As Form, ByVal lv As ListView, ByVal mapa(,) As String, ByVal sql As String, ByVal id As Long)
        Dim rs As ADODB.Recordset = Nothing
        Dim linhas() As Integer = ColunasDaLista(frm, lv, mapa)
        ' The list is cleared before the query, so a failed query leaves it empty.
        lv.Items.Clear()
        ' The query takes the person's id as @p0. Both the default query and any custom one from
        ' LocalizarPessoa must use that parameter.
        If Not classMySQL.ConsultarParametros(sql, rs, id) Then Exit Sub
        For Each linha As DataRow In rs.Table.Rows
            Dim celulas As New List(Of String)
            For c As Integer = 0 To linhas.Length - 1
                ' Unmatched columns still get an empty cell, so the subitems stay aligned with the
                ' headers.
                If linhas(c) < 0 Then celulas.Add("") : Continue For
                celulas.Add(CelulaBanco(linha, mapa(linhas(c), 2), mapa(linhas(c), 3), TextosRadio(frm, mapa(linhas(c), 1))))
            Next
            lv.Items.Add(New ListViewItem(celulas.ToArray()))
        Next
    End Sub

    ''' <summary>Adds a list row from the editing fields, then clears them.</summary>
    Friend Sub AdicionarLinha(ByVal frm As Form, ByVal lv As ListView, ByVal mapa(,) As String)
        ' AdicionarLinha does not validate the fields itself. LigarLista calls it only after
        ' LinhaValida succeeds.
        Dim linhas() As Integer = ColunasDaLista(frm, lv, mapa)
        Dim celulas As New List(Of String)
        For c As Integer = 0 To linhas.Length - 1
            ' Each cell is read from the editing controls in the list's column order.
            celulas.Add(If(linhas(c) < 0, "", Celula(frm, mapa(linhas(c), 1), mapa(linhas(c), 3))))
        Next
        ' The new item's subitems follow the list's column order, so GravarLista and EditarLinha
        ' can read them by position.
        lv.Items.Add(New ListViewItem(celulas.ToArray()))
        For c As Integer = 0 To linhas.Length - 1
            ' Showing an empty text clears each editing control by kind: text emptied, combo
            ' deselected, optional date unchecked, radios and checks unchecked.
            If linhas(c) >= 0 Then Exibir(frm, mapa(linhas(c), 1), mapa(linhas(c), 3), "")
        Next
    End Sub

    ''' <summary>Takes the selected list row back into the editing fields (Add puts it back, with its id).</summary>
    Friend Sub EditarLinha(ByVal frm As Form, ByVal lv As ListView, ByVal mapa(,) As String)
        ' Only the first selected row is edited. With no selection, nothing changes.
        If lv.SelectedItems.Count = 0 Then Exit Sub
        Dim item As ListViewItem = lv.SelectedItems(0)
        Dim linhas() As Integer = ColunasDaLista(frm, lv, mapa)
        For c As Integer = 0 To linhas.Length - 1
            ' Cells go back into the controls by kind, including the id in the code box. When Add
            ' later builds the row again, it carries the same id.
            If linhas(c) >= 0 Then Exibir(frm, mapa(linhas(c), 1), mapa(linhas(c), 3), item.SubItems(c).Text)
        Next
        ' The row leaves the list until Add is pressed again. A save in between writes the list
        ' without it.
        lv.Items.Remove(item)
    End Sub

    ''' <summary>Queues an eSocial event for the eSocial screens, as frmCadastroCBO does.</summary>
    Friend Sub GravarEventoEsocial(ByVal evento As String, ByVal identificador As Long)
        Dim rs As ADODB.Recordset = Nothing
        Dim ultimoEvento As Integer = 0
        ' The next event id is the highest existing id plus one. An empty table gives 0 and so an
        ' id of 1, and a failed query also leaves ultimoEvento at 0.
        If classMySQL.Consultar("SELECT IFNULL(MAX(`id`),0) id FROM `eventosEsocial`", rs) AndAlso Not rs.EOF Then ultimoEvento = CInt(rs.Fields("id").Value)
        ' The event is stored with the pending-send status, the current time, the company, a new
        ' GUID as pkey and the record's identifier.
        classMySQL.ExecutarParametros("INSERT INTO `eventosEsocial` (`id`, `evento`, `status`, `data`, `id_empresa`, `pkey`, `identificador`) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                      ultimoEvento + 1, evento, ModPrincipal.eSocialPendenteEnvio, Date.Now, ModPrincipal.getEmpresa(), ModPrincipal.GetGUID(), identificador)
    End Sub

#End Region

#Region "Pesquisas e combos"

    ' The lookup of that name, or whose code box or button has that name.
    Private Function LinhaPesquisa(ByVal nome As String) As Integer
        ' A lookup can be named by its own name, its code box or any of its buttons, so handlers
        ' may pass whichever name they have.
        For i As Integer = 0 To Pesquisas.GetUpperBound(0)
            If Pesquisas(i, 0) = nome OrElse Pesquisas(i, 2) = nome OrElse CStr(Pesquisas(i, 7)).Split("|"c).Contains(nome) Then Return i
        Next
        ' No match gives -1. The callers index Pesquisas with the result directly.
        Return -1
    End Function

    ''' <summary>Opens the search of a lookup; the pick calls back the form's Localizar + name.</summary>
    Friend Sub AbrirPesquisa(ByVal frm As Form, ByVal nome As String)
        ' The search form is configured through its properties and shown modeless, owned by the
        ' screen.
        Dim i As Integer = LinhaPesquisa(nome)
        Dim p As New Apoio.UI.frmPesquisaSimples
        p.p1FormOrigem = frm
        ' The pick is returned through a method named Localizar plus the lookup name, such as
        ' LocalizarCBO, so each screen needs that method for each lookup it uses.
        p.p2MetodoOrigem = "Localizar" & Pesquisas(i, 0)
        p.p3Tabela = Pesquisas(i, 1)
        ' Search results are listed in id order. Columns, list columns and filter columns come
        ' from the lookup's row in Pesquisas.
        p.p5OrdemListagem = "`id`"
        p.p6Colunas = Pesquisas(i, 4)
        p.p7ColunasLista = Pesquisas(i, 5)
        p.p8ColunasFiltro = Pesquisas(i, 6)
        p.Show(frm)
    End Sub

    ''' <summary>Fills a lookup's code and description boxes (and the boxes beside them) from its table; False when the code is unknown.</summary>
    Friend Function PreencherPesquisa(ByVal frm As Form, ByVal nome As String, ByVal id As Object) As Boolean
        ' The name is normalised to the lookup's own name, so the nome tests below work even when
        ' a box or button name was passed.
        Dim i As Integer = LinhaPesquisa(nome)
        nome = Pesquisas(i, 0)
        Dim rs As ADODB.Recordset = Nothing
        Dim cod As Control = Controle(frm, Pesquisas(i, 2)), descr As Control = Controle(frm, Pesquisas(i, 3))
        ' Both boxes are cleared before the query. An unknown code therefore leaves them empty,
        ' and PreencherRegistro restores them when needed.
        cod.Text = "" : descr.Text = ""
        ' The agent's code is text (01.01.001): the search hands back the row's id, the record keeps the code.
        Dim chave As String = If(nome = "Agente" AndAlso TypeOf id Is String, "codigo", If(nome = "Setor", "id_setor", "id"))
        ' The chosen key column sets the query's key: codigo takes the text as is, while every
        ' other key takes Val of it. So "00012" and 12 find the same row, and text Val cannot read
        ' looks up 0.
        If Not classMySQL.ConsultarParametros("SELECT * FROM `" & Pesquisas(i, 1) & "` WHERE `" & chave & "`=@p0", rs, If(chave = "codigo", id, CType(Val(id & ""), Object))) OrElse rs.EOF Then Return False
        ' The code box receives the agent's codigo column or the five-digit id, so 12 shows as
        ' "00012".
        cod.Text = If(nome = "Agente", rs.Fields("codigo").Value & "", Format(Val(id & ""), "00000"))
        descr.Text = rs.Fields("descricao").Value & ""
        Select Case nome
            ' Side boxes are written through Escrever, so screens lacking them are skipped.
            Case "CBO" : Escrever(frm, "txtNumeroCbo", rs.Fields("cbo").Value & "")
            Case "TipoLogradouro" : Escrever(frm, "txtTipoLogradouro", rs.Fields("sigla").Value & "")
            ' A NULL tarifa shows as 0.00.
            Case "Transporte" : Escrever(frm, "txtTarifa", Format(If(IsDBNull(rs.Fields("tarifa").Value), 0, rs.Fields("tarifa").Value), "Standard"))
            ' Picking an event sets its quantity to 1.
            Case "Evento" : Escrever(frm, "txtQuantEvento", "1")
            Case "Horario"
                ' The four times of the schedule are copied into txtHora1 to txtHora4.
                For h As Integer = 1 To 4
                    Escrever(frm, "txtHora" & h, rs.Fields("hora" & h).Value & "")
                Next
                Dim horas() As TimeSpan = (From h In {1, 2, 3, 4} Select Hora(rs.Fields("hora" & h).Value & "")).ToArray()
                ' The total is the first span plus the second. For example, 07:30 to 11:45 and
                ' 13:00 to 17:15 add 4:15 twice, giving 8:30.
                Dim total As TimeSpan = (horas(1) - horas(0)) + (horas(3) - horas(2))
                ' Whole hours are written with Int and at least two digits, so 8:30 becomes
                ' "08:30". A total above a day still shows its full hours, such as "26:00".
                Escrever(frm, "txtTotalHoras", Format(Int(total.TotalHours), "00") & ":" & Format(total.Minutes, "00"))
        End Select
        Return True
    End Function

    Private Function Hora(ByVal texto As String) As TimeSpan
        Dim t As TimeSpan
        ' Text that cannot be parsed, or is empty, leaves t at zero. A missing time therefore
        ' counts as 00:00 in the total.
        TimeSpan.TryParse(texto, t)
        Return t
    End Function

    Private Sub Escrever(ByVal frm As Form, ByVal nome As String, ByVal texto As String)
        Dim c As Control = Controle(frm, nome)
        ' A missing control is skipped, so lookups can write boxes that only some screens have.
        If c IsNot Nothing Then c.Text = texto
    End Sub

    ''' <summary>The search callback: fills the lookup, or clears it for an unknown code, and leaves the cursor on its code.</summary>
    Friend Sub LocalizarPesquisa(ByVal frm As Form, ByVal nome As String, ByVal id As Object)
        ' The result is ignored. An unknown code leaves both boxes empty, as PreencherPesquisa
        ' cleared them.
        PreencherPesquisa(frm, nome, id)
        Dim cod As TextBox = Controle(frm, Pesquisas(LinhaPesquisa(nome), 2))
        ' The cursor returns to the code box with its text selected, so a new code can be typed
        ' straight over it.
        cod.Focus()
        cod.SelectAll()
    End Sub

    ''' <summary>A lookup's code box keys: Enter finds the code (or clears the lookup when empty), F3 opens the search.</summary>
    Friend Sub TeclaPesquisa(ByVal frm As Form, ByVal nome As String, ByVal e As KeyEventArgs)
        Dim i As Integer = LinhaPesquisa(nome)
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the Enter key keeps it from reaching the box after it has been handled.
            e.SuppressKeyPress = True
            Dim cod As Control = Controle(frm, Pesquisas(i, 2))
            ' Enter on an empty code box clears the description too. Otherwise the typed code is
            ' looked up.
            If Trim(cod.Text) = "" Then
                LimparPesquisa(frm, nome)
            Else
                LocalizarPesquisa(frm, nome, cod.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            ' F3 opens the same search as the lookup's search button.
            AbrirPesquisa(frm, nome)
        End If
    End Sub

    Friend Sub LimparPesquisa(ByVal frm As Form, ByVal nome As String)
        Dim i As Integer = LinhaPesquisa(nome)
        ' Only the code and description boxes are cleared. Side boxes such as txtNumeroCbo,
        ' txtTarifa or the hours keep their text.
        Controle(frm, Pesquisas(i, 2)).Text = ""
        Controle(frm, Pesquisas(i, 3)).Text = ""
    End Sub

    ''' <summary>Fills the combos the screens share: fixed lists and lists from the tables.</summary>
    Friend Sub CarregarCombos(ByVal frm As Form)
        ' Fixed items already read "code - description", so Celula keeps their text and
        ' SelecionarCodigo finds them by the code prefix. cmbCreche is matched by its whole text.
        Dim fixos As New Dictionary(Of String, String()) From {
            {"txtSexoFilho", {"1 - Masculino", "2 - Feminino"}}, {"cmbCreche", {"Sim", "Não"}},
            {"cmbDepIRRF", {"S - Sim", "N - Não"}}, {"cmbDepSF", {"S - Sim", "N - Não"}},
            {"cmbUtilizEPC", {"1 - Não se aplica", "2 - Não implementa", "3 - Implementa"}}, {"cmdEficEPC", {"S - Sim", "N - Não"}},
            {"cmbUtilizarEPI", {"1 - Não se aplica", "2 - Não utilizado", "3 - Utilizado"}},
            {"cmdIdOC", {"1 - Conselho Regional de Medicina (CRM)", "4 - Conselho Regional de Engenharia e Agronomia (CREA)", "9 - Outros"}}}
        For Each kv In fixos
            Dim cbo As ComboBox = Controle(frm, kv.Key)
            If cbo Is Nothing Then Continue For
            ' Clearing before AddRange keeps the fixed items from being added twice if the combos
            ' are loaded again.
            cbo.Items.Clear()
            cbo.Items.AddRange(kv.Value)
        Next
        ' Each row gives the combo, the table, the value column and the display column. The value
        ' column becomes the code that K rows store.
        Dim tabelas(,) As String = {
            {"cboEstadoColaborador", "estado", "codigo_estado", "sigla"}, {"cmbEstadoFilho", "estado", "codigo_estado", "sigla"},
            {"cmdEstadoOC", "estado", "codigo_estado", "sigla"}, {"cboUF_RG", "estado", "codigo_estado", "sigla"},
            {"cmbRaca", "raca", "id", "descricao"}, {"cmbDeficiencia", "deficiencia", "id", "descricao"},
            {"cmbDeficienteFilho", "deficiencia", "id", "descricao"}, {"cmbGrau", "grau_instrucao", "id", "descricao"},
            {"cboCentroCusto", "centrocusto", "id", "descricao"}, {"cmbCategoria", "categoria", "id", "descricao"},
            {"cboBanco", "banco", "id", "descricao"}, {"cboBancoPis", "banco", "id", "descricao"},
            {"cboBancoBeneficiario", "banco", "id", "descricao"}, {"cboTipo", "tipo_autonomo", "id", "descricao"}}
        For i As Integer = 0 To tabelas.GetUpperBound(0)
            Dim cbo As ComboBox = Controle(frm, tabelas(i, 0))
            If cbo Is Nothing Then Continue For
            cbo.Items.Clear()
            ' The display column is also passed as the column to sort by, in ascending order.
            CarregaTabelaComboBox(cbo, tabelas(i, 1), tabelas(i, 2), tabelas(i, 3), "", tabelas(i, 3), "ASC")
        Next
        For Each nome In {"cboMunicipioColaborador", "cmbMunicipioFilho"}
            Dim cbo As ComboBox = Controle(frm, nome)
            ' The município combos start empty. They are filled only when a state is picked,
            ' through CarregarMunicipios.
            If cbo IsNot Nothing Then cbo.Items.Clear()
        Next
    End Sub

    ''' <summary>Fills the município combo with the cities of the state the estado combo shows.</summary>
    Friend Sub CarregarMunicipios(ByVal cboEstado As ComboBox, ByVal cboMunicipio As ComboBox)
        ' Only a table-bound state combo with a selection yields a state. Fixed or unselected
        ' combos give Nothing.
        Dim estado As Object = If(cboEstado.SelectedIndex < 0 OrElse cboEstado.DataSource Is Nothing, Nothing, cboEstado.SelectedValue)
        If estado Is Nothing OrElse Not IsNumeric(estado) Then
            ' The DataSource is detached before Items.Clear, because WinForms does not allow the
            ' Items of a bound combo to be changed.
            cboMunicipio.DataSource = Nothing
            cboMunicipio.Items.Clear()
            Exit Sub
        End If
        ' The state's numeric value is inserted into the filter. For example, 35 gives
        ' "codIBGE_Estado = 35", and the cities are sorted by name.
        CarregaTabelaComboBox(cboMunicipio, "bsmunicipio", "codIBGE", "nome", "codIBGE_Estado = " & CLng(estado), "nome", "ASC")
    End Sub

#End Region

#Region "Cadastro"

    ''' <summary>Clears the screen for a new person: fields, lists, radio buttons and dates.</summary>
    Friend Sub LimparCadastro(ByVal frm As Form)
        ' LimparForm clears the shared fields first. The radios and dates below then receive their
        ' own resets.
        LimparForm(frm)
        For Each nome In {"rbMasculino", "rbFeminino", "rbContaCorrente", "rbPoupanca", "rbCalculoDia", "RadioButton1", "RadioButton2",
                          "rbConvenio", "rbAgregado", "rbCC", "rbP", "rbAlteracaoCadastral", "rbAlteracaoContratual"}
            ' Radios the screen lacks are skipped.
            Dim rb As RadioButton = Controle(frm, nome)
            If rb IsNot Nothing Then rb.Checked = False
        Next
        ' Every DateTimePicker is reset, at any depth, to today. Optional ones are unchecked so
        ' they save as NULL until set.
        For Each dtp As DateTimePicker In Todos(frm).OfType(Of DateTimePicker)()
            dtp.Value = Date.Today
            If dtp.ShowCheckBox Then dtp.Checked = False
        Next
    End Sub

    Private Function Todos(ByVal pai As Control) As IEnumerable(Of Control)
        Dim lista As New List(Of Control)
        ' Each control is listed before its children, depth first, so pickers inside tabs and
        ' panels are included.
        For Each c As Control In pai.Controls
            lista.Add(c)
            lista.AddRange(Todos(c))
        Next
        Return lista
    End Function

    ''' <summary>The fields a person's record needs: code, name and a valid CPF.</summary>
    Friend Function VerificarPessoa(ByVal frm As Form, ByRef mensagem As String) As Boolean
        ' All problems are collected, one per line, so a single message lists every missing field.
        mensagem = ""
        If Trim(Controle(frm, "txtCodigo").Text) = "" Then mensagem &= "O campo código é obrigatório." & vbCrLf
        If Trim(Controle(frm, "txtNome").Text) = "" Then mensagem &= "O campo nome é obrigatório." & vbCrLf
        Dim cpf As String = Controle(frm, "txtCPF").Text
        If cpf = "" Then
            mensagem &= "O campo CPF é obrigatório." & vbCrLf
        ElseIf cpf.Length <> 11 OrElse Not frmCadastroColaborador.Calc_CPF(cpf) Then
            mensagem &= "CPF inválido." & vbCrLf
        End If
        Return mensagem = ""
    End Function

    ''' <summary>The person's row, or Nothing when the code is unknown.</summary>
    Friend Function LinhaPessoa(ByVal tabela As String, ByVal id As Long) As DataRow
        Dim rs As ADODB.Recordset = Nothing
        ' The person is looked up by id as a parameter. A failed query and an unknown id both give
        ' Nothing.
        If Not classMySQL.ConsultarParametros("SELECT * FROM `" & tabela & "` WHERE `id`=@p0", rs, id) OrElse rs.EOF Then Return Nothing
        Return rs.Table.Rows(0)
    End Function

    ''' <summary>
    ''' Saves the person's row (table tabela), its lists (rows {list, map, child table, query}) and its harmful-agent
    ''' row in one transaction; antesDoCommit queues what goes with the save (the employee's eSocial events).
    ''' </summary>
    Friend Function SalvarPessoa(ByVal frm As Form, ByVal tabela As String, ByVal listas(,) As Object, ByVal extras As Dictionary(Of String, Object),
                                 ByVal pessoa As String, Optional ByVal antesDoCommit As Action(Of Long, Boolean) = Nothing) As Boolean
        ' Validation runs before any database work, so a rejected save changes nothing.
        Dim mensagem As String = ""
        If Not VerificarPessoa(frm, mensagem) Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Return False
        End If
        ' The code typed in txtCodigo becomes the record's id.
        Dim id As Long = CLng(Controle(frm, "txtCodigo").Text)
        ' txtCodigoPrincipal is filled only after a save or load. While it is empty, the screen
        ' holds a new person and the save inserts.
        Dim novo As Boolean = Controle(frm, "txtCodigoPrincipal").Text = ""
        ' A new person whose code already exists is refused before the transaction starts.
        If novo AndAlso LinhaPessoa(tabela, id) IsNot Nothing Then
            MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
            Return False
        End If
        ' Child tables point to the person through "id_" plus the table name. For example,
        ' colaborador gives id_colaborador in colaborador_agente_nocivo.
        Dim chave As String = "id_" & tabela
        classMySQL.Executar("START TRANSACTION;")
        ' AndAlso stops at the first failure. The person's row is written, then the agent row is
        ' deleted, then inserted again only when an agent code is present, so the table keeps at
        ' most one agent row per person.
        Dim ok As Boolean = GravarRegistro(frm, CamposPessoa, tabela, "id", id, novo, extras) AndAlso
                            classMySQL.ExecutarParametros("DELETE FROM `" & tabela & "_agente_nocivo` WHERE `" & chave & "`=@p0", id) AndAlso
                            (Trim(Controle(frm, "txtIdCodAgente").Text) = "" OrElse GravarRegistro(frm, CamposAgente, tabela & "_agente_nocivo", chave, id, True, Nothing))
        ' Once ok is False, AndAlso skips the remaining GravarLista calls.
        For i As Integer = 0 To listas.GetUpperBound(0)
            ok = ok AndAlso GravarLista(frm, Controle(frm, listas(i, 0)), listas(i, 1), listas(i, 2), chave, id)
        Next
        If Not ok Then
            ' A rollback undoes the person's row and any lists already rewritten. The message
            ' includes classMySQL's last error.
            classMySQL.Executar("ROLLBACK;")
            MsgBox("Problemas ao salvar o " & LCase(pessoa) & "." & vbCrLf & classMySQL.UltimoErro, MsgBoxStyle.Exclamation, "Processo cancelado")
            Return False
        End If
        ' The callback runs after every write succeeded but before COMMIT. It receives the id and
        ' whether the save was an insert, so events it queues go in with the same transaction.
        If antesDoCommit IsNot Nothing Then antesDoCommit(id, novo)
        classMySQL.Executar("COMMIT;")
        ' Both code boxes get the five-digit code, so 42 shows as "00042". The filled
        ' txtCodigoPrincipal makes the next save an update.
        Controle(frm, "txtCodigo").Text = Format(id, "00000")
        Controle(frm, "txtCodigoPrincipal").Text = Format(id, "00000")
        MsgBox(pessoa & " salvo com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
        Return True
    End Function

    ''' <summary>Fills the screen with the person of that code, its lists and its harmful-agent row; False (with the code kept) when unknown.</summary>
    Friend Function LocalizarPessoa(ByVal frm As Form, ByVal tabela As String, ByVal listas(,) As Object, ByVal id As Long) As Boolean
        Dim linha As DataRow = LinhaPessoa(tabela, id)
        ' The code box is set even when the person is unknown, so the typed code stays visible.
        Controle(frm, "txtCodigo").Text = Format(id, "00000")
        If linha Is Nothing Then Return False
        PreencherRegistro(frm, CamposPessoa, linha)
        ' This is set only after the fields are filled, marking the screen as holding a saved
        ' person.
        Controle(frm, "txtCodigoPrincipal").Text = Format(id, "00000")
        Dim chave As String = "id_" & tabela
        For i As Integer = 0 To listas.GetUpperBound(0)
            ' A list row without its own query uses all of the person's rows in that table, in id
            ' order.
            Dim sql As String = If(listas(i, 3), "SELECT * FROM `" & listas(i, 2) & "` WHERE `" & chave & "`=@p0 ORDER BY `id`")
            CarregarLista(frm, Controle(frm, listas(i, 0)), listas(i, 1), sql, id)
        Next
        Dim rs As ADODB.Recordset = Nothing
        ' The agent row is loaded only when one exists. Otherwise the agent controls keep their
        ' current content.
        If classMySQL.ConsultarParametros("SELECT * FROM `" & tabela & "_agente_nocivo` WHERE `" & chave & "`=@p0", rs, id) AndAlso Not rs.EOF Then
            PreencherRegistro(frm, CamposAgente, rs.Table.Rows(0))
        End If
        ' The convenio map has no column for the monthly value, so CarregarLista leaves that cell
        ' empty until TotaisConvenio computes it.
        TotaisConvenio(frm)
        Return True
    End Function

    ''' <summary>After confirmation, deletes the person's row and its rows in the lists' tables and the others named, in one transaction.</summary>
    Friend Function ExcluirPessoa(ByVal frm As Form, ByVal tabela As String, ByVal listas(,) As Object, ByVal pessoa As String, ByVal ParamArray outras() As String) As Boolean
        Dim codigo As String = Controle(frm, "txtCodigoPrincipal").Text
        ' Deleting needs a loaded person, which is shown by a filled txtCodigoPrincipal.
        If codigo = "" Then
            MsgBox("É necessário informar um " & LCase(pessoa) & " antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Return False
        End If
        ' Answering No cancels with no change.
        If MsgBox("Deseja realmente excluir esse " & LCase(pessoa) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir " & LCase(pessoa)) = MsgBoxResult.No Then Return False
        ' The tables to clear are the extra ones named by the caller, the agent table and each
        ' list's table.
        Dim filhas As New List(Of String)(outras) From {tabela & "_agente_nocivo"}
        For i As Integer = 0 To listas.GetUpperBound(0)
            filhas.Add(listas(i, 2))
        Next
        classMySQL.Executar("START TRANSACTION;")
        ' Child rows are deleted before the person's row. Any failure rolls the whole delete back.
        For Each filha In filhas
            If Not classMySQL.ExecutarParametros("DELETE FROM `" & filha & "` WHERE `id_" & tabela & "`=@p0", CLng(codigo)) Then classMySQL.Executar("ROLLBACK;") : Return False
        Next
        ' The person's row is deleted last, by id, inside the same transaction.
        If Not classMySQL.ExecutarParametros("DELETE FROM `" & tabela & "` WHERE `id`=@p0", CLng(codigo)) Then classMySQL.Executar("ROLLBACK;") : Return False
        classMySQL.Executar("COMMIT;")
        MsgBox(pessoa & " excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
        Return True
    End Function

#End Region

#Region "Eventos dos campos"

    ''' <summary>
    ''' Joins the behaviour the screens share to their controls: lookups (search, clear, Enter/F3 and digits in the
    ''' code box), digit and amount filters, state → município, the dependant and health-plan lists and their checks.
    ''' Controls named in proprios keep the handler their form gives them.
    ''' </summary>
    Friend Sub LigarCampos(ByVal frm As Form, ByVal ParamArray proprios() As String)
        ' Names in proprios count as missing here, so no shared handler is attached to them.
        ' Controls reached through Controle below are not filtered.
        Dim achar = Function(nome As String) If(proprios.Contains(nome), Nothing, Controle(frm, nome))
        ' Each iteration declares its own nome, so every lambda keeps the lookup of its iteration.
        For i As Integer = 0 To Pesquisas.GetUpperBound(0)
            Dim nome As String = Pesquisas(i, 0)
            Dim botoes() As String = CStr(Pesquisas(i, 7)).Split("|"c)
            For b As Integer = 0 To botoes.Length - 1
                Dim bt As Control = achar(botoes(b))
                If bt Is Nothing Then Continue For
                ' Every button except the last opens the search, and the last clears. CBO
                ' therefore opens from btPesqCBO and Button2, and btLimparCBO clears.
                If b < botoes.Length - 1 Then
                    AddHandler bt.Click, Sub() AbrirPesquisa(frm, nome)
                Else
                    AddHandler bt.Click, Sub() LimparPesquisa(frm, nome)
                End If
            Next
            Dim cod As Control = achar(Pesquisas(i, 2))
            ' The Agente code box gets no Enter, F3 or digit handlers, since its code is text
            ' rather than digits.
            If cod Is Nothing OrElse nome = "Agente" Then Continue For
            AddHandler cod.KeyDown, Sub(s, e) TeclaPesquisa(frm, nome, e)
            ' Lookup codes accept only digits.
            AddHandler cod.KeyPress, Sub(s, e) SomenteInteger(e.KeyChar, s, False)
        Next
        ' These boxes accept only integer input.
        For Each nome In {"txtCodigo", "txtAnoChegada", "txtCartTrabalho", "txtSerie", "txtHoraSemana", "txtHoraMes", "txtDiasUteis", "txtDomingo",
                          "txtFilhoBrasileiro", "txtPis"}
            Dim c As Control = achar(nome)
            If c IsNot Nothing Then AddHandler c.KeyPress, Sub(s, e) SomenteInteger(e.KeyChar, s, False)
        Next
        ' These boxes accept decimal input.
        For Each nome In {"txtSalario", "txtQuantEvento", "txtValorAnualConvenio", "txtPensao", "TextBox6"}
            Dim c As Control = achar(nome)
            If c IsNot Nothing Then AddHandler c.KeyPress, Sub(s, e) SomenteDouble(e.KeyChar, s, False)
        Next
        Dim salario As Control = achar("txtSalario")
        ' The salary is reformatted with two decimals when the box loses focus. Text that is not a
        ' number becomes 0.00.
        If salario IsNot Nothing Then AddHandler salario.LostFocus, Sub() salario.Text = Format(If(IsNumeric(salario.Text), CDbl(salario.Text), 0), "Standard")
        For Each par In {New String() {"cboEstadoColaborador", "cboMunicipioColaborador"}, New String() {"cmbEstadoFilho", "cmbMunicipioFilho"}}
            Dim estado As ComboBox = achar(par(0)), municipio As ComboBox = Controle(frm, par(1))
            ' Picking a state reloads the município combo beside it.
            If estado IsNot Nothing Then AddHandler estado.SelectedIndexChanged, Sub() CarregarMunicipios(estado, municipio)
        Next
        For Each par In {New String() {"chkDeficiente", "cmbDeficienteFilho"}, New String() {"chkPensao", "txtPensao"}}
            ' Each check enables its field. Unchecking it also empties the field, so no stale
            ' value is saved.
            Dim chk As CheckBox = achar(par(0)), campo As Control = Controle(frm, par(1))
            If chk Is Nothing Then Continue For
            AddHandler chk.CheckedChanged, Sub()
                                               campo.Enabled = chk.Checked
                                               If chk.Checked Then Exit Sub
                                               If TypeOf campo Is ComboBox Then CType(campo, ComboBox).SelectedIndex = -1 Else campo.Text = ""
                                           End Sub
        Next
        ' Choosing the calculation type presets txtHoraSemana to 220 for hours or 30 for days.
        ' Both radios are expected on any screen that has the box.
        Dim horas As Control = achar("txtHoraSemana")
        If horas IsNot Nothing Then
            AddHandler Controle(frm, "rbCalculoHora").Click, Sub() horas.Text = "220"
            AddHandler Controle(frm, "rbCalculoDia").Click, Sub() horas.Text = "30"
        End If
        Dim admissao As Control = achar("txtDataAdmissao")
        ' Enter in the admission date moves focus to the next control in tab order.
        If admissao IsNot Nothing Then AddHandler admissao.KeyPress, Sub(s, e) If e.KeyChar = ChrW(Keys.Enter) Then frm.SelectNextControl(admissao, True, True, True, True)
        ' Only lvFilho gets an edit button. LigarLista also lets it be edited by double-click.
        LigarLista(frm, "lvFilho", ColunasFilho, "btAddFilho", "btDelFilho", "btEditar", achar)
        LigarLista(frm, "lvConvenio", ColunasConvenio, "btAdicionarConvenio", "btRemoverConvenio", "", achar)
        LigarLista(frm, "lvTransporte", ColunasTransporte, "btIncluirTransporte", "btRemoverTransporte", "", achar)
        LigarLista(frm, "lvBeneficiario", ColunasBeneficiario, "btAddBeneficiario", "btDelBeneficiario", "", achar)
    End Sub

    Private Sub LigarLista(ByVal frm As Form, ByVal lista As String, ByVal mapa(,) As String, ByVal adicionar As String, ByVal remover As String, ByVal editar As String, ByVal achar As Func(Of String, Control))
        Dim lv As ListView = Controle(frm, lista)
        ' Screens without the list get none of its handlers.
        If lv Is Nothing Then Exit Sub
        Dim btAdd As Control = achar(adicionar), btDel As Control = achar(remover)
        ' A row is added only after LinhaValida passes. The health-plan totals are recomputed
        ' after every add, and TotaisConvenio skips screens without them.
        If btAdd IsNot Nothing Then AddHandler btAdd.Click, Sub() If LinhaValida(frm, lista) Then AdicionarLinha(frm, lv, mapa) : TotaisConvenio(frm)
        If btDel IsNot Nothing Then
            ' Every selected row is removed, and the totals are recomputed.
            AddHandler btDel.Click, Sub()
                                        For Each item As ListViewItem In lv.SelectedItems
                                            lv.Items.Remove(item)
                                        Next
                                        TotaisConvenio(frm)
                                    End Sub
        End If
        ' An empty name means the list has no edit button.
        Dim btEdit As Control = If(editar = "", Nothing, achar(editar))
        If btEdit IsNot Nothing Then AddHandler btEdit.Click, Sub() EditarLinha(frm, lv, mapa)
        ' Double-clicking a dependant takes it back into the editing fields, as btEditar does.
        If lista = "lvFilho" Then AddHandler lv.DoubleClick, Sub() EditarLinha(frm, lv, mapa)
    End Sub

    ''' <summary>The fields a list row needs; a CPF, when typed, must be valid.</summary>
    Private Function LinhaValida(ByVal frm As Form, ByVal lista As String) As Boolean
        Dim mensagem As String = ""
        ' Texts are trimmed, so blanks alone count as empty.
        Dim texto = Function(nome As String) Trim(Controle(frm, nome).Text)
        Select Case lista
            Case "lvFilho"
                ' Each failed check replaces the message, so only the last failure is shown. An
                ' empty name with a bad CPF shows only the CPF message.
                If texto("txtNomeFilho") = "" Then mensagem = "Informe o nome do dependente."
                If Not CpfOpcional(texto("txtCpfFilho")) Then mensagem = "CPF do dependente inválido."
            Case "lvConvenio"
                ' The relationship must be picked, not merely typed.
                If texto("txtNomeConvenio") = "" OrElse CType(Controle(frm, "cmbParentesco"), ComboBox).SelectedIndex < 0 Then mensagem = "Informe o nome e o parentesco."
            Case "lvTransporte"
                If texto("txtTransporte") = "" Then mensagem = "Informe o transporte."
            Case "lvBeneficiario"
                ' The percentage must be numeric.
                If texto("txtBeneficiario") = "" OrElse Not IsNumeric(texto("TextBox6")) Then mensagem = "Informe o nome e o percentual da pensão."
                If Not CpfOpcional(texto("mtbCPF")) Then mensagem = "CPF do beneficiário inválido."
        End Select
        ' Lists not named above pass with no message.
        If mensagem <> "" Then MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
        Return mensagem = ""
    End Function

    Private Function CpfOpcional(ByVal cpf As String) As Boolean
        ' An empty CPF is accepted. A typed one must be 11 characters and pass Calc_CPF.
        Return cpf = "" OrElse (cpf.Length = 11 AndAlso frmCadastroColaborador.Calc_CPF(cpf))
    End Function

    ''' <summary>Annual totals of the health plan (titular, dependants, aggregates), where the screen shows them.</summary>
    Friend Sub TotaisConvenio(ByVal frm As Form)
        Dim lv As ListView = Controle(frm, "lvConvenio")
        ' The totals are computed only on screens that have the list and the totals boxes.
        If lv Is Nothing OrElse Controle(frm, "txtTotalTitular") Is Nothing Then Exit Sub
        Dim titular, dependente, agregado As Double
        ' Celula stores radio captions, so aggregate rows are found by the rbAgregado caption in
        ' the tipo column.
        Dim agregadoTexto As String = Controle(frm, "rbAgregado").Text
        For Each item As ListViewItem In lv.Items
            ' columns: código, nome, nascimento, parentesco, CPF, tipo, valor anual, valor mensal
            Dim valor As Double = If(IsNumeric(item.SubItems(6).Text), CDbl(item.SubItems(6).Text), 0)
            ' The monthly cell is the annual value divided by 12, so 1200 becomes 100.00. Text
            ' that is not a number counts as 0.
            item.SubItems(7).Text = Format(valor / 12, "Standard")
            ' Rows are classed in order: aggregate by tipo, then titular when the relationship
            ' text starts with "01", and every other row as a dependant.
            If item.SubItems(5).Text = agregadoTexto Then
                agregado += valor
            ElseIf Strings.Left(item.SubItems(3).Text, 2) = "01" Then
                titular += valor
            Else
                dependente += valor
            End If
        Next
        ' The totals boxes are rewritten on every call, so they always match the list.
        Controle(frm, "txtTotalTitular").Text = Format(titular, "Standard")
        Controle(frm, "txtTotalDependente").Text = Format(dependente, "Standard")
        Controle(frm, "txtTotalAgregado").Text = Format(agregado, "Standard")
    End Sub

#End Region

End Module
