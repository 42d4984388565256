' Holds, for each searchable record type, three parallel arrays plus a launcher sub that passes
' them to a new Apoio.UI.frmPesquisaSimples. The p6 arrays pair a header caption with a one-letter
' code ("D", "E" or "C"). The p7 arrays hold the MySQL select expressions, and the p8 arrays hold
' the expressions offered for filtering. Each Pesquisar* sub sets the form's p0 to p10 properties
' (title, calling form and method name, table, WHERE fragment, order, the three arrays, and fixed
' flags), then shows the form owned by the caller and returns at once. Several subs read or write
' shared values such as strBD_Contab, strBD_PlanoContas, blnPlanoUnico and intIdEmpresa, so these
' must hold the intended database names and company before a search opens.
Imports Modulos.classPrincipal

Module modPesquisa
    'PESQUISA FORNECEDOR
    Public p6_fornecedor_colunas(,) As String = {{"Código", "D"}, {"Nome/Razão Social", "E"}, {"CNPJ/CPF", "E"},
                                                 {"IE/RG", "E"}, {"Telefone", "E"}, {"Obs", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' Supplier select list, with one entry per p6_fornecedor_colunas row in the same order.
    ''' CONVERT(LPAD(`id`, 5, '0') USING utf8) turns id 42 into the text '00042', and the AS `id`
    ''' alias keeps the result column named id. LPAD also shortens longer values, so id 123456 would
    ''' show as '12345'.
    ''' </summary>
    Public p7_fornecedor_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`nome`", "cnpj", "ie",
                                                     "telefone", "obs", "`ativo`"}
    ''' <summary>
    ''' Filter entries repeat the padded-id expression without its AS alias, because MySQL does not
    ''' accept a select alias inside a WHERE clause. The expression still yields zero-padded text
    ''' such as '00042'. `ativo` has no filter entry, so six of the seven displayed columns are
    ''' filterable.
    ''' </summary>
    Public p8_fornecedor_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`nome`", "cnpj", "ie", "telefone", "obs"}

    'PESQUISA PLANO DE CONTAS
    Public p6_planocontas_colunas(,) As String = {{"Código", "D"}, {"Conta", "E"}, {"Descrição", "E"}, {"Grau", "D"},
                                                  {"Tipo", "E"}, {"Reg", "E"}, {"Soc", "E"}, {"Fis", "E"}}
    ''' <summary>
    ''' Plan-of-accounts columns show `id` unpadded. Each IF(flag=1,'S','N') maps the regulatoria,
    ''' societaria and fiscal flags to 'S' for 1 and 'N' for 0 or NULL, because NULL=1 is not true
    ''' in MySQL.
    ''' </summary>
    Public p7_planocontas_colunasLista() As String = {"`id`", "`conta`", "`descricao`", "`grau`",
                                                      "`tipo`", "IF(regulatoria=1,'S','N')", "IF(societaria=1,'S','N')", "IF(fiscal=1,'S','N')"}
    ''' <summary>
    ''' Only id, conta, descricao and tipo are filterable; grau and the three computed S/N flags are
    ''' display-only.
    ''' </summary>
    Public p8_planocontas_colunasFiltro() As String = {"`id`", "`conta`", "`descricao`", "`tipo`"}

    'PESQUISA LOTE
    Public p6_lote_colunas(,) As String = {{"Código", "D"}, {"Código Lote", "E"}, {"Descrição", "E"},
                                           {"Status", "C"}, {"Tipo", "C"}}
    ''' <summary>
    ''' Lote entries line up one to one with the five p6_lote_colunas rows; status and tipo are
    ''' returned as stored, with no IF mapping.
    ''' </summary>
    Public p7_lote_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`id_string`", "`descricao`", "`status`", "`tipo`"}
    ''' <summary>
    ''' Every displayed lote column, status and tipo included, has a matching filter entry.
    ''' </summary>
    Public p8_lote_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`id_string`", "`descricao`", "`status`", "`tipo`"}

    'PESQUISA AGENCIA
    Public p6_agencia_colunas(,) As String = {{"Código", "D"}, {"Cód Banco", "E"}, {"Nr. Banco", "E"},
                                              {"Descrição Banco", "E"}, {"Agencia", "E"}, {"Dígito", "E"}, {"Descrição", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' Eight select entries match the eight agency headers. id_banco, numero_banco and
    ''' descricao_banco are read as columns of the agencia table itself, with no join to banco.
    ''' </summary>
    Public p7_agencia_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`id_banco`", "`numero_banco`",
                                                  "`descricao_banco`", "`agencia`", "`digito`", "`descricao`", "`ativo`"}
    ''' <summary>
    ''' Every column except `ativo` is filterable, in the same order as the select list.
    ''' </summary>
    Public p8_agencia_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`id_banco`", "`numero_banco`",
                                                   "`descricao_banco`", "`agencia`", "`digito`", "`descricao`"}

    'PESQUISA HP
    Public p6_hp_colunas(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' Standard-history set: the padded five-digit code, the description and the active flag.
    ''' </summary>
    Public p7_hp_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`descricao`", "`ativo`"}
    ''' <summary>
    ''' Only the code and description are filterable; the active flag is display-only.
    ''' </summary>
    Public p8_hp_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`descricao`"}

    'PESQUISA BANCO
    Public p6_banco_colunas(,) As String = {{"Código", "D"}, {"Número", "E"}, {"Descrição", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' The bank number (`numero`) is a separate column from the padded internal id, so both appear
    ''' in the grid.
    ''' </summary>
    Public p7_banco_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`numero`", "`descricao`", "`ativo`"}
    Public p8_banco_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`numero`", "`descricao`"}

    'PESQUISA CONTA CORRENTE
    Public p6_contacorrente_colunas(,) As String = {{"Código", "D"}, {"Banco", "E"}, {"Agência", "E"}, {"Ag Dígito", "E"}, {"Conta", "E"}, {"Dígito", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' Quoted and bare column names are mixed here; MySQL treats them the same as long as the bare
    ''' name is not a reserved word.
    ''' </summary>
    Public p7_contacorrente_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`descricao_banco`", "agencia", "agencia_digito", "conta_corrente", "digito", "`ativo`"}
    ''' <summary>
    ''' Filtering covers the code, bank description, branch and account number; the two check-digit
    ''' columns and `ativo` are display-only.
    ''' </summary>
    Public p8_contacorrente_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`descricao_banco`", "agencia", "conta_corrente"}

    'PESQUISA LANCAMENTOS_PAGAR
    Public p6_lancamento_colunas(,) As String = {{"Código", "D"}, {"Nº Documento", "E"}, {"Fornecedor", "E"},
                                                 {"Valor", "D"}, {"Cancelado", "C"}}
    ''' <summary>
    ''' Payables-entry list. valordocumento and cancelado are selected without any SQL formatting or
    ''' IF mapping.
    ''' </summary>
    Public p7_lancamento_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`numerodocumento`",
                                                     "`descricao_fornecedor`", "`valordocumento`", "`cancelado`"}
    ''' <summary>
    ''' Every displayed payables column has a filter entry, including the value and the cancelled
    ''' flag.
    ''' </summary>
    Public p8_lancamento_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`numerodocumento`",
                                                      "`descricao_fornecedor`", "`valordocumento`", "`cancelado`"}

    'PESQUISA LANCAMENTOS_RECEBER
    Public p6_lancamentoRec_colunas(,) As String = {{"Código", "D"}, {"Nº Documento", "E"}, {"Fornecedor", "E"},
                                           {"Valor", "D"}, {"Cancelado", "C"}}
    ''' <summary>
    ''' The receivables arrays have exactly the same text as the payables arrays above. That is why
    ''' PesquisarLanctoReceberSimples, which passes the payables arrays against lancamento_receber,
    ''' gets the same columns.
    ''' </summary>
    Public p7_lancamentoRec_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`numerodocumento`",
                                               "`descricao_fornecedor`", "`valordocumento`", "`cancelado`"}
    Public p8_lancamentoRec_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`numerodocumento`",
                                                "`descricao_fornecedor`", "`valordocumento`", "`cancelado`"}

    'PESQUISA CONTAS_PAGAR
    Public p6_pagar_colunas(,) As String = {{"Código Pagamento", "D"}, {"Cod. Favorecido", "D"}, {"Favorecido", "E"},
                                           {"Valor", "D"}, {"Cancelado", "C"}}
    ''' <summary>
    ''' `descricao_Favorecido` has a capital F; MySQL column names are case-insensitive, so it still
    ''' matches the column.
    ''' </summary>
    Public p7_pagar_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`id_favorecido`",
                                               "`descricao_Favorecido`", "`valor`", "`cancelado`"}
    Public p8_pagar_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`id_favorecido`",
                                                "`descricao_Favorecido`", "`valor`", "`cancelado`"}

    'PESQUISA CONTAS_RECEBER
    Public p6_receber_colunas(,) As String = {{"Código Recebimento", "D"}, {"Cod. Favorecido", "D"}, {"Favorecido", "E"},
                                           {"Valor", "D"}, {"Cancelado", "C"}}
    ''' <summary>
    ''' Same layout as the payment set, applied to receipts: padded id, payee code and name, value
    ''' and cancelled flag.
    ''' </summary>
    Public p7_receber_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`id_favorecido`",
                                               "`descricao_Favorecido`", "`valor`", "`cancelado`"}
    Public p8_receber_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`id_favorecido`",
                                                "`descricao_Favorecido`", "`valor`", "`cancelado`"}

    'PESQUISA CONTRATO
    Public p6_contrato_colunas(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' Contract set: padded five-digit code, description and active flag.
    ''' </summary>
    Public p7_contrato_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`descricao`", "`ativo`"}
    ''' <summary>
    ''' As with the other simple sets, `ativo` has no filter entry.
    ''' </summary>
    Public p8_contrato_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`descricao`"}

    'PESQUISA CENTRO DE CUSTO
    Public p6_centroCusto_colunas(,) As String = {{"Código", "E"}, {"Centro de Custo", "E"}, {"Descrição", "E"},
                                                  {"Analítico", "E"}, {"Conta Contábil", "E"}, {"Descrição Conta Contábil", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' Cost-centre list. IF(`analitico`, 'Sim', 'Não') and its `ativo` counterpart give 'Sim' for
    ''' any non-zero value and 'Não' for 0 or NULL. The AS aliases keep the original column names in
    ''' the result set.
    ''' </summary>
    Public p7_centroCusto_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`id_string`", "`descricao`",
                                                      "IF(`analitico`, 'Sim', 'Não') AS `analitico`", "conta_impressao", "descricao_conta", "IF(`ativo`, 'Sim', 'Não') AS `ativo`"}
    ''' <summary>
    ''' The filter list repeats the same IF expressions without aliases, so the filterable value is
    ''' the displayed word 'Sim' or 'Não' rather than 0 or 1.
    ''' </summary>
    Public p8_centroCusto_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`id_string`", "`descricao`",
                                                       "IF(`analitico`, 'Sim', 'Não')", "conta_impressao", "descricao_conta", "IF(`ativo`, 'Sim', 'Não')"}

    'PESQUISA INSS
    Public p6_INSS_colunas(,) As String = {{"Id", "E"}, {"Código", "E"}, {"Descrição", "E"},
                                           {"Conta Contábil", "E"}, {"Descrição Conta Contábil", "E"}}
    ''' <summary>
    ''' INSS keys on `idinss` rather than `id` and pads to four digits, so 7 becomes '0007' and a
    ''' five-digit key would be cut to four characters.
    ''' </summary>
    Public p7_INSS_colunasLista() As String = {"CONVERT(LPAD(`idinss`, 4, '0') USING utf8) AS `idinss`", "`codigo`", "`descricao`",
                                           "conta_impressao", "descricao_conta"}
    ''' <summary>
    ''' Unlike most sets, every INSS column, the account columns included, is filterable.
    ''' </summary>
    Public p8_INSS_colunasFiltro() As String = {"CONVERT(LPAD(`idinss`, 4, '0') USING utf8)", "`codigo`", "`descricao`",
                                           "conta_impressao", "descricao_conta"}

    'PESQUISA IRRF
    Public p6_IRRF_colunas(,) As String = {{"Id", "E"}, {"Código", "E"}, {"Descrição", "E"},
                                           {"Conta Contábil", "E"}, {"Descrição Conta Contábil", "E"}}
    ''' <summary>
    ''' IRRF pads `id` to four digits and otherwise follows the INSS layout.
    ''' </summary>
    Public p7_IRRF_colunasLista() As String = {"CONVERT(LPAD(`id`, 4, '0') USING utf8) AS `id`", "`codigo`", "`descricao`",
                                           "conta_impressao", "descricao_conta"}
    Public p8_IRRF_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 4, '0') USING utf8)", "`codigo`", "`descricao`",
                                           "conta_impressao", "descricao_conta"}
    'PESQUISA ISS
    Public p6_ISS_colunas(,) As String = {{"Id", "E"}, {"Código", "E"}, {"Descrição", "E"},
                                           {"Conta Contábil", "E"}, {"Descrição Conta Contábil", "E"}}
    ''' <summary>
    ''' ISS uses the same four-digit padded `id` and account columns as IRRF.
    ''' </summary>
    Public p7_ISS_colunasLista() As String = {"CONVERT(LPAD(`id`, 4, '0') USING utf8) AS `id`", "`codigo`", "`descricao`",
                                           "conta_impressao", "descricao_conta"}
    Public p8_ISS_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 4, '0') USING utf8)", "`codigo`", "`descricao`",
                                           "conta_impressao", "descricao_conta"}

    'PESQUISA GRUPO
    Public p6_grupo_colunas(,) As String = {{"Código Principal", "D"}, {"Código", "E"},
                                           {"Descrição", "E"}, {"Tipo", "E"}}
    ''' <summary>
    ''' Group list puts `id_string` first, under the "Código Principal" header, and the numeric `id`
    ''' second; neither is padded.
    ''' </summary>
    Public p7_grupo_colunasLista() As String = {"`id_string`", "`id`", "`descricao`", "`tipo`"}
    Public p8_grupo_colunasFiltro() As String = {"`id_string`", "`id`", "`descricao`", "`tipo`"}

    'PESQUISA FICHA_HISTORICOS
    Public p6_ficha_colunas(,) As String = {{"Código", "E"}, {"Histórico", "E"}, {"Arquivo", "E"}}
    Public p7_ficha_colunasLista() As String = {"`id`", "`historico`"}
    Public p8_ficha_colunasFiltro() As String = {"`id`", "`historico`"}

    'PESQUISA PC_REFERENCIAL
    Public p6_pc_referencial(,) As String = {{"Código", "E"}, {"Código String", "E"}, {"Descrição", "E"},
                                               {"Histórico", "E"}, {"Tipo", "E"}}
    ''' <summary>
    ''' Referential-plan arrays have no _colunas suffix but are passed to the form in the same way;
    ''' observacao appears under the "Histórico" header.
    ''' </summary>
    Public p7_pc_referencial() As String = {"`id`", "`id_string`", "`descricao`", "observacao", "tipo"}
    Public p8_pc_referencial() As String = {"`id`", "`id_string`", "`descricao`", "observacao", "tipo"}

    'PESQUISA TIPO_CUSTO
    Public p6_tipoCusto_colunas(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"Ativo", "C"}}
    ''' <summary>
    ''' Cost-type set: padded five-digit code, description and active flag.
    ''' </summary>
    Public p7_tipoCusto_colunasLista() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`descricao`", "`ativo`"}
    Public p8_tipoCusto_colunasFiltro() As String = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`descricao`"}

    'PESQUISA DIÀRIO COMPLETO
    Public p6_diario_completo(,) As String = {{"Código", "E"}, {"P", "E"}, {"Lote", "E"},
                                              {"Data", "C"}, {"Conta", "E"}, {"D/C", "E"}, {"Cód HP", "E"}, {"Descrição HP", "E"},
                                              {"Origem", "E"}, {"R", "E"}, {"S", "E"}, {"F", "E"}}
    ''' <summary>
    ''' The diary select spans diario, diario_det and plano_contas, so the id is qualified as
    ''' `diario`.`id` to avoid an ambiguous-column error, and it is padded to ten digits. The other
    ''' names are unqualified, so each must exist in only one of the three tables.
    ''' </summary>
    Public p7_diario_completo() As String = {"CONVERT(LPAD(`diario`.`id`, 10, '0') USING utf8) AS `id`", "partida", "id_string_lote",
                                             "data", "conta_formatada", "deb_cred", "id_historico_padrao", "descricao_historico_padrao",
                                             "descricao_origem", "regulatoria", "societaria", "fiscal"}
    ''' <summary>
    ''' The diary filter uses the raw diario.id instead of the padded text and stops before
    ''' regulatoria, societaria and fiscal, so those three flags are display-only.
    ''' </summary>
    Public p8_diario_completo() As String = {"diario.id", "partida", "id_string_lote", "data", "conta_formatada",
                                             "deb_cred", "id_historico_padrao", "descricao_historico_padrao", "descricao_origem"}

    ''' <summary>
    ''' Opens a search over tipo_custo. The optional criterion is passed through unchanged, with ""
    ''' meaning no extra condition, and no ordering or grouping is set. The subs below repeat this
    ''' shape and differ only in title, table, criterion handling, order and arrays.
    ''' </summary>
    Sub PesquisarTipoCusto(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                       Optional ByVal pCriterioOpcional As String = "")
        ' Each call builds its own form instance, so every search window starts from the values
        ' assigned here.
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Tipo Custo"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        objPesquisa.p3Tabela = "`tipo_custo`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_tipoCusto_colunas
        objPesquisa.p7ColunasLista = p7_tipoCusto_colunasLista
        objPesquisa.p8ColunasFiltro = p8_tipoCusto_colunasFiltro
        ' p9RetornarResultado is True and p10GroupBy is "" in every sub in this module.
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        ' Show with an owner opens the window non-modally above pFormOrigem and returns at once,
        ' so code after a Pesquisar* call runs before the user picks anything.
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarContaCorrente(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                       Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Conta Corrente"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' The table name has no database prefix, so MySQL resolves it against the connection's
        ' current database.
        objPesquisa.p3Tabela = "`conta_corrente`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_contacorrente_colunas
        objPesquisa.p7ColunasLista = p7_contacorrente_colunasLista
        objPesquisa.p8ColunasFiltro = p8_contacorrente_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarAgencia(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                       Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Agencia"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Agency search uses the unprefixed `agencia` table and the caller's criterion as given.
        objPesquisa.p3Tabela = "`agencia`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_agencia_colunas
        objPesquisa.p7ColunasLista = p7_agencia_colunasLista
        objPesquisa.p8ColunasFiltro = p8_agencia_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarBanco(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                       Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Banco"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Bank search follows the same unprefixed-table pattern as agencia.
        objPesquisa.p3Tabela = "`banco`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_banco_colunas
        objPesquisa.p7ColunasLista = p7_banco_colunasLista
        objPesquisa.p8ColunasFiltro = p8_banco_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarDiarioCompleto(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                                Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Diario"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Comma-separated tables form a cross join in MySQL. The criterion built next supplies the
        ' join conditions that reduce it to one row per diario_det line with its diary header and
        ' account.
        objPesquisa.p3Tabela = "`diario`,`diario_det`,`ctb`.`plano_contas`"
        ' The join conditions are always present, and the caller's text is appended after " and ".
        ' For example, "partida=3" gives "diario.id=diario_det.id_diario and
        ' ctb.plano_contas.id=diario_det.id_conta and partida=3", while "" leaves only the joins.
        ' Passing Nothing would throw at .Length.
        objPesquisa.p4CriterioOpcional = "diario.id=diario_det.id_diario and ctb.plano_contas.id=diario_det.id_conta" & _
                                          IIf(pCriterioOpcional.Length > 0, " and " & pCriterioOpcional, "")
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_diario_completo
        objPesquisa.p7ColunasLista = p7_diario_completo
        objPesquisa.p8ColunasFiltro = p8_diario_completo
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarLote(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                           Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Lote"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' strBD_Contab is concatenated as is before ".`lote`" with no backticks added, so it must
        ' already be a valid database identifier.
        objPesquisa.p3Tabela = strBD_Contab & ".`lote`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_lote_colunas
        objPesquisa.p7ColunasLista = p7_lote_colunasLista
        objPesquisa.p8ColunasFiltro = p8_lote_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarCentroCusto(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                              Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Centro de Custos"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Cost-centre search reads `centro_custo` from the current database.
        objPesquisa.p3Tabela = "`centro_custo`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_centroCusto_colunas
        objPesquisa.p7ColunasLista = p7_centroCusto_colunasLista
        objPesquisa.p8ColunasFiltro = p8_centroCusto_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarINSS(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                          Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Cadastro de INSS"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' INSS search; the four-digit padding comes from the INSS arrays, not from this sub.
        objPesquisa.p3Tabela = "`inss`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_INSS_colunas
        objPesquisa.p7ColunasLista = p7_INSS_colunasLista
        objPesquisa.p8ColunasFiltro = p8_INSS_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarIRRF(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                          Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Cadastro de IRRF"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' IRRF search; apart from title, table and arrays it matches PesquisarINSS.
        objPesquisa.p3Tabela = "`irrf`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_IRRF_colunas
        objPesquisa.p7ColunasLista = p7_IRRF_colunasLista
        objPesquisa.p8ColunasFiltro = p8_IRRF_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarISS(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                         Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Cadastro de ISS"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' ISS search, same shape as PesquisarIRRF.
        objPesquisa.p3Tabela = "`iss`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_ISS_colunas
        objPesquisa.p7ColunasLista = p7_ISS_colunasLista
        objPesquisa.p8ColunasFiltro = p8_ISS_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarContrato(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                           Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Contrato"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Contract search over the unprefixed `contrato` table.
        objPesquisa.p3Tabela = "`contrato`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_contrato_colunas
        objPesquisa.p7ColunasLista = p7_contrato_colunasLista
        objPesquisa.p8ColunasFiltro = p8_contrato_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarFicha(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                           Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Ficha"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' The ficha search runs against `historico_ficha`, a table name that does not follow the
        ' array names.
        objPesquisa.p3Tabela = "`historico_ficha`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_ficha_colunas
        objPesquisa.p7ColunasLista = p7_ficha_colunasLista
        objPesquisa.p8ColunasFiltro = p8_ficha_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarPCReferencial(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                       Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar PC Referencial"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' The referential plan is always read from the `ctb` database, whatever strBD_PlanoContas
        ' holds.
        objPesquisa.p3Tabela = "`ctb`.`plano_contas_referencial`"
        ' When blnPlanoUnico is False, the search is limited to the current company. With
        ' criterion "tipo='A'" and intIdEmpresa 3, the result is "tipo='A' and id_empresa=3". With
        ' an empty criterion it is "id_empresa=3". When blnPlanoUnico is True, the caller's text,
        ' or "", is kept as is.
        If pCriterioOpcional.Length > 0 Then
            objPesquisa.p4CriterioOpcional = pCriterioOpcional & IIf(blnPlanoUnico = False, " and " & "id_empresa=" & intIdEmpresa, "")
        Else
            objPesquisa.p4CriterioOpcional = IIf(blnPlanoUnico = False, "id_empresa=" & intIdEmpresa, "")
        End If
        ' Ordered by id, one of only two subs that set an order.
        objPesquisa.p5OrdemListagem = "id"
        objPesquisa.p6Colunas = p6_pc_referencial
        objPesquisa.p7ColunasLista = p7_pc_referencial
        objPesquisa.p8ColunasFiltro = p8_pc_referencial
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarConta(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                         Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        ' This overwrites the shared strBD_PlanoContas for all later code, and it must run before
        ' the table name below is built from it.
        strBD_PlanoContas = "ctb"

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Conta Contábil"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Unlike the strBD_Contab tables, the database name is wrapped in backticks here, giving
        ' "`ctb`.`plano_contas`".
        objPesquisa.p3Tabela = "`" & strBD_PlanoContas & "`" & ".`plano_contas`"
        ' Applies the same company rule as PesquisarPCReferencial: " and id_empresa=" plus
        ' intIdEmpresa is appended only when blnPlanoUnico is False.
        If pCriterioOpcional.Length > 0 Then
            objPesquisa.p4CriterioOpcional = pCriterioOpcional & IIf(blnPlanoUnico = False, " and " & "id_empresa=" & intIdEmpresa, "")
        Else
            objPesquisa.p4CriterioOpcional = IIf(blnPlanoUnico = False, "id_empresa=" & intIdEmpresa, "")
        End If
        ' Ordering uses conta_impressao, which is not in the select list; MySQL accepts this for a
        ' plain, non-DISTINCT select.
        objPesquisa.p5OrdemListagem = "conta_impressao"
        objPesquisa.p6Colunas = p6_planocontas_colunas
        objPesquisa.p7ColunasLista = p7_planocontas_colunasLista
        objPesquisa.p8ColunasFiltro = p8_planocontas_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub


    Sub PesquisarHistorico(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                       Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Históricio Padrão"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' The standard-history table is prefixed with strBD_Contab, the same way as the lote
        ' search.
        objPesquisa.p3Tabela = strBD_Contab & ".`historico_padrao`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_hp_colunas
        objPesquisa.p7ColunasLista = p7_hp_colunasLista
        objPesquisa.p8ColunasFiltro = p8_hp_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarGrupo(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                           Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Grupo"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Group search; its arrays put id_string before id, unlike the other sets.
        objPesquisa.p3Tabela = "`grupo`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_grupo_colunas
        objPesquisa.p7ColunasLista = p7_grupo_colunasLista
        objPesquisa.p8ColunasFiltro = p8_grupo_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarLanctoReceber(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                       Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Lançamentos de Contas à Receber"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Receivables search using the receivables arrays.
        objPesquisa.p3Tabela = "`lancamento_receber`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_lancamentoRec_colunas
        objPesquisa.p7ColunasLista = p7_lancamentoRec_colunasLista
        objPesquisa.p8ColunasFiltro = p8_lancamentoRec_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarLanctoPagar(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                           Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        ' This sub and PesquisarLanctoPagarSimples pass identical values except for the window
        ' title.
        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Lançamentos de Contas à Pagar"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        objPesquisa.p3Tabela = "`lancamento_pagar`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_lancamento_colunas
        objPesquisa.p7ColunasLista = p7_lancamento_colunasLista
        objPesquisa.p8ColunasFiltro = p8_lancamento_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarLanctoPagarSimples(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                           Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        ' The "Simplificado" variant changes only the title; table, criterion and arrays are the
        ' same as in PesquisarLanctoPagar.
        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Lançamentos de Contas à Pagar (Simplificado)"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        objPesquisa.p3Tabela = "`lancamento_pagar`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_lancamento_colunas
        objPesquisa.p7ColunasLista = p7_lancamento_colunasLista
        objPesquisa.p8ColunasFiltro = p8_lancamento_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarLanctoReceberSimples(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                              Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Lançamentos de Contas à Receber (Simplificado)"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        objPesquisa.p3Tabela = "`lancamento_receber`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        ' The payables arrays are passed here against lancamento_receber; their text matches the
        ' receivables arrays entry for entry.
        objPesquisa.p6Colunas = p6_lancamento_colunas
        objPesquisa.p7ColunasLista = p7_lancamento_colunasLista
        objPesquisa.p8ColunasFiltro = p8_lancamento_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

    Sub PesquisarFornecedor(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, _
                            Optional ByVal pCriterioOpcional As String = "")
        Dim objPesquisa As New Apoio.UI.frmPesquisaSimples

        objPesquisa.p0TituloJanelaPesquisa = "Pesquisar Fornecedores/Favorecidos"
        objPesquisa.p1FormOrigem = pFormOrigem
        objPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' The supplier table is prefixed with strBD_Fornecedor, which is concatenated without
        ' added backticks like strBD_Contab.
        objPesquisa.p3Tabela = strBD_Fornecedor & ".`fornecedor`"
        objPesquisa.p4CriterioOpcional = pCriterioOpcional
        objPesquisa.p5OrdemListagem = ""
        objPesquisa.p6Colunas = p6_fornecedor_colunas
        objPesquisa.p7ColunasLista = p7_fornecedor_colunasLista
        objPesquisa.p8ColunasFiltro = p8_fornecedor_colunasFiltro
        objPesquisa.p9RetornarResultado = True
        objPesquisa.p10GroupBy = ""
        objPesquisa.Show(pFormOrigem)
    End Sub

End Module
