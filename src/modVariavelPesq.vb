''' <summary>
''' Holds, for each kind of record, three parallel tables: a two-dimensional array pairing a
''' Portuguese column caption with a one-letter flag, "D" or "E", and two one-dimensional arrays of
''' field names. Within every group the three arrays have the same count, and the two field-name
''' arrays list the same names in the same order. So the caption in row i sits beside the field name
''' at index i. All members are Public module fields, built once by their initializers and shared
''' program-wide. As plain arrays, not ReadOnly, any caller can reassign their elements.
''' </summary>
Module modVariavelPesq

    ''' <summary>
    ''' Every row of a P6 array has exactly two entries, so index 0 of the second dimension is the
    ''' caption and index 1 the flag. Here UBound(cboPesqP6, 1) is 2, matching the three names in
    ''' cboPesqP7 and cboPesqP8; adding a caption row without adding a name to both lists breaks
    ''' that equal count.
    ''' </summary>
    Public cboPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"CBO", "D"}}
    ''' <summary>
    ''' P7 and P8 are separate array literals, so they are distinct objects even though their
    ''' contents match; changing an element of one leaves the other unchanged.
    ''' </summary>
    Public cboPesqP7() As String = {"id", "descricao", "cbo"}
    Public cboPesqP8() As String = {"id", "descricao", "cbo"}

    Public sefipCategoriaPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public sefipCategoriaPesqP7() As String = {"id", "descricao"}
    Public sefipCategoriaPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' "Código" pairs with field id while "Código SEFIP" pairs with codigo, so caption text does
    ''' not mirror field names; only array position ties a caption to its field.
    ''' </summary>
    Public sefipPesqP6(,) As String = {{"Código", "D"}, {"Código SEFIP", "E"}, {"Descrição", "E"}}
    Public sefipPesqP7() As String = {"id", "codigo", "descricao"}
    Public sefipPesqP8() As String = {"id", "codigo", "descricao"}

    Public afastamentoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public afastamentoPesqP7() As String = {"id", "descricao"}
    Public afastamentoPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' Six columns, the widest groups in the module along with lograPesq and tabelaFgts. The four
    ''' time captions follow in order onto hora1 through hora4, so reordering either side alone
    ''' would put one time under another's caption.
    ''' </summary>
    Public horarioPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"Entrada Manhã", "E"}, {"Saída Manhã", "E"}, {"Entrada Tarde", "E"}, {"Saída Tarde", "E"}}
    Public horarioPesqP7() As String = {"id", "descricao", "hora1", "hora2", "hora3", "hora4"}
    Public horarioPesqP8() As String = {"id", "descricao", "hora1", "hora2", "hora3", "hora4"}


    Public tipoLogradouroPesqP6(,) As String = {{"Código", "D"}, {"Sigla", "E"}, {"Descricao", "E"}}
    Public tipoLogradouroPesqP7() As String = {"id", "sigla", "descricao"}
    Public tipoLogradouroPesqP8() As String = {"id", "sigla", "descricao"}

    ''' <summary>
    ''' From here on, a "D"-flagged Código over id plus an "E"-flagged Descrição over descricao
    ''' recurs in 32 of the 56 groups. A new lookup of that kind would copy it with all three arrays
    ''' kept at the same length.
    ''' </summary>
    Public ocorrenciaPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public ocorrenciaPesqP7() As String = {"id", "descricao"}
    Public ocorrenciaPesqP8() As String = {"id", "descricao"}

    Public parteAtingidaPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public parteAtingidaPesqP7() As String = {"id", "descricao"}
    Public parteAtingidaPesqP8() As String = {"id", "descricao"}

    Public exameOcupacaoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public exameOcupacaoPesqP7() As String = {"id", "descricao"}
    Public exameOcupacaoPesqP8() As String = {"id", "descricao"}

    Public procedimentoRealizadoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public procedimentoRealizadoPesqP7() As String = {"id", "descricao"}
    Public procedimentoRealizadoPesqP8() As String = {"id", "descricao"}

    Public geradoraAcidentePesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public geradoraAcidentePesqP7() As String = {"id", "descricao"}
    Public geradoraAcidentePesqP8() As String = {"id", "descricao"}

    Public agenteCasaudorPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public agenteCasaudorPesqP7() As String = {"id", "descricao"}
    Public agenteCasaudorPesqP8() As String = {"id", "descricao"}

    Public racaPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public racaPesqP7() As String = {"id", "descricao"}
    Public racaPesqP8() As String = {"id", "descricao"}

    Public deficienciaPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public deficienciaPesqP7() As String = {"id", "descricao"}
    Public deficienciaPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' The caption Descrição sits over the field nome here. Colaborador, terceiro, contador and
    ''' autonomo share identical captions, flags and field names, yet each owns its own arrays.
    ''' </summary>
    Public colaboradorPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"CPF", "E"}, {"RG", "E"}}
    Public colaboradorPesqP7() As String = {"id", "nome", "cpf", "rg"}
    Public colaboradorPesqP8() As String = {"id", "nome", "cpf", "rg"}

    Public terceiroPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"CPF", "E"}, {"RG", "E"}}
    Public terceiroPesqP7() As String = {"id", "nome", "cpf", "rg"}
    Public terceiroPesqP8() As String = {"id", "nome", "cpf", "rg"}

    ''' <summary>
    ''' The caption Rubrica maps to field nome, and Descrição to descricao, so the displayed label
    ''' and field name differ for the second column.
    ''' </summary>
    Public rubricaPesqP6(,) As String = {{"Código", "D"}, {"Rubrica", "E"}, {"Descrição", "E"}}
    Public rubricaPesqP7() As String = {"id", "nome", "descricao"}
    Public rubricaPesqP8() As String = {"id", "nome", "descricao"}

    Public contadorPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"CPF", "E"}, {"RG", "E"}}
    Public contadorPesqP7() As String = {"id", "nome", "cpf", "rg"}
    Public contadorPesqP8() As String = {"id", "nome", "cpf", "rg"}

    Public autonomoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"CPF", "E"}, {"RG", "E"}}
    Public autonomoPesqP7() As String = {"id", "nome", "cpf", "rg"}
    Public autonomoPesqP8() As String = {"id", "nome", "cpf", "rg"}

    ''' <summary>
    ''' The caption Mês is paired with descricao_mes rather than a numeric month field, and the
    ''' group has no Descrição column.
    ''' </summary>
    Public feriadoPesqP6(,) As String = {{"Código", "D"}, {"Dia", "E"}, {"Mês", "E"}}
    Public feriadoPesqP7() As String = {"id", "dia", "descricao_mes"}
    Public feriadoPesqP8() As String = {"id", "dia", "descricao_mes"}

    Public nacioPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public nacioPesqP7() As String = {"id", "descricao"}
    Public nacioPesqP8() As String = {"id", "descricao"}

    Public deptoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public deptoPesqP7() As String = {"id", "descricao"}
    Public deptoPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' Here the Código caption carries "E" where the neighbouring groups give it "D"; the flag
    ''' belongs to each row, not to the caption or field name.
    ''' </summary>
    Public agenteNocivoPesqP6(,) As String = {{"Código", "E"}, {"Descrição", "E"}}
    Public agenteNocivoPesqP7() As String = {"id", "descricao"}
    Public agenteNocivoPesqP8() As String = {"id", "descricao"}

    Public tipoDependentePesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public tipoDependentePesqP7() As String = {"id", "descricao"}
    Public tipoDependentePesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' Unlike every other group, index 0 is not id: it holds id_departamento, and the setor's own
    ''' code, id_setor, sits at index 2 behind the department description.
    ''' </summary>
    Public setorPesqP6(,) As String = {{"Código Departamento", "D"}, {"Departamento", "E"}, {"Código", "D"}, {"Descrição", "E"}}
    Public setorPesqP7() As String = {"id_departamento", "descricao_departamento", "id_setor", "descricao"}
    Public setorPesqP8() As String = {"id_departamento", "descricao_departamento", "id_setor", "descricao"}

    Public secaoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public secaoPesqP7() As String = {"id", "descricao"}
    Public secaoPesqP8() As String = {"id", "descricao"}

    Public bancoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public bancoPesqP7() As String = {"id", "descricao"}
    Public bancoPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' Only id and descricao name the record's own columns; the other four field names carry
    ''' descricao_ or plain names for bairro, CEP, município and UF, in the same order as the
    ''' captions.
    ''' </summary>
    Public lograPesqP6(,) As String = {{"Código", "D"}, {"Logradouro", "E"}, {"Bairro", "E"}, {"CEP", "E"}, {"Cidade", "E"}, {"UF", "E"}}
    Public lograPesqP7() As String = {"id", "descricao", "descricao_bairro", "cep", "descricao_municipio", "descricao_uf"}
    Public lograPesqP8() As String = {"id", "descricao", "descricao_bairro", "cep", "descricao_municipio", "descricao_uf"}

    Public eventoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public eventoPesqP7() As String = {"id", "descricao"}
    Public eventoPesqP8() As String = {"id", "descricao"}

    Public empresaPesqP6(,) As String = {{"Código", "D"}, {"Razão Social", "E"}, {"Sigla", "E"}}
    Public empresaPesqP7() As String = {"id", "razao_social", "sigla"}
    Public empresaPesqP8() As String = {"id", "razao_social", "sigla"}

    ''' <summary>
    ''' inss and irpf show the caption Mês/Ano over the field descricao, so the period text comes
    ''' from that field rather than from separate month and year fields.
    ''' </summary>
    Public inssPesqP6(,) As String = {{"Código", "D"}, {"Mês/Ano", "E"}}
    Public inssPesqP7() As String = {"id", "descricao"}
    Public inssPesqP8() As String = {"id", "descricao"}

    Public irpfPesqP6(,) As String = {{"Código", "D"}, {"Mês/Ano", "E"}}
    Public irpfPesqP7() As String = {"id", "descricao"}
    Public irpfPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' The competence caption maps to ano_mes_formatado, one already-formatted text field rather
    ''' than separate year and month.
    ''' </summary>
    Public pprPesqP6(,) As String = {{"Código", "D"}, {"Mês/Ano Competência", "E"}}
    Public pprPesqP7() As String = {"id", "ano_mes_formatado"}
    Public pprPesqP8() As String = {"id", "ano_mes_formatado"}

    ''' <summary>
    ''' These three arrays keep the same P6/P7/P8 layout as the rest but use a p6_/p7_/p8_ prefix
    ''' naming scheme, so searching for the PesqP6 suffix alone will not find them.
    ''' </summary>
    Public p6_planocontas_colunas(,) As String = {{"Código", "D"}, {"Conta", "E"}, {"Descrição", "E"}}
    Public p7_planocontas_colunasLista() As String = {"id", "conta_impressao", "descricao"}
    Public p8_planocontas_colunasFiltro() As String = {"id", "conta_impressao", "descricao"}

    ''' <summary>
    ''' The CNPJ caption maps to cnpj_formatado, as in planoSaudePesq below.
    ''' </summary>
    Public sindicatoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"CNPJ", "E"}}
    Public sindicatoPesqP7() As String = {"id", "descricao", "cnpj_formatado"}
    Public sindicatoPesqP8() As String = {"id", "descricao", "cnpj_formatado"}

    Public contratoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public contratoPesqP7() As String = {"id", "descricao"}
    Public contratoPesqP8() As String = {"id", "descricao"}

    Public ensinoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public ensinoPesqP7() As String = {"id", "descricao"}
    Public ensinoPesqP8() As String = {"id", "descricao"}

    Public undNegocioPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public undNegocioPesqP7() As String = {"id", "descricao"}
    Public undNegocioPesqP8() As String = {"id", "descricao"}

    Public regimePesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public regimePesqP7() As String = {"id", "descricao"}
    Public regimePesqP8() As String = {"id", "descricao"}

    Public tipoAdmPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public tipoAdmPesqP7() As String = {"id", "descricao"}
    Public tipoAdmPesqP8() As String = {"id", "descricao"}

    Public tipoSefipPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public tipoSefipPesqP7() As String = {"id", "descricao"}
    Public tipoSefipPesqP8() As String = {"id", "descricao"}

    Public tipoJornadaPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public tipoJornadaPesqP7() As String = {"id", "descricao"}
    Public tipoJornadaPesqP8() As String = {"id", "descricao"}

    Public categoriaPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public categoriaPesqP7() As String = {"id", "descricao"}
    Public categoriaPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' Same captions, flags and field names as afastamentoPesq, yet a separate set of arrays, so
    ''' editing one group leaves the other unchanged.
    ''' </summary>
    Public motivoAfastamentoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public motivoAfastamentoPesqP7() As String = {"id", "descricao"}
    Public motivoAfastamentoPesqP8() As String = {"id", "descricao"}

    Public motivoDesligamentoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public motivoDesligamentoPesqP7() As String = {"id", "descricao"}
    Public motivoDesligamentoPesqP8() As String = {"id", "descricao"}

    Public centroCustoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public centroCustoPesqP7() As String = {"id", "descricao"}
    Public centroCustoPesqP8() As String = {"id", "descricao"}

    Public eSocialPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public eSocialPesqP7() As String = {"id", "descricao"}
    Public eSocialPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' Four columns, with Registro ANS over registro_ans and CNPJ over cnpj_formatado.
    ''' </summary>
    Public planoSaudePesqP6(,) As String = {{"Código", "D"}, {"Razão Social", "E"}, {"Registro ANS", "E"}, {"CNPJ", "E"}}
    Public planoSaudePesqP7() As String = {"id", "razao_social", "registro_ans", "cnpj_formatado"}
    Public planoSaudePesqP8() As String = {"id", "razao_social", "registro_ans", "cnpj_formatado"}

    ''' <summary>
    ''' Besides the Código captions, only CBO and Tarifa carry the "D" flag in this module.
    ''' </summary>
    Public transportePesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}, {"Tarifa", "D"}}
    Public transportePesqP7() As String = {"id", "descricao", "tarifa"}
    Public transportePesqP8() As String = {"id", "descricao", "tarifa"}

    Public historicoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public historicoPesqP7() As String = {"id", "descricao"}
    Public historicoPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' Five columns; descricao_centroCusto is the only field name in the module with an uppercase
    ''' letter, so any comparison against it that respects case must match that spelling.
    ''' </summary>
    Public contaPesqP6(,) As String = {{"Código", "D"}, {"Centro Custo", "E"}, {"Evento", "E"}, {"Conta Débito", "E"}, {"Conta Crédito", "E"}}
    Public contaPesqP7() As String = {"id", "descricao_centroCusto", "descricao_evento", "conta_debito", "conta_credito"}
    Public contaPesqP8() As String = {"id", "descricao_centroCusto", "descricao_evento", "conta_debito", "conta_credito"}

    Public modeloRelogioPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public modeloRelogioPesqP7() As String = {"id", "descricao"}
    Public modeloRelogioPesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' This group's names drop the Pesq part, unlike its neighbours. Its six columns pair Código
    ''' FGTS, Código Novo TRCT and Saque FGTS with codigo_fgts, codigo_trct and codigo_saque_fgts.
    ''' </summary>
    Public tabelaFgtsP6(,) As String = {{"Código", "D"}, {"Código FGTS", "E"}, {"Código Novo TRCT", "E"}, {"Descrição", "E"}, {"Saque FGTS", "E"}, {"Multa", "E"}}
    Public tabelaFgtsP7() As String = {"id", "codigo_fgts", "codigo_trct", "descricao", "codigo_saque_fgts", "multa"}
    Public tabelaFgtsP8() As String = {"id", "codigo_fgts", "codigo_trct", "descricao", "codigo_saque_fgts", "multa"}

    Public grupoPesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public grupoPesqP7() As String = {"id", "descricao"}
    Public grupoPesqP8() As String = {"id", "descricao"}

    Public motivoReajustePesqP6(,) As String = {{"Código", "D"}, {"Descrição", "E"}}
    Public motivoReajustePesqP7() As String = {"id", "descricao"}
    Public motivoReajustePesqP8() As String = {"id", "descricao"}

    ''' <summary>
    ''' The caption CID maps to codigo_cid, kept apart from the numeric id under Código, giving
    ''' three aligned entries in each array.
    ''' </summary>
    Public cidPesqP6(,) As String = {{"Código", "D"}, {"CID", "E"}, {"Descrição", "E"}}
    Public cidPesqP7() As String = {"id", "codigo_cid", "descricao"}
    Public cidPesqP8() As String = {"id", "codigo_cid", "descricao"}

End Module
