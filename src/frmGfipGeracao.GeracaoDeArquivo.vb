' Builds a fixed-width SEFIP text file for one company, looked up by varCodigoRazao, and the month
' typed in txtMesAno. It writes the file to the path in txtDiretorio, then updates the
' geracao_sefip row with the totals gathered on the way. Each record is assembled field by field
' into valorLinha, with every field cut and padded to its width and an asterisk at the end, and is
' written to file number 1 in this order: header 00, company 10, an optional 12, one 30 per
' temp_sefip row, one 32 per returned termination row, and trailer 90. A single ADODB recordset is
' reused for every query and closed after each one. Problems show a message box and return False;
' a finished run returns True.
Imports Modulos
Imports Modulos.classPrincipal
Imports ADODB

Partial Public Class frmGfipGeracao
    Inherits System.Windows.Forms.Form

    '******************************************************************************************************
    '************************************* rotina de geração de arquivos **********************************
    'razao, origem, compensação, valor compensação, periodo de e ate, aliquota, valor rat, 
    '******************************************************************************************************


    Public Function GeracaoDeArquivo(ByVal varCodigoRazao As String,
                                     ByVal varValorReceita As String,
                                     ByVal varOrigem As String,
                                     ByVal varValorCompensacao As String,
                                     ByVal varPeriodoDe As String,
                                     ByVal varPeriodoAte As String,
                                     ByVal varCentralizaFGTS As String,
                                     ByVal varValorProdRuralFisica As String,
                                     ByVal varValorProdRuralJuridica As String,
                                     ByVal varValorCooperativaTotalPago As String,
                                     ByVal varValorCooperativaValorRec As String,
                                     ByVal varValorCooperativaAposent15 As String,
                                     ByVal varValorCooperativaAposent20 As String,
                                     ByVal varValorCooperativaAposent25 As String,
                                     varTipoFolha As String,
                                     varTipoRecolhimento As String,
                                     varCodigoRecolhimento As String,
                                     varTipoModalidade As String,
                                     varDataRecolheAtraso As String)

        ' The whole body sits in one Try, so any exception ends in the Catch at the bottom, which
        ' shows the message and returns False. Such exceptions include CDec on non-numeric form
        ' text, CInt on varTipoFolha and Substring on a short CBO. The function declares no return
        ' type, which the language allows only with loose typing, so the True and False it returns
        ' travel as Object.
        Try

            ' vSql is rebuilt from scratch for every query. rsGeracaoSefip is the one recordset
            ' handed to every classMySQL.Consultar call, and each block closes it inside its own
            ' Try before the next query reuses it.
            Dim vSql As String = String.Empty
            Dim rsGeracaoSefip As New Recordset
            ' varArquivoGerar keeps only the file name, for the closing success message.
            ' varArquivoDirIni keeps the full trimmed path, used by FileOpen and by the
            ' re-encoding step after the file is closed.
            Dim varArquivoGerar As String = String.Empty
            Dim varArquivoDirIni As String = String.Empty
            ' vInStrRev receives the position of the last backslash in the path but takes part in
            ' nothing written to the file.
            Dim vInStrRev As Integer = 0


            ' varMes and varAno are cut from the form text after DesFormatar. varMesAno is then
            ' rebuilt as year followed by month and serves as the competency in the header and as
            ' the ano_mes filter in the payroll queries.
            Dim varMes As String
            Dim varAno As String
            Dim varMesAno As String

            ' valorLinha holds one record at a time and is reset to empty before each record is
            ' built. Nothing is written until PrintLine sends the whole line.
            Dim valorLinha = String.Empty
            ' indicativoBranco is the asterisk written as the last character of every line.
            ' indicativoZero padded on the left to n characters with "0" gives a run of n zeros,
            ' for example 36 zeros in records 10 and 12 and 45 zeros near their ends.
            Dim indicativoBranco As String = "*"
            Dim indicativoZero As String = "0"




            ' Each block of variables below holds the fields of one record type, marked by its
            ' suffix (_00, _10, _12, _13, _14, _30, _32). They start as String.Empty, and the IIf
            ' reads further down also turn database nulls into empty strings. The later emptiness
            ' tests and padding therefore always work on strings.
            Dim varTipoRegistro_00 As String = String.Empty
            Dim varTipoRemessa_00 As String = String.Empty
            Dim varTipoInscricao_00 As String = String.Empty
            Dim varInscricaoResponsavel_00 As String = String.Empty
            Dim varNomeResponsavel_00 As String = String.Empty
            Dim varNomePessoaContato_00 As String = String.Empty
            Dim varEndereco_00 As String = String.Empty
            Dim varBairro_00 As String = String.Empty
            Dim varCEP_00 As String = String.Empty
            Dim varCidade_00 As String = String.Empty
            Dim varUnidadeFederacao_00 As String = String.Empty
            Dim varTelefoneContato_00 As String = String.Empty
            Dim varEnderecoInternetContato_00 As String = String.Empty
            Dim varCompetencia_00 As String = String.Empty
            Dim varCodigoRecolhimento_00 As String = String.Empty
            Dim varIndicativoRecolhimento_00 As String = String.Empty
            Dim varModalidadeArquivo_00 As String = String.Empty
            Dim varDataRecolhimento_00 As String = String.Empty
            Dim varIndicativoRecolhimentoGPS_00 As String = String.Empty
            Dim varDataRecolhimentoGPS_00 As String = String.Empty
            Dim varIndiceRecolhimentoAtrasoGPS_00 As String = String.Empty
            Dim varTipoInscricaoFornecedorFolha_00 As String = String.Empty
            Dim varInscricaoFornecedorFolha_00 As String = String.Empty

            ' The _10 variables receive the company record: address and contact repeated from
            ' Empresa, plus CNAE, RAT, FPAS, the fixed codes selected as literals, and the salário
            ' família total. varCodigoCentralizacao_10 is replaced from varCentralizaFGTS after
            ' the read.
            Dim varTipoRegistro_10 As String = String.Empty
            Dim varTipoInscricaoEmpresa_10 As String = String.Empty
            Dim varInscricaoEmpresa_10 As String = String.Empty
            Dim varNomeEmpresa_10 As String = String.Empty
            Dim varEndereco_10 As String = String.Empty
            Dim varBairro_10 As String = String.Empty
            Dim varCEPl_10 As String = String.Empty
            Dim varCidade_10 As String = String.Empty
            Dim varUnidadeFederação_10 As String = String.Empty
            Dim varTelefoneContato_10 As String = String.Empty
            Dim varIndicadorAlteracaoEndereco_10 As String = String.Empty
            Dim varCNAE_10 As String = String.Empty
            Dim varIndicadorAlteracaoCNAE_10 As String = String.Empty
            Dim varAliquotaRAT_10 As String = String.Empty
            Dim varCodigoCentralizacao_10 As String = String.Empty
            Dim varSimples_10 As String = String.Empty
            Dim varFPAS_10 As String = String.Empty
            Dim varOutrasEntidades_10 As String = String.Empty
            Dim varCodigoPagamento_10 As String = String.Empty
            Dim varISencaoFilantropia_10 As String = String.Empty
            Dim varSalFamilia_10 As String = String.Empty
            Dim varSalMaternidade_10 As String = String.Empty
            Dim varContribSindical_10 As String = String.Empty
            Dim varNegativoPositivo_10 As String = String.Empty
            Dim varDevidaPrev_10 As String = String.Empty
            Dim varBanco_10 As String = String.Empty
            Dim varAgencia_10 As String = String.Empty
            Dim varConta_10 As String = String.Empty

            ' Besides holding the record 12 fields, this group decides whether record 12 is
            ' written at all. The line goes out only if any of these fields, apart from the type
            ' and inscription ones, is non-empty.
            Dim varTipoRegistro_12 As String = String.Empty
            Dim varTipoInscricaoEmpresa_12 As String = String.Empty
            Dim varInscricaoEmpresa_12 As String = String.Empty
            Dim varDeducSalMaternidade_12 As String = String.Empty
            Dim varReceitaEventoDesportivo_12 As String = String.Empty
            Dim varIndicativoOrigemReceita_12 As String = String.Empty
            Dim varComecializacaoPecaFisica_12 As String = String.Empty
            Dim varComecializacaoPecaJuridica_12 As String = String.Empty
            Dim varOutraInfoProcesso_12 As String = String.Empty
            Dim varOutraInfoAnoJuiso_12 As String = String.Empty
            Dim varOutraInfoParaJcj_12 As String = String.Empty
            Dim varOutraInfoPeriodoInicio_12 As String = String.Empty
            Dim varOutraInfoPeriodoFim_12 As String = String.Empty
            Dim varCompensacaoValorAtualizado_12 As String = String.Empty
            Dim varCompensacaoPeriodoInicio_12 As String = String.Empty
            Dim varCompensacaoPeriodoFim_12 As String = String.Empty
            Dim varRecompensacaoFolhaPagamentoFolha_12 As String = String.Empty
            Dim varRecompensacaoFolhaPagamentoOutrasEntidades_12 As String = String.Empty
            Dim varRecompensacaoComercializacaoFolhaPagamentoINSSFolha_12 As String = String.Empty
            Dim varRecompensacaoComercializacaoFolhaINSSOutras_12 As String = String.Empty
            Dim varRecompensacaoEventoDesportivoFolhaINSS_12 As String = String.Empty
            Dim varRecolhimentoRealizadoSomatorio_12 As String = String.Empty
            Dim varRecolhimentoRealizado_12 As String = String.Empty
            Dim varParcelaFGTSValorRecolhido_12 As String = String.Empty
            Dim varValoresPagosCooperativas_12 As String = String.Empty


            ' The _13 and _14 groups are filled row by row inside their loops. Each row overwrites
            ' the previous one, so after a loop they hold the last row read.
            Dim varTipoRegistro_13 As String = String.Empty
            Dim varTipoInscricaoEmpresa_13 As String = String.Empty
            Dim varInscricaoEmpresa_13 As String = String.Empty
            Dim varPISPASECI_13 As String = String.Empty
            Dim varDataAdmissao_13 As String = String.Empty
            Dim varCategoriaTrabalhador_13 As String = String.Empty
            Dim varMatriculaEmpregador_13 As String = String.Empty
            Dim varNumeroCTPS_13 As String = String.Empty
            Dim varSerieCTPS_13 As String = String.Empty
            Dim varTrabalhadorNome_13 As String = String.Empty
            Dim varCodigoEmpresaCAIXA_13 As String = String.Empty
            Dim varCodigoTrabalhadorCAIXA_13 As String = String.Empty
            Dim varCodigoAlteracaoCadastral_13 As String = String.Empty
            Dim varNovoContéudoCampo_13 As String = String.Empty
            Dim varCBO_13 As String = String.Empty

            Dim varTipoRegistro_14 As String = String.Empty
            Dim varTipoInscricaoEmpresa_14 As String = String.Empty
            Dim varInscricaoEmpresa_14 As String = String.Empty
            Dim varPISPASECI_14 As String = String.Empty
            Dim varDataAdmissao_14 As String = String.Empty
            Dim varCategoriaTrabalhador_14 As String = String.Empty
            Dim varTrabalhadorNome_14 As String = String.Empty
            Dim varNumeroCTPS_14 As String = String.Empty
            Dim varSerieCTPS_14 As String = String.Empty
            Dim varTrabalhadorEndereco_14 As String = String.Empty
            Dim varTrabalhadorBairro_14 As String = String.Empty
            Dim varTrabalhadorCep_14 As String = String.Empty
            Dim varTrabalhadorCidade_14 As String = String.Empty
            Dim varTrabalhadorUF_14 As String = String.Empty

            ' The _30 variables are refilled for every temp_sefip row. Several of them (supplier,
            ' class, FGTS parcels, deposits) are set to "" in each pass, so they pad to spaces or
            ' zeros in the line.
            Dim varTipoRegistro_30 As String = String.Empty
            Dim varTipoInscricaoEmpresa_30 As String = String.Empty
            Dim varInscricaoEmpresa_30 As String = String.Empty
            Dim varInscricaoFornecedorMaoObra_30 As String = String.Empty
            Dim varTomadorFornecedor_30 As String = String.Empty
            Dim varPISPASECI_30 As String = String.Empty
            Dim varDataAdmissao_30 As String = String.Empty
            Dim varCategoriaTrabalhador_30 As String = String.Empty
            Dim varTrabalhadorNome_30 As String = String.Empty
            Dim varMatriculaEmpregado_30 As String = String.Empty
            Dim varNumeroCTPS_30 As String = String.Empty
            Dim varSerieCTPS_30 As String = String.Empty
            Dim varDataOpcao_30 As String = String.Empty
            Dim varDataNascimento_30 As String = String.Empty
            Dim varCBO_30 As String = String.Empty
            Dim varValorBase_30 As String = String.Empty
            Dim varBasePrevSocialCompentencia_30 As String = String.Empty
            Dim varClasseContribuicao_30 As String = String.Empty
            Dim varOcorrencia_30 As String = String.Empty
            Dim varParcelaFGTSSomatorio_30 As String = String.Empty
            Dim varComcursoTotal_30 As String = String.Empty
            Dim varVlFGTSDepositos_30 As String = String.Empty
            Dim varIDVincEfetivo_30 As String = String.Empty
            Dim varValorTotal_30 As String = String.Empty
            ' valorTotalArquivo, varVlBase08 and varVlBase02 add up, over all record 30 rows, the
            ' total and the two FGTS bases in currency units, before any cents formatting. They
            ' feed valor_total, valor_base08, valor_base02 and valor_fgts in the final update.
            Dim valorTotalArquivo As Double = 0
            Dim varValorDesconto_30 As String = String.Empty
            Dim varBaseCalculo30 As String = String.Empty
            Dim varValorFGTS08_30 As String = String.Empty
            Dim varValorFGTS02_30 As String = String.Empty
            Dim varVlBase08 As Double = 0
            Dim varVlBase02 As Double = 0

            ' The _32 variables are filled from each termination row. varCodigoMovimento_32 and
            ' varIndenizacaoFGTS_32 are derived from the dismissal reason rather than read
            ' directly.
            Dim varTipoRegistro_32 As String = String.Empty
            Dim varTipoInscricaoEmpresa_32 As String = String.Empty
            Dim varInscricaoEmpresa_32 As String = String.Empty
            Dim varTipoTomador_32 As String = String.Empty
            Dim varTomadorFornecedor_32 As String = String.Empty
            Dim varPISPASECI_32 As String = String.Empty
            Dim varDataAdmissao_32 As String = String.Empty
            Dim varCategoriaTrabalhador_32 As String = String.Empty
            Dim varTrabalhadorNome_32 As String = String.Empty
            Dim varCodigoMovimentacao_32 As String = String.Empty
            Dim varMovimentacaoData_32 As String = String.Empty
            Dim varRecolhimentoFGTS_32 As String = String.Empty
            Dim varIndenizacaoFGTS_32 As String = String.Empty
            Dim varMovimentacaoAviso_32 As String = String.Empty
            Dim varCodigoMovimento_32 As String = String.Empty
            ' varBranco_32 is never assigned. Strings.Left(varBranco_32, n) padded to n with
            ' spaces therefore always gives n blanks, and every record uses it as filler before
            ' the closing asterisk.
            Dim varBranco_32 As String = String.Empty

            'periodo da guia e codigo de recolhimento
            Dim varAcrescimo_00 As String = "9"

            ' The Mid calls expect the unformatted value as two month digits followed by four year
            ' digits, so 032024 gives varMes 03 and varAno 2024. The reassignment of varMesAno
            ' reads the raw textbox, so it yields 202403 only when the text itself starts with
            ' those six digits.
            varMesAno = DesFormatar(txtMesAno.Text)
            varMes = Mid(varMesAno, 1, 2)
            varAno = Mid(varMesAno, 3, 4)
            varMesAno = Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)
            ' The first day of the competency month is built from text such as 01/03/2024. The
            ' implicit String-to-Date conversion follows the current culture, so the day-first
            ' reading relies on a culture that parses dd/MM/yyyy.
            Dim data1 As Date = "01/" + varMes.ToString().PadLeft(2, "0") + "/" + varAno.ToString().PadLeft(4, "0")
            Dim data2 As Date = data1.AddMonths(1).AddDays(-1)
            Dim varAnoDe As String
            Dim varMesDe As String
            Dim varDiaFinalMes As Integer
            Dim varDataPrimDiaMesCompete As String
            Dim varDataUltDiaMesCompete As String
            ' Formatting data1 back as dd/MM/yyyy and cutting characters 7 to 10 and 4 to 5 gives
            ' year and month again. DaysInMonth receives them through implicit conversion to
            ' Integer. Month 03 gives yyyy-03-01 and yyyy-03-31, and in a leap year month 02 ends
            ' at 29. The last day always has two digits because no month has fewer than 28 days.
            varAnoDe = Mid(Format(data1, "dd/MM/yyyy"), 7, 4)
            varMesDe = Mid(Format(data1, "dd/MM/yyyy"), 4, 2)
            varDiaFinalMes = DateTime.DaysInMonth(varAnoDe, varMesDe)
            varDataPrimDiaMesCompete = varAnoDe & "-" & varMesDe & "-01"
            ' These two ISO strings are the bounds passed to the maternity leave, termination and
            ' leave-check queries and helpers, so they must stay in yyyy-MM-dd form for MySQL's
            ' Convert(..., Date).
            varDataUltDiaMesCompete = varAnoDe & "-" & varMesDe & "-" & varDiaFinalMes

            'nome do arquivo
            varArquivoGerar = Mid(txtDiretorio.Text, InStrRev(txtDiretorio.Text, "\", -1) + 1, Len(txtDiretorio.Text))
            ' InStrRev with start -1 searches from the end, so varArquivoGerar is the text after
            ' the last backslash: C:\sefip\SEFIP.RE gives SEFIP.RE. With no backslash, InStrRev
            ' returns 0 and the whole text is kept.
            varArquivoDirIni = txtDiretorio.Text.Trim

            '*************************************************************
            'Detalhe de registros cabecalho
            '*************************************************************

            vInStrRev = InStrRev(txtDiretorio.Text, "\", -1)
            ' The header query selects the constants as aliased literals, so the reading code
            ' below treats them like real columns. The Empresa row is chosen by
            ' Val(varCodigoRazao), which turns non-numeric text into 0. The schema prefix comes
            ' from classPrincipal.mySqlDataBase.
            vSql = "Select "
            vSql = vSql & "'00' As vTipoRegistro, "
            vSql = vSql & "'1' As vTipoRemessa, "
            vSql = vSql & "'1' As vTipoInscricao, "
            vSql = vSql & "cnpj As vInscricaoResponsavel, "
            vSql = vSql & "razao_social As vNomeResponsavel, "
            vSql = vSql & "nomePessoaContato As vNomePessoaContato, "
            vSql = vSql & "Concat(descricao_logradouro, ' ', numero) As vEndereco, "
            vSql = vSql & "descricao_bairro As vBairro, "
            vSql = vSql & "cep As vCEP, "
            vSql = vSql & "descricao_municipio As vCidade, "
            vSql = vSql & "descricao_estado As vUnidadeFederacao, "
            vSql = vSql & "Concat(dddFoneContato, foneContato) As vTelefoneContato, "
            vSql = vSql & "'recursoshumanos@cooperativa.example' As vEnderecoInternetContato, "
            vSql = vSql & "'' As vCompetencia, "
            vSql = vSql & "'' As vCodigoRecolhimento, "
            vSql = vSql & "'' As vIndicadorRecolhimento, "
            vSql = vSql & "'' As vModalidadeArquivo, "
            vSql = vSql & "'' As vDataRecolhimento, "
            vSql = vSql & "'' As vIndicadorRecolhimentoPrevidenciaSocial, "
            vSql = vSql & "'' As vDataRecolhimentoPrevidenciaSocial, "
            vSql = vSql & "'' As vIndiceRecolhimentoAtrasoPrevidenciaSocial, "
            vSql = vSql & "'1' As vTipoInscricaoFornecedor, "
            vSql = vSql & "cnpj As vInscricaoFornecedorFolhaPagamento "
            vSql = vSql & "From " & classPrincipal.mySqlDataBase & ".Empresa "
            vSql = vSql & "Where id = " & Val(varCodigoRazao) & " "
            ' There are three nested checks: the query succeeded, it returned at least one row,
            ' and the cursor is not at the end. Each failure shows the same message and returns
            ' False before any file is opened.
            If classMySQL.Consultar(vSql, rsGeracaoSefip, True, True) = True Then
                If rsGeracaoSefip.RecordCount > 0 Then
                    If rsGeracaoSefip.EOF = False Then
                        ' IIf evaluates both branches, which does no harm here because reading
                        ' Value twice has no side effect. Null columns become "", and only the
                        ' first returned row is used.
                        varTipoRegistro_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoRegistro").Value), "", rsGeracaoSefip.Fields("vTipoRegistro").Value)
                        'tipo de remessa
                        varTipoRemessa_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoRemessa").Value), "", rsGeracaoSefip.Fields("vTipoRemessa").Value)
                        'tipo de inscricao da razao social
                        varTipoInscricao_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricao").Value), "", rsGeracaoSefip.Fields("vTipoInscricao").Value)
                        'inscricao da razao social
                        varInscricaoResponsavel_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoResponsavel").Value), "", rsGeracaoSefip.Fields("vInscricaoResponsavel").Value)
                        'nome do responsavel
                        varNomeResponsavel_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNomeResponsavel").Value), "", rsGeracaoSefip.Fields("vNomeResponsavel").Value)
                        'nome da pessoa de contato 
                        varNomePessoaContato_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNomePessoaContato").Value), "", rsGeracaoSefip.Fields("vNomePessoaContato").Value)
                        'endereco 
                        varEndereco_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vEndereco").Value), "", rsGeracaoSefip.Fields("vEndereco").Value)
                        'bairro 
                        varBairro_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vBairro").Value), "", rsGeracaoSefip.Fields("vBairro").Value)
                        'cep 
                        varCEP_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCEP").Value), "", rsGeracaoSefip.Fields("vCEP").Value)
                        'cidade 
                        varCidade_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCidade").Value), "", rsGeracaoSefip.Fields("vCidade").Value)
                        'uf 
                        varUnidadeFederacao_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vUnidadeFederacao").Value), "", rsGeracaoSefip.Fields("vUnidadeFederacao").Value)
                        'telefone 
                        varTelefoneContato_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTelefoneContato").Value), "", rsGeracaoSefip.Fields("vTelefoneContato").Value)
                        'email 
                        varEnderecoInternetContato_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vEnderecoInternetContato").Value), "", rsGeracaoSefip.Fields("vEnderecoInternetContato").Value)
                        'competencia - formato AAAAMM
                        varCompetencia_00 = varMesAno
                        'codigo de recolhimento
                        varCodigoRecolhimento_00 = varCodigoRecolhimento
                        'indicador de recolhimento FGTS
                        varIndicativoRecolhimento_00 = varTipoRecolhimento
                        'modalidade do arquivo
                        If varTipoModalidade = "0" Or varTipoModalidade = "7" Then
                            ' The modality comes from the form: "0" or "7" leaves the field blank,
                            ' "1" or "8" gives "1", and any other text, including an empty one,
                            ' gives "9".
                            varModalidadeArquivo_00 = String.Empty
                        ElseIf varTipoModalidade = "1" Or varTipoModalidade = "8" Then
                            varModalidadeArquivo_00 = "1"
                        Else
                            varModalidadeArquivo_00 = "9"
                        End If
                        'data de recolhimento
                        varDataRecolhimento_00 = varDataRecolhimento_00
                        'indicador de recolhimento prev social
                        varIndicativoRecolhimentoGPS_00 = "1"
                        'data do recolhimento do prev social
                        varDataRecolhimentoGPS_00 = varDataRecolhimento_00
                        'indice de recolhimento
                        varIndiceRecolhimentoAtrasoGPS_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vIndiceRecolhimentoAtrasoPrevidenciaSocial").Value), "", rsGeracaoSefip.Fields("vIndiceRecolhimentoAtrasoPrevidenciaSocial").Value)
                        'tipo de inscricao do fornecedor de mao de obra
                        varTipoInscricaoFornecedorFolha_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricaoFornecedor").Value), "", rsGeracaoSefip.Fields("vTipoInscricaoFornecedor").Value)
                        'cnpj do fornecedor de mao de obra
                        varInscricaoFornecedorFolha_00 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoFornecedorFolhaPagamento").Value), "", rsGeracaoSefip.Fields("vInscricaoFornecedorFolhaPagamento").Value)
                        ' The FGTS indicator copied from varTipoRecolhimento above is always
                        ' replaced here. A non-empty late-payment date gives "2" and also becomes
                        ' the header's FGTS payment date; otherwise the indicator is "1". The
                        ' Integer literals are stored as text by implicit conversion. The GPS date
                        ' was copied before this branch runs.
                        If varDataRecolheAtraso <> String.Empty Then
                            varIndicativoRecolhimento_00 = 2 '(recolhimento em atraso)
                            varDataRecolhimento_00 = varDataRecolheAtraso
                        Else
                            varIndicativoRecolhimento_00 = 1
                        End If
                    Else
                        ' This branch and the two below share one message. Whichever of the three
                        ' checks fails, the function ends with False without creating or
                        ' truncating the output file.
                        MsgBox("Informações da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                        Return False
                    End If
                Else
                    MsgBox("Informações da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                    Return False
                End If
            Else
                MsgBox("Informações da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            ' Closing inside its own Try lets the next query reuse the same recordset even if
            ' Close raises an error.
            Try
                If rsGeracaoSefip IsNot Nothing Then rsGeracaoSefip.Close()
            Catch ex As Exception

            End Try

            ' The required header fields are checked in this order, and the first empty one stops
            ' the run. FileOpen comes later, so none of these returns touches an existing file at
            ' the target path.
            If varInscricaoResponsavel_00 = String.Empty Then
                MsgBox("CNPJ da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varNomeResponsavel_00 = String.Empty Then
                MsgBox("Razão social da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varNomePessoaContato_00 = String.Empty Then
                MsgBox("Pessoa de contato da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varEndereco_00 = String.Empty Then
                MsgBox("Endereço da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varBairro_00 = String.Empty Then
                MsgBox("Bairro da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varCEP_00 = String.Empty Then
                MsgBox("CEP da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varCidade_00 = String.Empty Then
                MsgBox("Cidade de cadastro da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varUnidadeFederacao_00 = String.Empty Then
                MsgBox("UF da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            If varTelefoneContato_00 = String.Empty Then
                MsgBox("Telefone da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If

            ' The outer Catch does not close file number 1, so a run that failed while writing can
            ' leave it open. Closing it here first lets FileOpen reuse the number, and the error
            ' from closing a file that is not open is ignored.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try


            ' OpenMode.Output creates the file or truncates an existing one, so each run rewrites
            ' the whole file. From here on, every error path leaves the file with the lines
            ' already written.
            FileOpen(1, varArquivoDirIni, OpenMode.Output)


            valorLinha = String.Empty
            '*************************************************************
            'Detalhe de registros cabecalho
            '*************************************************************
            valorLinha = String.Empty

            'Codigo Identificação FGTS
            valorLinha = valorLinha & Strings.Left(varTipoRegistro_00, 2).PadLeft(2, "0")
            'espacos em branco
            valorLinha = valorLinha & Space(51)
            'codigo tipo de remessa
            valorLinha = valorLinha & Strings.Left(varTipoRemessa_00, 1).PadLeft(1, "0")
            'tipo de inscricao da razao social
            valorLinha = valorLinha & Strings.Left(varTipoInscricao_00, 1).PadLeft(1, "0")
            'CNPJ
            valorLinha = valorLinha & Strings.Left(varInscricaoResponsavel_00, 14).PadLeft(14, "0")
            'Nome razão social
            valorLinha = valorLinha & Strings.Left(varNomeResponsavel_00, 30).PadRight(30, " ")
            'Nome pessoa contato 
            valorLinha = valorLinha & Strings.Left(varNomePessoaContato_00, 20).PadRight(20, " ")
            'endereço
            valorLinha = valorLinha & Strings.Left(varEndereco_00, 50).PadRight(50, " ")
            'Bairro
            valorLinha = valorLinha & Strings.Left(varBairro_00, 20).PadRight(20, " ")
            'CEP
            valorLinha = valorLinha & Strings.Left(varCEP_00, 8).PadLeft(8, "0")
            'Municipio
            valorLinha = valorLinha & Strings.Left(varCidade_00, 20).PadRight(20, " ")
            'Estado
            valorLinha = valorLinha & Strings.Left(varUnidadeFederacao_00, 2).PadRight(2, " ")
            'telefone
            valorLinha = valorLinha & Strings.Left(varTelefoneContato_00, 12).PadLeft(12, "0")
            'email para contato
            valorLinha = valorLinha & Strings.Left(varEnderecoInternetContato_00, 60).PadRight(60, " ")
            'competencia
            valorLinha = valorLinha & Strings.Left(varCompetencia_00, 6).PadRight(6, " ")
            'codigo de recolhimento
            valorLinha = valorLinha & Strings.Left(varCodigoRecolhimento_00, 3).PadLeft(3, "0")
            'indicador de recolhimento FGTS
            valorLinha = valorLinha & Strings.Left(varIndicativoRecolhimento_00, 1).PadLeft(1, " ")
            'modalidade do arquivo
            valorLinha = valorLinha & Strings.Left(varModalidadeArquivo_00, 1).PadLeft(1, " ")
            'data do recolhimento
            valorLinha = valorLinha & Strings.Left(DesFormatar(varDataRecolhimento_00), 8).PadLeft(8, " ")
            'indicador de recolhimento prev social
            valorLinha = valorLinha & Strings.Left(varIndicativoRecolhimentoGPS_00, 1).PadLeft(1, "0")
            'data recolhimento do prev social
            valorLinha = valorLinha & Strings.Left(varDataRecolhimentoGPS_00, 8).PadLeft(8, " ")
            'indice de recolhimento
            valorLinha = valorLinha & Strings.Left(varIndiceRecolhimentoAtrasoGPS_00, 7).PadLeft(7, " ")
            ' The supplier inscription type and CNPJ come from the same Empresa row, so the
            ' company itself fills the payroll supplier fields.
            valorLinha = valorLinha & Strings.Left(varTipoInscricaoFornecedorFolha_00, 1).PadLeft(1, "0")
            valorLinha = valorLinha & Strings.Left(varInscricaoFornecedorFolha_00, 14).PadLeft(14, "0")
            'brancos
            valorLinha = valorLinha & Strings.Left(varBranco_32, 18).PadRight(18, " ")
            valorLinha = valorLinha & indicativoBranco
            ' PrintLine writes valorLinha to file number 1 followed by a line break. Each record
            ' therefore lands on its own line in the order the blocks run.
            PrintLine(1, TAB(0), valorLinha)

            valorLinha = valorLinha & Strings.Left(DesFormatar(varSalFamilia_10), 15).PadLeft(15, "0")
            'Detalhe de registro do integrantes da empresa
            '*************************************************************
            vSql = "Select "
            ' The company record query re-reads the same Empresa row. It selects fixed codes as
            ' literals: 'N' for no change of address or CNAE, '1' for SIMPLES, and fixed
            ' other-entities and GPS payment codes. CNAE, RAT and FPAS come from the table.
            vSql = vSql & "'10' As vTipoRegistro_10, "
            vSql = vSql & "'1' As vTipoInscricaoEmpresa_10, "
            vSql = vSql & "cnpj As vInscricaoEmpresa_10, "
            vSql = vSql & "razao_social As vNomeEmpresa_10, "
            vSql = vSql & "Concat(descricao_logradouro, ' ', numero) As vEndereco_10, "
            vSql = vSql & "descricao_bairro As vBairro_10, "
            vSql = vSql & "cep As vCEP_10, "
            vSql = vSql & "descricao_municipio As vCidade_10, "
            vSql = vSql & "descricao_estado As vUnidadeFederacao_10, "
            vSql = vSql & "Concat(dddFoneContato, foneContato) As vTelefoneContato_10, "
            vSql = vSql & "'N' As vIndicadorAlteracaoEndereco_10, "
            vSql = vSql & "cnae As vCNAE_10, "
            vSql = vSql & "'N' As vIndicadorAlteracaoCNAE_10, "
            vSql = vSql & "rat As vAliquotaRAT_10, "
            vSql = vSql & "'' As vCodigoCentralizacao_10, "
            vSql = vSql & "'1' As vSIMPLES_10, "
            vSql = vSql & "fpas As vFPAS_10, "
            vSql = vSql & "'4163' As vCodigoOutrasEntidades_10, "
            vSql = vSql & "'2100' As vCodigoPagamentoGPS_10, "
            vSql = vSql & "'' As vPercentualIsencaoFilantropia_10, "
            ' The subquery sums the folha_det values of the competency whose description contains
            ' salário família. With no matching rows, SUM returns NULL, which the reading below
            ' turns into "". Backslashes and quotes in varMesAno are doubled so the value stays
            ' inside its MySQL string literal.
            vSql = vSql & "(Select SUM(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".folha_det Where ano_mes = '" & Replace(Replace(varMesAno, "\", "\\"), "'", "''") & "' And descricao LIKE '%salário família%') As vSalarioFamilia_10, "
            vSql = vSql & "'0' As vSalarioMaternidade_10, "
            vSql = vSql & "'0' As vContribDescEmpregadoRefComp13_10, "
            vSql = vSql & "'0' As vIndicadorValorNegativoPositivo_10, "
            vSql = vSql & "'0' As vValorDevidoPrevSocialRefComp13_10, "
            vSql = vSql & "'' As vBanco_10, "
            vSql = vSql & "'' As vAgencia_10, "
            vSql = vSql & "'' As vContaCorrente_10 "
            vSql = vSql & "From " & classPrincipal.mySqlDataBase & ".Empresa "
            vSql = vSql & "Where id = " & Val(varCodigoRazao) & " "
            If classMySQL.Consultar(vSql, rsGeracaoSefip, True, True) = True Then
                If rsGeracaoSefip.RecordCount > 0 Then
                    ' When the count is positive but the cursor is already at the end, no field is
                    ' read and the company record below is still written, made only of padding.
                    If rsGeracaoSefip.EOF = False Then
                        'tipo de registro
                        varTipoRegistro_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoRegistro_10").Value), "", rsGeracaoSefip.Fields("vTipoRegistro_10").Value)
                        'tipo de inscricao
                        varTipoInscricaoEmpresa_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_10").Value), "", rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_10").Value)
                        'inscricao da empresa
                        varInscricaoEmpresa_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoEmpresa_10").Value), "", rsGeracaoSefip.Fields("vInscricaoEmpresa_10").Value)
                        'razao social da empresa
                        varNomeEmpresa_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNomeEmpresa_10").Value), "", rsGeracaoSefip.Fields("vNomeEmpresa_10").Value)
                        'endereco da empresa
                        varEndereco_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vEndereco_10").Value), "", rsGeracaoSefip.Fields("vEndereco_10").Value)
                        'bairro da empresa
                        varBairro_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vBairro_10").Value), "", rsGeracaoSefip.Fields("vBairro_10").Value)
                        'cep da empresa
                        varCEPl_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCEP_10").Value), "", rsGeracaoSefip.Fields("vCEP_10").Value)
                        'cidade da empresa
                        varCidade_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCidade_10").Value), "", rsGeracaoSefip.Fields("vCidade_10").Value)
                        'uf da empresa
                        varUnidadeFederação_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vUnidadeFederacao_10").Value), "", rsGeracaoSefip.Fields("vUnidadeFederacao_10").Value)
                        'telefone da empresa
                        varTelefoneContato_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTelefoneContato_10").Value), "", rsGeracaoSefip.Fields("vTelefoneContato_10").Value)
                        'indicador de alteracao de endereco
                        varIndicadorAlteracaoEndereco_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vIndicadorAlteracaoEndereco_10").Value), "", rsGeracaoSefip.Fields("vIndicadorAlteracaoEndereco_10").Value)
                        'cnae da empresa
                        varCNAE_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCNAE_10").Value), "", rsGeracaoSefip.Fields("vCNAE_10").Value)
                        'indicador de alteracao do cnae
                        varIndicadorAlteracaoCNAE_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vIndicadorAlteracaoCNAE_10").Value), "", rsGeracaoSefip.Fields("vIndicadorAlteracaoCNAE_10").Value)
                        'aliquota RAT da empresa
                        varAliquotaRAT_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vAliquotaRAT_10").Value), "", rsGeracaoSefip.Fields("vAliquotaRAT_10").Value)
                        'codigo de centralizacao
                        varCodigoCentralizacao_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoCentralizacao_10").Value), "", rsGeracaoSefip.Fields("vCodigoCentralizacao_10").Value)
                        'informar se empresa é simples 1 = nao é empresa simples
                        varSimples_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vSIMPLES_10").Value), "", rsGeracaoSefip.Fields("vSIMPLES_10").Value)
                        'codigo FPAS da empresa
                        varFPAS_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vFPAS_10").Value), "", rsGeracaoSefip.Fields("vFPAS_10").Value)
                        'Codigo de outras entidades
                        varOutrasEntidades_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoOutrasEntidades_10").Value), "", rsGeracaoSefip.Fields("vCodigoOutrasEntidades_10").Value)
                        'codigo de pagamento GPS
                        varCodigoPagamento_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoPagamentoGPS_10").Value), "", rsGeracaoSefip.Fields("vCodigoPagamentoGPS_10").Value)
                        'percentual conforme lei 
                        varISencaoFilantropia_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vPercentualIsencaoFilantropia_10").Value), "", rsGeracaoSefip.Fields("vPercentualIsencaoFilantropia_10").Value)
                        'salario familia da empresa
                        varSalFamilia_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vSalarioFamilia_10").Value), "", rsGeracaoSefip.Fields("vSalarioFamilia_10").Value)
                        'salario maternidade de empresa
                        varSalMaternidade_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vSalarioMaternidade_10").Value), "", rsGeracaoSefip.Fields("vSalarioMaternidade_10").Value)
                        'contribucoes sindicais 
                        varContribSindical_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vContribDescEmpregadoRefComp13_10").Value), "", rsGeracaoSefip.Fields("vContribDescEmpregadoRefComp13_10").Value)
                        'indica se o valor é positivo ou negativo - 0 positivo
                        varNegativoPositivo_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vIndicadorValorNegativoPositivo_10").Value), "", rsGeracaoSefip.Fields("vIndicadorValorNegativoPositivo_10").Value)
                        'valor devido prev social referente a 1 parcela do 13
                        varDevidaPrev_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vValorDevidoPrevSocialRefComp13_10").Value), "", rsGeracaoSefip.Fields("vValorDevidoPrevSocialRefComp13_10").Value)
                        'banco
                        varBanco_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vBanco_10").Value), "", rsGeracaoSefip.Fields("vBanco_10").Value)
                        'agencia 
                        varAgencia_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vAgencia_10").Value), "", rsGeracaoSefip.Fields("vAgencia_10").Value)
                        'conta bancaria 
                        varConta_10 = IIf(IsDBNull(rsGeracaoSefip.Fields("vContaCorrente_10").Value), "", rsGeracaoSefip.Fields("vContaCorrente_10").Value)

                        ' CDec on non-numeric varCentralizaFGTS throws and goes to the outer
                        ' Catch, after the header is already in the file. The mapping gives 0 or 1
                        ' → "0", 2 → "1", and any other number → "2", so 3 gives "2". This
                        ' replaces the empty code selected by the query.
                        If CDec(varCentralizaFGTS) = 1 Then
                            varCodigoCentralizacao_10 = 0
                        ElseIf CDec(varCentralizaFGTS) = 2 Then
                            varCodigoCentralizacao_10 = 1
                        ElseIf CDec(varCentralizaFGTS) = 0 Then
                            varCodigoCentralizacao_10 = 0
                        Else
                            varCodigoCentralizacao_10 = 2
                        End If
                    End If
                Else
                    ' These returns come after the header line is written, so the file keeps only
                    ' that line and file number 1 stays open until the next run closes it.
                    MsgBox("Informações da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                    Return False
                End If
            Else
                MsgBox("Informações da empresa não localizado, não é possível prosseguir.", vbExclamation, "ERRO")
                Return False
            End If
            Try
                If rsGeracaoSefip IsNot Nothing Then rsGeracaoSefip.Close()
            Catch ex As Exception

            End Try
            ' The company record is assembled the same way as the header and also comes to 360
            ' characters. The 36 zeros after the CNPJ fill the space between inscription and name.
            valorLinha = String.Empty
            valorLinha = valorLinha & Strings.Left(varTipoRegistro_10, 2).PadLeft(2, "0")
            valorLinha = valorLinha & Strings.Left(varTipoInscricaoEmpresa_10, 1).PadLeft(1, "0")
            valorLinha = valorLinha & Strings.Left(varInscricaoEmpresa_10, 14).PadLeft(14, "0")
            valorLinha = valorLinha & Strings.Left(indicativoZero, 36).PadLeft(36, "0")
            valorLinha = valorLinha & Strings.Left(varNomeEmpresa_10, 40).PadRight(40, " ")
            valorLinha = valorLinha & Strings.Left(varEndereco_10, 50).PadRight(50, " ")
            valorLinha = valorLinha & Strings.Left(varBairro_10, 20).PadRight(20, " ")
            valorLinha = valorLinha & Strings.Left(varCEPl_10, 8).PadLeft(8, "0")
            valorLinha = valorLinha & Strings.Left(varCidade_10, 20).PadRight(20, " ")
            valorLinha = valorLinha & Strings.Left(varUnidadeFederação_10, 2).PadRight(2, " ")
            valorLinha = valorLinha & Strings.Left(varTelefoneContato_10, 12).PadLeft(12, "0")
            valorLinha = valorLinha & Strings.Left(varIndicadorAlteracaoEndereco_10, 1).PadRight(1, " ")
            valorLinha = valorLinha & Strings.Left(varCNAE_10, 7).PadLeft(7, "0")
            valorLinha = valorLinha & Strings.Left(varIndicadorAlteracaoCNAE_10, 1).PadRight(1, " ")
            ' The RAT value is padded on the right with zeros, so "2" becomes "20" and "15" stays
            ' "15"; only the first two characters are kept.
            valorLinha = valorLinha & Strings.Left(varAliquotaRAT_10, 2).PadRight(2, "0")
            ' The centralization value, set above from an Integer, is written as its single digit.
            valorLinha = valorLinha & Strings.Left(varCodigoCentralizacao_10, 1).PadLeft(1, "0")
            valorLinha = valorLinha & Strings.Left(varSimples_10, 1).PadLeft(1, "0")
            valorLinha = valorLinha & Strings.Left(varFPAS_10, 3).PadLeft(3, "0")
            valorLinha = valorLinha & Strings.Left(varOutrasEntidades_10, 4).PadLeft(4, "0")
            valorLinha = valorLinha & Strings.Left(varCodigoPagamento_10, 4).PadLeft(4, "0")
            valorLinha = valorLinha & Strings.Left(varISencaoFilantropia_10, 5).PadLeft(5, " ")
            valorLinha = valorLinha & Strings.Left(DesFormatar(varSalFamilia_10), 15).PadLeft(15, "0")
            valorLinha = valorLinha & Strings.Left(DesFormatar(varSalMaternidade_10), 15).PadLeft(15, "0")
            valorLinha = valorLinha & Strings.Left(DesFormatar(varContribSindical_10), 15).PadLeft(15, "0")
            valorLinha = valorLinha & Strings.Left(varNegativoPositivo_10, 1).PadLeft(1, "0")
            valorLinha = valorLinha & Strings.Left(DesFormatar(varDevidaPrev_10), 14).PadLeft(14, "0")
            ' The query selects bank, agency and account as empty strings, so these three fields
            ' always come out as 3, 4 and 9 spaces.
            valorLinha = valorLinha & Strings.Left(varBanco_10, 3).PadLeft(3, " ")
            valorLinha = valorLinha & Strings.Left(varAgencia_10, 4).PadLeft(4, " ")
            valorLinha = valorLinha & Strings.Left(varConta_10, 9).PadRight(9, " ")
            valorLinha = valorLinha & Strings.Left(indicativoZero, 45).PadLeft(45, "0")
            valorLinha = valorLinha & Strings.Left(varBranco_32, 4).PadRight(4, " ")
            valorLinha = valorLinha & indicativoBranco
            PrintLine(1, TAB(0), valorLinha)

            '*************************************************************
            'Detalhe de registro remuneracao das pessoas empresa
            '*************************************************************

            vSql = "Select "
            ' Record 12 comes from maternity leaves joined with that year's type P 13th-salary
            ' detail and summed per leave. The other fields come from the first returned row, and
            ' the deduction is summed over all returned rows.
            vSql = vSql & "'12' vTipoRegistro_12, "
            ' Fixed values fill the type ('12') and inscription type ('1'). The remaining empty
            ' literals keep their columns present so the reading code below finds every alias.
            vSql = vSql & "'1' vTipoInscricaoEmpresa_12, "
            ' The CNPJ comes from a scalar subquery with Limit 1, so the same value repeats on
            ' every leave row whatever the joins return.
            vSql = vSql & "(Select cnpj From " & classPrincipal.mySqlDataBase & ".Empresa Where id = " & Val(varCodigoRazao) & " Limit 1) As vInscricaoEmpresa_12, "
            vSql = vSql & "cbo.cbo, "
            vSql = vSql & "Sum(Ifnull(dt.valor,0)) As vDeduçãoSalarioLicMaternidade_12, "
            vSql = vSql & "'' As vReceitaEventoDesportivoPatrocinio_12, "
            vSql = vSql & "'' As vIndicativoOrigemReceita_12, "


            vSql = vSql & "'' As vComercializacaoProducaoPessoaFisica_12, "
            vSql = vSql & "'' As vComercializacaoProducaoPessoaJuridica_12, "
            vSql = vSql & "'' As vOutrasInformacoesProcesso_12, "
            vSql = vSql & "'' As vOutrasInformacoesProcessoAno_12, "
            vSql = vSql & "'' As vOutrasInformacoesVaraJCJ_12, "
            vSql = vSql & "'' As vOutrasInformacoesPeriodoInicio_12, "

            vSql = vSql & "'' As vOutrasInformacoesPeriodoFim_12, "
            vSql = vSql & "'' As vCompensacaoValorCorrigido_12, "
            vSql = vSql & "'' As vCompensacaoPeriodoInicio_12, "
            vSql = vSql & "'' As vCompensacaoPeriodoFim_12, "
            vSql = vSql & "'' As vRecCompAnterioresValorINSSFolhaPagamento_12, "
            vSql = vSql & "'' As vRecCompAnterioresOutrasEntidadesFolhaPagamento_12, "
            vSql = vSql & "'' As vRecCompAnterioresComercializacaoProducaoValorINSS_12, "
            vSql = vSql & "'' As vRecCompAnterioresComercializacaoProducaoOutrasEntidades_12, "
            vSql = vSql & "'' As vRecCompAnterioresReceitaEventoDesportivoPatrocínioValorINSS_12, "
            vSql = vSql & "'' As vParcFGTSSomatorioRemCategorias12356_12, "
            vSql = vSql & "'' As vParcFGTSSomatorioRemCategorias47_12, "
            vSql = vSql & "'' As vParcFGTSValorRecolhido_12, "
            vSql = vSql & "'' As vValoresPagosCooperativasTrabalho_12 "
            vSql = vSql & "From " & classPrincipal.mySqlDataBase & ".afastamento a "
            vSql = vSql & "Inner Join " & classPrincipal.mySqlDataBase & ".colaborador c On a.id_colaborador = c.id "
            vSql = vSql & "Inner Join " & classPrincipal.mySqlDataBase & ".cbo cbo On c.id_cbo = cbo.id "
            ' The Left Join keeps the year and tipo 'P' conditions in its On clause, so a leave
            ' with no matching 13th-salary rows still appears. Its missing dt.valor becomes 0
            ' through Ifnull, and Sum gives 0 for that leave.
            vSql = vSql & "Left Join " & classPrincipal.mySqlDataBase & ".decimoterceiro_det dt On a.id_colaborador = dt.id_colaborador And dt.ano = '" & Replace(Replace(Mid(varCompetencia, 3, 4), "\", "\\"), "'", "''") & "' And dt.tipo = 'P' "
            vSql = vSql & "Where a.descricao_motivo Like '%Maternidade%' "
            ' The two date tests keep only leaves that cover the whole competency month. A leave
            ' from yyyy-02-20 to yyyy-06-18 matches month 03; one starting on yyyy-03-10 does not.
            vSql = vSql & "And Convert(a.data_inicial, Date) <= Convert('" & varDataPrimDiaMesCompete & "', Date) "
            vSql = vSql & "And Convert(a.data_fim, Date) >= Convert('" & varDataUltDiaMesCompete & "', Date) "
            ' Grouping by a.id gives one row per leave, with the deduction summed over that
            ' leave's 13th-salary rows.
            vSql = vSql & "Group By a.id "

            ' If the query fails or returns no rows, every _12 field stays empty and record 12 is
            ' skipped. This includes the form values copied further down, which are set only
            ' inside this branch.
            If classMySQL.Consultar(vSql, rsGeracaoSefip, True, True) = True Then
                If rsGeracaoSefip.RecordCount > 0 Then
                    If rsGeracaoSefip.EOF = False Then

                        ' These reads take the first returned row; the loop below then walks the
                        ' whole result, so the cursor ends at the end of the recordset.
                        varTipoRegistro_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoRegistro_12").Value), "", rsGeracaoSefip.Fields("vTipoRegistro_12").Value)
                        varTipoInscricaoEmpresa_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_12").Value), "", rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_12").Value)
                        varInscricaoEmpresa_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoEmpresa_12").Value), "", rsGeracaoSefip.Fields("vInscricaoEmpresa_12").Value)
                        varDeducSalMaternidade_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDeduçãoSalarioLicMaternidade_12").Value), "", rsGeracaoSefip.Fields("vDeduçãoSalarioLicMaternidade_12").Value)
                        varReceitaEventoDesportivo_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vReceitaEventoDesportivoPatrocinio_12").Value), "", rsGeracaoSefip.Fields("vReceitaEventoDesportivoPatrocinio_12").Value)
                        varIndicativoOrigemReceita_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vIndicativoOrigemReceita_12").Value), "", rsGeracaoSefip.Fields("vIndicativoOrigemReceita_12").Value)
                        varComecializacaoPecaFisica_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vComercializacaoProducaoPessoaFisica_12").Value), "", rsGeracaoSefip.Fields("vComercializacaoProducaoPessoaFisica_12").Value)
                        varComecializacaoPecaJuridica_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vComercializacaoProducaoPessoaJuridica_12").Value), "", rsGeracaoSefip.Fields("vComercializacaoProducaoPessoaJuridica_12").Value)
                        varOutraInfoProcesso_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vOutrasInformacoesProcesso_12").Value), "", rsGeracaoSefip.Fields("vOutrasInformacoesProcesso_12").Value)
                        varOutraInfoAnoJuiso_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vOutrasInformacoesProcessoAno_12").Value), "", rsGeracaoSefip.Fields("vOutrasInformacoesProcessoAno_12").Value)
                        varOutraInfoParaJcj_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vOutrasInformacoesVaraJCJ_12").Value), "", rsGeracaoSefip.Fields("vOutrasInformacoesVaraJCJ_12").Value)
                        varOutraInfoPeriodoInicio_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vOutrasInformacoesPeriodoInicio_12").Value), "", rsGeracaoSefip.Fields("vOutrasInformacoesPeriodoInicio_12").Value)
                        varOutraInfoPeriodoFim_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vOutrasInformacoesPeriodoFim_12").Value), "", rsGeracaoSefip.Fields("vOutrasInformacoesPeriodoFim_12").Value)
                        'compensacao 
                        varCompensacaoValorAtualizado_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCompensacaoValorCorrigido_12").Value), "", rsGeracaoSefip.Fields("vCompensacaoValorCorrigido_12").Value)
                        varCompensacaoPeriodoInicio_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCompensacaoPeriodoInicio_12").Value), "", rsGeracaoSefip.Fields("vCompensacaoPeriodoInicio_12").Value)
                        varCompensacaoPeriodoFim_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCompensacaoPeriodoFim_12").Value), "", rsGeracaoSefip.Fields("vCompensacaoPeriodoFim_12").Value)
                        varRecompensacaoFolhaPagamentoFolha_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vRecCompAnterioresValorINSSFolhaPagamento_12").Value), "", rsGeracaoSefip.Fields("vRecCompAnterioresValorINSSFolhaPagamento_12").Value)
                        varRecompensacaoFolhaPagamentoOutrasEntidades_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vRecCompAnterioresOutrasEntidadesFolhaPagamento_12").Value), "", rsGeracaoSefip.Fields("vRecCompAnterioresOutrasEntidadesFolhaPagamento_12").Value)
                        varRecompensacaoComercializacaoFolhaPagamentoINSSFolha_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vRecCompAnterioresComercializacaoProducaoValorINSS_12").Value), "", rsGeracaoSefip.Fields("vRecCompAnterioresComercializacaoProducaoValorINSS_12").Value)
                        varRecompensacaoComercializacaoFolhaINSSOutras_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vRecCompAnterioresComercializacaoProducaoOutrasEntidades_12").Value), "", rsGeracaoSefip.Fields("vRecCompAnterioresComercializacaoProducaoOutrasEntidades_12").Value)
                        varRecompensacaoEventoDesportivoFolhaINSS_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vRecCompAnterioresReceitaEventoDesportivoPatrocínioValorINSS_12").Value), "", rsGeracaoSefip.Fields("vRecCompAnterioresReceitaEventoDesportivoPatrocínioValorINSS_12").Value)
                        varRecolhimentoRealizadoSomatorio_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vParcFGTSSomatorioRemCategorias12356_12").Value), "", rsGeracaoSefip.Fields("vParcFGTSSomatorioRemCategorias12356_12").Value)
                        varRecolhimentoRealizado_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vParcFGTSSomatorioRemCategorias47_12").Value), "", rsGeracaoSefip.Fields("vParcFGTSSomatorioRemCategorias47_12").Value)
                        varParcelaFGTSValorRecolhido_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vParcFGTSValorRecolhido_12").Value), "", rsGeracaoSefip.Fields("vParcFGTSValorRecolhido_12").Value)
                        varValoresPagosCooperativas_12 = IIf(IsDBNull(rsGeracaoSefip.Fields("vValoresPagosCooperativasTrabalho_12").Value), "", rsGeracaoSefip.Fields("vValoresPagosCooperativasTrabalho_12").Value)

                        ' The deduction is summed as Decimal over all leave rows: 1200.00 and
                        ' 300.50 give 1500.50. Assigning the result to the String variable formats
                        ' it with the current culture.
                        Dim varSomaMaternidade_12 As Decimal = 0
                        Do While rsGeracaoSefip.EOF = False
                            varSomaMaternidade_12 = varSomaMaternidade_12 + CDec(IIf(IsDBNull(rsGeracaoSefip.Fields("vDeduçãoSalarioLicMaternidade_12").Value), 0, rsGeracaoSefip.Fields("vDeduçãoSalarioLicMaternidade_12").Value))
                            rsGeracaoSefip.MoveNext()
                        Loop
                        varDeducSalMaternidade_12 = varSomaMaternidade_12

                        ' The rural production, compensation value and compensation period come
                        ' straight from the parameters. They reach record 12 only when at least
                        ' one maternity leave covers the month.
                        varComecializacaoPecaFisica_12 = varValorProdRuralFisica
                        varComecializacaoPecaJuridica_12 = varValorProdRuralJuridica
                        varCompensacaoValorAtualizado_12 = varValorCompensacao
                        varCompensacaoPeriodoInicio_12 = varPeriodoDe
                        varCompensacaoPeriodoFim_12 = varPeriodoAte

                        ' Any text other than "0", empty text included, counts as informed
                        ' revenue. CDec on varOrigem then maps 1 to E, 2 to P and other numbers to
                        ' A, and it throws on non-numeric text.
                        If varValorReceita <> "0" Then
                            varReceitaEventoDesportivo_12 = varValorReceita

                            If CDec(varOrigem) = 1 Then
                                varIndicativoOrigemReceita_12 = "E"
                            ElseIf CDec(varOrigem) = 2 Then
                                varIndicativoOrigemReceita_12 = "P"
                            Else
                                varIndicativoOrigemReceita_12 = "A"
                            End If
                        End If

                        ' Any non-empty total, "0" included, copies both cooperative values, so
                        ' the value received is set together with the total paid.
                        If varValorCooperativaTotalPago <> String.Empty Then
                            varValoresPagosCooperativas_12 = varValorCooperativaTotalPago
                            varParcelaFGTSValorRecolhido_12 = varValorCooperativaValorRec

                        End If
                    End If
                End If
            End If

            Try
                If rsGeracaoSefip IsNot Nothing Then rsGeracaoSefip.Close()
            Catch ex As Exception

            End Try


            ' In practice this test passes exactly when the leave query returned at least one row.
            ' In that case the deduction sum is always assigned as text; with no rows, every
            ' tested field is still empty.
            If Not varDeducSalMaternidade_12 = String.Empty Or Not varReceitaEventoDesportivo_12 = String.Empty Or Not varIndicativoOrigemReceita_12 = String.Empty Or Not varComecializacaoPecaFisica_12 = String.Empty Or Not varComecializacaoPecaJuridica_12 = String.Empty Or Not varOutraInfoProcesso_12 = String.Empty Or Not varOutraInfoAnoJuiso_12 = String.Empty Or Not varOutraInfoParaJcj_12 = String.Empty Or Not varOutraInfoPeriodoInicio_12 = String.Empty Or Not varOutraInfoPeriodoFim_12 = String.Empty Or Not varCompensacaoValorAtualizado_12 = String.Empty Or Not varCompensacaoPeriodoInicio_12 = String.Empty Or Not varCompensacaoPeriodoFim_12 = String.Empty Or Not varRecompensacaoFolhaPagamentoFolha_12 = String.Empty Or Not varRecompensacaoFolhaPagamentoOutrasEntidades_12 = String.Empty Or Not varRecompensacaoComercializacaoFolhaPagamentoINSSFolha_12 = String.Empty Or Not varRecompensacaoComercializacaoFolhaINSSOutras_12 = String.Empty Or Not varRecompensacaoEventoDesportivoFolhaINSS_12 = String.Empty Or Not varRecolhimentoRealizadoSomatorio_12 = String.Empty Or Not varRecolhimentoRealizado_12 = String.Empty Or Not varParcelaFGTSValorRecolhido_12 = String.Empty Or Not varValoresPagosCooperativas_12 = String.Empty Then
                valorLinha = String.Empty
                ' The maternity record follows the same cut-and-pad scheme and comes to 360
                ' characters. Amounts are padded with zeros to 15, and the period fields are
                ' padded on the right with spaces to 6.
                valorLinha = valorLinha & Strings.Left(varTipoRegistro_12, 2).PadLeft(2, "0")
                valorLinha = valorLinha & Strings.Left(varTipoInscricaoEmpresa_12, 1).PadLeft(1, "0")
                valorLinha = valorLinha & Strings.Left(varInscricaoEmpresa_12, 14).PadLeft(14, "0")
                valorLinha = valorLinha & Strings.Left(indicativoZero, 36).PadLeft(36, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varDeducSalMaternidade_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varReceitaEventoDesportivo_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(varIndicativoOrigemReceita_12, 1).PadRight(1, " ")
                valorLinha = valorLinha & Strings.Left(varComecializacaoPecaFisica_12, 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(varComecializacaoPecaJuridica_12, 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(varOutraInfoProcesso_12, 11).PadLeft(11, "0")
                valorLinha = valorLinha & Strings.Left(varOutraInfoAnoJuiso_12, 4).PadLeft(4, "0")
                valorLinha = valorLinha & Strings.Left(varOutraInfoParaJcj_12, 5).PadLeft(5, "0")
                valorLinha = valorLinha & Strings.Left(varOutraInfoPeriodoInicio_12, 6).PadRight(6, " ")
                valorLinha = valorLinha & Strings.Left(varOutraInfoPeriodoFim_12, 6).PadRight(6, " ")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varCompensacaoValorAtualizado_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varCompensacaoPeriodoInicio_12), 6).PadRight(6, " ")
                valorLinha = valorLinha & Strings.Left(varCompensacaoPeriodoFim_12, 6).PadRight(6, " ")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varRecompensacaoFolhaPagamentoFolha_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varRecompensacaoFolhaPagamentoOutrasEntidades_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varRecompensacaoComercializacaoFolhaPagamentoINSSFolha_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varRecompensacaoComercializacaoFolhaINSSOutras_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varRecompensacaoEventoDesportivoFolhaINSS_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varRecolhimentoRealizadoSomatorio_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varRecolhimentoRealizado_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varParcelaFGTSValorRecolhido_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(DesFormatar(varValoresPagosCooperativas_12), 15).PadLeft(15, "0")
                valorLinha = valorLinha & Strings.Left(indicativoZero, 45).PadLeft(45, "0")
                valorLinha = valorLinha & Strings.Left(varBranco_32, 6).PadRight(6, " ")
                valorLinha = valorLinha & indicativoBranco
                PrintLine(1, TAB(0), valorLinha)
            End If

            ' The registration-change query takes workers on the competency's payroll whose
            ' dtAlteracao is set. Inner joins drop workers without a colaborador or cbo match,
            ' DISTINCT removes duplicate payroll lines, and the rows are ordered by name.
            vSql = "Select DISTINCT "
            vSql = vSql & "'13' As vTipoRegistro_13, "
            vSql = vSql & "'1' As vTipoInscricaoEmpresa_13, "
            vSql = vSql & "(Select cnpj From " & classPrincipal.mySqlDataBase & ".Empresa Where id = " & Val(varCodigoRazao) & " Limit 1) As vInscricaoEmpresa_13, "
            vSql = vSql & "c.pis_pasep As vPISPASEPCI_13, "
            vSql = vSql & "c.data_admissao As vDataAdmissao_13, "
            'Deverá ser informado Código 01 para Empregado que não seja Doméstico ou Trabalhador Avulso.
            vSql = vSql & "'01' As vCategoriaTrabalhador_13, "
            vSql = vSql & "c.id As vMatriculaEmpregado_13, "
            vSql = vSql & "c.carteira_trabalho As vNumeroCTPS_13, "
            vSql = vSql & "c.serie As vSerieCTPS_13, "
            vSql = vSql & "c.nome As vNomeTrabalhador_13, "
            'campos com validação CAIXA
            vSql = vSql & "'' As vCodigoEmpresaCAIXA_13, "
            vSql = vSql & "'' As vCodigoTrabalhadorCAIXA_13, "
            'Obrigatório sempre que não houver vínculo entre a remuneração e o código do empregados
            vSql = vSql & "'' As vCodigoAlteracaoCadastral_13, "
            vSql = vSql & "'' As vNovoConteudoCampo_13, "
            vSql = vSql & "cbo.cbo As vCBO_13 "
            vSql = vSql & "From " & classPrincipal.mySqlDataBase & ".folha f "
            vSql = vSql & "Inner Join " & classPrincipal.mySqlDataBase & ".colaborador c ON f.id_colaborador = c.id "
            vSql = vSql & "Inner Join " & classPrincipal.mySqlDataBase & ".cbo cbo ON c.id_cbo = cbo.id "
            ' Ifnull(..., '') <> '' excludes both a null and an empty dtAlteracao with a single
            ' comparison.
            vSql = vSql & "Where Ifnull(dtAlteracao,'') <> '' "
            vSql = vSql & "And f.ano_mes = '" & Replace(Replace(varMesAno, "\", "\\"), "'", "''") & "' "
            vSql = vSql & "Order By c.nome "
            If classMySQL.Consultar(vSql, rsGeracaoSefip, True, True) = True Then
                If rsGeracaoSefip.RecordCount > 0 Then
                    Do While rsGeracaoSefip.EOF = False

                        ' Every row overwrites the same _13 variables. CInt on varTipoFolha runs
                        ' once per row and throws on non-numeric text, which ends the run through
                        ' the outer Catch.
                        varTipoRegistro_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoRegistro_13").Value), "", rsGeracaoSefip.Fields("vTipoRegistro_13").Value)
                        varTipoInscricaoEmpresa_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_13").Value), "", rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_13").Value)
                        varInscricaoEmpresa_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoEmpresa_13").Value), "", rsGeracaoSefip.Fields("vInscricaoEmpresa_13").Value)
                        varPISPASECI_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vPISPASEPCI_13").Value), "", rsGeracaoSefip.Fields("vPISPASEPCI_13").Value)
                        varDataAdmissao_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataAdmissao_13").Value), "", rsGeracaoSefip.Fields("vDataAdmissao_13").Value)
                        varCategoriaTrabalhador_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCategoriaTrabalhador_13").Value), "", rsGeracaoSefip.Fields("vCategoriaTrabalhador_13").Value)
                        varMatriculaEmpregador_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vMatriculaEmpregado_13").Value), "", rsGeracaoSefip.Fields("vMatriculaEmpregado_13").Value)
                        varNumeroCTPS_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNumeroCTPS_13").Value), "", rsGeracaoSefip.Fields("vNumeroCTPS_13").Value)
                        varSerieCTPS_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vSerieCTPS_13").Value), "", rsGeracaoSefip.Fields("vSerieCTPS_13").Value)
                        varTrabalhadorNome_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNomeTrabalhador_13").Value), "", rsGeracaoSefip.Fields("vNomeTrabalhador_13").Value)
                        varCodigoEmpresaCAIXA_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoEmpresaCAIXA_13").Value), "", rsGeracaoSefip.Fields("vCodigoEmpresaCAIXA_13").Value)
                        varCodigoTrabalhadorCAIXA_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoTrabalhadorCAIXA_13").Value), "", rsGeracaoSefip.Fields("vCodigoTrabalhadorCAIXA_13").Value)
                        varCodigoAlteracaoCadastral_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoAlteracaoCadastral_13").Value), "", rsGeracaoSefip.Fields("vCodigoAlteracaoCadastral_13").Value)
                        varNovoContéudoCampo_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNovoConteudoCampo_13").Value), "", rsGeracaoSefip.Fields("vNovoConteudoCampo_13").Value)
                        varCBO_13 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCBO_13").Value), "", rsGeracaoSefip.Fields("vCBO_13").Value)

                        If CInt(varTipoFolha) = 1 Then
                            'esta alteração não é usada
                        End If

                        rsGeracaoSefip.MoveNext()
                    Loop
                End If
            End If

            Try
                If rsGeracaoSefip IsNot Nothing Then rsGeracaoSefip.Close()
            Catch ex As Exception

            End Try


            ' The address-change query mirrors the one above but filters on dtAlteracaoEndereco.
            ' It joins estado for the city description and sigla, so workers without a matching
            ' estado row are left out.
            vSql = "Select DISTINCT "
            vSql = vSql & "'14' As vTipoRegistro_14, "
            vSql = vSql & "'1' As vTipoInscricaoEmpresa_14, "
            vSql = vSql & "(Select cnpj From " & classPrincipal.mySqlDataBase & ".Empresa Where id = " & Val(varCodigoRazao) & " Limit 1) As vInscricaoEmpresa_14, "
            vSql = vSql & "c.pis_pasep As vPISPASEPCI_14, "
            vSql = vSql & "c.data_admissao As vDataAdmissao_14, "
            vSql = vSql & "'01' As vCategoriaTrabalhador_14, "
            vSql = vSql & "c.nome As vNomeTrabalhador_14, "
            vSql = vSql & "c.carteira_trabalho As vNumeroCTPS_14, "
            vSql = vSql & "c.serie As vSerieCTPS_14, "
            vSql = vSql & "Concat(c.logradouro, ' ', c.numero) As vEndereco_14, "
            vSql = vSql & "c.bairro As vBairro_14, "
            vSql = vSql & "c.cep As vCEP_14, "
            vSql = vSql & "e.descricao As vCidade_14, "
            vSql = vSql & "e.sigla As vUnidadeFederacao_14 "
            vSql = vSql & "From " & classPrincipal.mySqlDataBase & ".folha f "
            vSql = vSql & "Inner Join " & classPrincipal.mySqlDataBase & ".colaborador c ON (f.id_colaborador = c.id) "
            vSql = vSql & "Inner Join " & classPrincipal.mySqlDataBase & ".estado e ON (c.id_estado = e.codigo_estado) "
            vSql = vSql & "Where Ifnull(dtAlteracaoEndereco,'') <> '' "
            vSql = vSql & "And f.ano_mes = '" & Replace(Replace(varMesAno, "\", "\\"), "'", "''") & "' "
            vSql = vSql & "Order By c.nome "

            If classMySQL.Consultar(vSql, rsGeracaoSefip, True, True) = True Then
                If rsGeracaoSefip.RecordCount > 0 Then
                    Do While rsGeracaoSefip.EOF = False

                        ' As above, each row replaces the _14 values, leaving the last worker's
                        ' address data in place after the loop.
                        varTipoRegistro_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoRegistro_14").Value), "", rsGeracaoSefip.Fields("vTipoRegistro_14").Value)
                        varTipoInscricaoEmpresa_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_14").Value), "", rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_14").Value)
                        varInscricaoEmpresa_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoEmpresa_14").Value), "", rsGeracaoSefip.Fields("vInscricaoEmpresa_14").Value)
                        varPISPASECI_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vPISPASEPCI_14").Value), "", rsGeracaoSefip.Fields("vPISPASEPCI_14").Value)
                        varDataAdmissao_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataAdmissao_14").Value), "", rsGeracaoSefip.Fields("vDataAdmissao_14").Value)
                        varCategoriaTrabalhador_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCategoriaTrabalhador_14").Value), "", rsGeracaoSefip.Fields("vCategoriaTrabalhador_14").Value)
                        varTrabalhadorNome_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNomeTrabalhador_14").Value), "", rsGeracaoSefip.Fields("vNomeTrabalhador_14").Value)
                        varNumeroCTPS_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNumeroCTPS_14").Value), "", rsGeracaoSefip.Fields("vNumeroCTPS_14").Value)
                        varSerieCTPS_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vSerieCTPS_14").Value), "", rsGeracaoSefip.Fields("vSerieCTPS_14").Value)
                        varTrabalhadorEndereco_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vEndereco_14").Value), "", rsGeracaoSefip.Fields("vEndereco_14").Value)
                        varTrabalhadorBairro_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vBairro_14").Value), "", rsGeracaoSefip.Fields("vBairro_14").Value)
                        varTrabalhadorCep_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCEP_14").Value), "", rsGeracaoSefip.Fields("vCEP_14").Value)
                        varTrabalhadorCidade_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCidade_14").Value), "", rsGeracaoSefip.Fields("vCidade_14").Value)
                        varTrabalhadorUF_14 = IIf(IsDBNull(rsGeracaoSefip.Fields("vUnidadeFederacao_14").Value), "", rsGeracaoSefip.Fields("vUnidadeFederacao_14").Value)

                        rsGeracaoSefip.MoveNext()
                    Loop
                End If
            End If

            Try
                If rsGeracaoSefip IsNot Nothing Then rsGeracaoSefip.Close()
            Catch ex As Exception

            End Try


            'mantem apenas um dos valores de aposentadoria especial informados
            If varValorCooperativaAposent15 <> "0" Then
                ' Priority runs 15, then 20, then 25. With 15 "0", 20 "120,00" and 25 "50,00", the
                ' 20 value survives and 25 becomes "0". An empty string is not "0", so an empty
                ' field counts as informed and wins over the ones after it.
                varValorCooperativaAposent20 = "0"
                varValorCooperativaAposent25 = "0"
            ElseIf varValorCooperativaAposent20 <> "0" Then
                varValorCooperativaAposent15 = "0"
                varValorCooperativaAposent25 = "0"
            ElseIf varValorCooperativaAposent25 <> "0" Then
                varValorCooperativaAposent15 = "0"
                varValorCooperativaAposent20 = "0"
            Else
                ' This branch runs only when all three values already equal "0", so it leaves them
                ' unchanged.
                varValorCooperativaAposent15 = "0"
                varValorCooperativaAposent20 = "0"
                varValorCooperativaAposent25 = "0"
            End If

            ' Both helpers receive the single surviving retirement value, the AAAAMM competency,
            ' and the first and last day of the month. They run before temp_sefip is queried
            ' below.
            salvarInfomacoesColaboradorTemporario(varValorCooperativaAposent15, varValorCooperativaAposent20, varValorCooperativaAposent25, varMesAno, varDataPrimDiaMesCompete, varDataUltDiaMesCompete)
            salvarInfomacoesTerceiroTemporario(varValorCooperativaAposent15, varValorCooperativaAposent20, varValorCooperativaAposent25, varMesAno, varDataPrimDiaMesCompete, varDataUltDiaMesCompete)

            ' temp_sefip has no schema prefix, so MySQL resolves it in the connection's default
            ' database. DISTINCT drops duplicate rows, and ordering by PIS fixes the order of the
            ' record 30 lines.
            vSql = "SELECT DISTINCT "
            vSql = vSql & "vInscricaoEmpresa_30, "
            vSql = vSql & "vPISPASEPCI_30, "
            vSql = vSql & "vDataAdmissao_30, "
            vSql = vSql & "vCategoriaTrabalhador_30, "
            vSql = vSql & "vNomeTrabalhador_30, "
            vSql = vSql & "vMatriculaEmpregado_30, "
            vSql = vSql & "vNumeroCTPS_30, "
            vSql = vSql & "vSerieCTPS_30, "
            vSql = vSql & "vDataOpcao_30, "
            vSql = vSql & "vDataNascimento_30, "
            vSql = vSql & "vCBO_30, "
            vSql = vSql & "vBaseCalculo13SalarioPrevSocialCompetencia_30, "
            vSql = vSql & "vValorTotal_30, "
            vSql = vSql & "vValorDesconto_30, "
            vSql = vSql & "vValorFGTS08_30, "
            vSql = vSql & "vValorFGTS02_30, "
            vSql = vSql & "vOcorrencia_30 "
            vSql = vSql & "FROM temp_sefip "
            vSql = vSql & "ORDER BY vPISPASEPCI_30 "
            ' This presets the occurrence code. Inside the loop each row starts at 01 and the code
            ' is set again only when the row's own occurrence text matches.
            If varValorCooperativaAposent15 <> "0" Then
                varOcorrencia_30 = "02"  'ocorrencia
            End If
            If varValorCooperativaAposent20 <> "0" Then
                varOcorrencia_30 = "03"  'ocorrencia
            End If
            If varValorCooperativaAposent25 <> "0" Then
                varOcorrencia_30 = "04"  'ocorrencia
            End If
            If classMySQL.Consultar(vSql, rsGeracaoSefip, True, True) = True Then
                If rsGeracaoSefip.RecordCount > 0 Then
                    Do While rsGeracaoSefip.EOF = False

                        ' The type and inscription type are constants. Both supplier fields stay
                        ' empty, so they pad to 1 and 14 spaces.
                        varTipoRegistro_30 = "30" 'tipo de registro 30
                        varTipoInscricaoEmpresa_30 = "1" 'cnpj
                        varInscricaoEmpresa_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoEmpresa_30").Value), "", rsGeracaoSefip.Fields("vInscricaoEmpresa_30").Value)
                        varInscricaoFornecedorMaoObra_30 = "" 'campo não é preciso informar
                        varTomadorFornecedor_30 = "" 'campo não é preciso informar
                        varPISPASECI_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vPISPASEPCI_30").Value), "", rsGeracaoSefip.Fields("vPISPASEPCI_30").Value)
                        varCategoriaTrabalhador_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCategoriaTrabalhador_30").Value), "", rsGeracaoSefip.Fields("vCategoriaTrabalhador_30").Value)
                        ' Category 11 keeps its admission date and category 13 gets none. Both get
                        ' no registration number, birth date or option date, so those fields come
                        ' out as spaces and the zero-padding of the registration is skipped.
                        If varCategoriaTrabalhador_30 = "13" Or varCategoriaTrabalhador_30 = "11" Then
                            'data de admissão somente para a categoria 11
                            If varCategoriaTrabalhador_30 = "11" Then
                                varDataAdmissao_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataAdmissao_30").Value), "", rsGeracaoSefip.Fields("vDataAdmissao_30").Value)
                            Else
                                varDataAdmissao_30 = ""
                            End If
                            'nao informado
                            varMatriculaEmpregado_30 = ""
                            varDataNascimento_30 = ""
                            varDataOpcao_30 = ""
                        Else
                            varDataAdmissao_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataAdmissao_30").Value), "", rsGeracaoSefip.Fields("vDataAdmissao_30").Value)
                            varMatriculaEmpregado_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vMatriculaEmpregado_30").Value), "", rsGeracaoSefip.Fields("vMatriculaEmpregado_30").Value)
                            varDataNascimento_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataNascimento_30").Value), "", rsGeracaoSefip.Fields("vDataNascimento_30").Value)
                            varDataOpcao_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataOpcao_30").Value), "", rsGeracaoSefip.Fields("vDataOpcao_30").Value)
                        End If
                        ' The name is trimmed before Retira_Acentuacao, and the line later cuts it
                        ' to 70 characters.
                        varTrabalhadorNome_30 = Retira_Acentuacao(IIf(IsDBNull(rsGeracaoSefip.Fields("vNomeTrabalhador_30").Value), "", rsGeracaoSefip.Fields("vNomeTrabalhador_30").Value).ToString().Trim())
                        varNumeroCTPS_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNumeroCTPS_30").Value), "", rsGeracaoSefip.Fields("vNumeroCTPS_30").Value)
                        varSerieCTPS_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vSerieCTPS_30").Value), "", rsGeracaoSefip.Fields("vSerieCTPS_30").Value)
                        varCBO_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCBO_30").Value), "", rsGeracaoSefip.Fields("vCBO_30").Value)
                        varValorBase_30 = ""
                        varBasePrevSocialCompentencia_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vBaseCalculo13SalarioPrevSocialCompetencia_30").Value), "", rsGeracaoSefip.Fields("vBaseCalculo13SalarioPrevSocialCompetencia_30").Value)
                        varClasseContribuicao_30 = "" 'campo não é preciso informar
                        varParcelaFGTSSomatorio_30 = ""
                        varComcursoTotal_30 = ""
                        varVlFGTSDepositos_30 = ""
                        varIDVincEfetivo_30 = ""
                        varValorTotal_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vValorTotal_30").Value), "", rsGeracaoSefip.Fields("vValorTotal_30").Value)
                        varValorDesconto_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vValorDesconto_30").Value), "", rsGeracaoSefip.Fields("vValorDesconto_30").Value)
                        varValorFGTS08_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vValorFGTS08_30").Value), "", rsGeracaoSefip.Fields("vValorFGTS08_30").Value)
                        varValorFGTS02_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vValorFGTS02_30").Value), "", rsGeracaoSefip.Fields("vValorFGTS02_30").Value)
                        varValorDesconto_30 = IIf(IsDBNull(rsGeracaoSefip.Fields("vValorDesconto_30").Value), "", rsGeracaoSefip.Fields("vValorDesconto_30").Value)

                        ' Empty amounts become 0 so that CDec cannot fail on them. CDec then
                        ' writes each value back as text in the current culture.
                        If varValorTotal_30 = String.Empty Then
                            varValorTotal_30 = 0
                        End If

                        If varValorFGTS08_30 = String.Empty Then
                            varValorFGTS08_30 = 0
                        End If
                        If varValorFGTS02_30 = String.Empty Then
                            varValorFGTS02_30 = 0
                        End If

                        varValorTotal_30 = CDec(varValorTotal_30)
                        varValorFGTS08_30 = CDec(varValorFGTS08_30)
                        varValorFGTS02_30 = CDec(varValorFGTS02_30)

                        ' The totals add the Decimal values before any cents formatting, so they
                        ' stay in currency units: a row of 1500,5 adds 1500.5.
                        valorTotalArquivo = valorTotalArquivo + CDec(varValorTotal_30)
                        varVlBase08 = varVlBase08 + CDec(varValorFGTS08_30)
                        varVlBase02 = varVlBase02 + CDec(varValorFGTS02_30)

                        If varValorDesconto_30 = String.Empty Then
                            varValorDesconto_30 = 0
                        End If

                        ' The total is turned into cents text by looking for a comma, which
                        ' assumes a culture with comma decimals. "1500" becomes "150000" and
                        ' "1500,5" becomes "150050". "1500,55" keeps its comma here, and the
                        ' Replace further down removes it to give "150055".
                        Dim temp As String = varValorTotal_30
                        Dim pos As Integer
                        Dim segundaParte As String

                        pos = InStr(temp, ",")

                        If pos = 0 Then
                            varValorTotal_30 = varValorTotal_30.Replace(",", "").Replace(".", "")
                            varValorTotal_30 = varValorTotal_30 & "00"
                        Else
                            segundaParte = Mid(temp, pos + 1)
                            If Len(segundaParte) = 1 Then
                                varValorTotal_30 = varValorTotal_30.Replace(",", "").Replace(".", "")
                                varValorTotal_30 = varValorTotal_30 & "0"
                            End If
                        End If

                        ' The 13th-salary base gets the same cents conversion. It is skipped when
                        ' empty, so that field pads to zeros.
                        If Not varBasePrevSocialCompentencia_30 = "" Then
                            temp = varBasePrevSocialCompentencia_30

                            pos = InStr(temp, ",")

                            If pos = 0 Then
                                varBasePrevSocialCompentencia_30 = varBasePrevSocialCompentencia_30.Replace(",", "").Replace(".", "")
                                varBasePrevSocialCompentencia_30 = varBasePrevSocialCompentencia_30 & "00"
                            Else
                                segundaParte = Mid(temp, pos + 1)
                                If Len(segundaParte) = 1 Then
                                    varBasePrevSocialCompentencia_30 = varBasePrevSocialCompentencia_30.Replace(",", "").Replace(".", "")
                                    varBasePrevSocialCompentencia_30 = varBasePrevSocialCompentencia_30 & "0"
                                End If
                            End If
                        End If

                        varValorDesconto_30 = CDec(varValorDesconto_30)
                        ' The cents text goes through CDec and DesFormatar, and then Replace with
                        ' count 1 removes only the first comma. That finishes the two-decimal
                        ' case, which still carries its comma at this point.
                        varBaseCalculo30 = CDec(varValorTotal_30)
                        varBaseCalculo30 = DesFormatar(varBaseCalculo30)
                        varBaseCalculo30 = Replace(varBaseCalculo30, ",", "", 1)
                        varBaseCalculo30 = Replace(varBaseCalculo30, "", "", 1)
                        If Not Mid(varMesAno, 1, 2) = "13" Then
                            varValorBase_30 = varBaseCalculo30
                        End If

                        ' After the normalization only one retirement value can be informed, so
                        ' only one branch tests the row. The row's vOcorrencia_30 text must equal
                        ' the matching word exactly, for example Aposentadoria20 for code 03;
                        ' every other row keeps 01.
                        varOcorrencia_30 = "01"
                        If Not varValorCooperativaAposent15 = "0" Then
                            If IIf(IsDBNull(rsGeracaoSefip.Fields("vOcorrencia_30").Value), "", rsGeracaoSefip.Fields("vOcorrencia_30").Value) = "Aposentadoria15" Then
                                varOcorrencia_30 = "02"
                            End If
                        ElseIf Not varValorCooperativaAposent20 = "0" Then
                            If IIf(IsDBNull(rsGeracaoSefip.Fields("vOcorrencia_30").Value), "", rsGeracaoSefip.Fields("vOcorrencia_30").Value) = "Aposentadoria20" Then
                                varOcorrencia_30 = "03"
                            End If
                        ElseIf Not varValorCooperativaAposent25 = "0" Then
                            If IIf(IsDBNull(rsGeracaoSefip.Fields("vOcorrencia_30").Value), "", rsGeracaoSefip.Fields("vOcorrencia_30").Value) = "Aposentadoria25" Then
                                varOcorrencia_30 = "04"
                            End If
                        Else
                            varOcorrencia_30 = "01"
                        End If

                        ' Keeps the first four characters of the CBO with a leading zero added, so
                        ' 514320 gives 05143. A CBO shorter than four characters makes Substring
                        ' throw, and the outer Catch then ends the run.
                        varCBO_30 = "0" + varCBO_30.Substring(0, 4) 'considera apenas os 4 primeiros digitos do CBO

                        Dim varMotAfastamento As String = ""
                        Dim vAtualizaDtSair As Boolean = False

                        ' Only category text exactly "1" triggers the leave check. The code reads
                        ' varMotAfastamento and vAtualizaDtSair after the call: a non-empty reason
                        ' copies the remuneration base into varComcursoTotal_30, and a True flag
                        ' makes buscarAfastamento run once the line is written.
                        If varCategoriaTrabalhador_30 = "1" Then
                            verificarAfastamento(varMatriculaEmpregado_30, varDataPrimDiaMesCompete, varDataUltDiaMesCompete, varMotAfastamento, vAtualizaDtSair)
                            If Not varMotAfastamento = "" Then
                                varComcursoTotal_30 = varValorBase_30
                            End If
                        End If

                        ' The worker remuneration record comes to 360 characters. Dates go through
                        ' DesFormatar and are cut to 8 characters, and the name is padded to 70.
                        valorLinha = String.Empty
                        valorLinha = valorLinha & Strings.Left(varTipoRegistro_30, 2).PadLeft(2, "0")
                        valorLinha = valorLinha & Strings.Left(varTipoInscricaoEmpresa_30, 1).PadLeft(1, "0")
                        valorLinha = valorLinha & Strings.Left(varInscricaoEmpresa_30, 14).PadLeft(14, "0")
                        valorLinha = valorLinha & Strings.Left(varInscricaoFornecedorMaoObra_30, 1).PadLeft(1, " ")
                        valorLinha = valorLinha & Strings.Left(varTomadorFornecedor_30, 14).PadLeft(14, " ")
                        valorLinha = valorLinha & Strings.Left(varPISPASECI_30, 11).PadLeft(11, "0")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varDataAdmissao_30), 8).PadLeft(8, " ")
                        valorLinha = valorLinha & Strings.Left(varCategoriaTrabalhador_30, 2).PadLeft(2, "0")
                        valorLinha = valorLinha & Strings.Left(varTrabalhadorNome_30, 70).PadRight(70, " ")
                        ' A registration number, CTPS number or series is zero-padded when present
                        ' and space-padded when absent. The test looks at the raw value, before
                        ' DesFormatar.
                        If Not varMatriculaEmpregado_30 = "" Then
                            valorLinha = valorLinha & Strings.Left(varMatriculaEmpregado_30, 11).PadLeft(11, "0")
                        Else
                            valorLinha = valorLinha & Strings.Left(varMatriculaEmpregado_30, 11).PadLeft(11, " ")
                        End If
                        If varNumeroCTPS_30 = "" Then
                            valorLinha = valorLinha & Strings.Left(DesFormatar(varNumeroCTPS_30), 7).PadLeft(7, " ")
                        Else
                            valorLinha = valorLinha & Strings.Left(DesFormatar(varNumeroCTPS_30), 7).PadLeft(7, "0")
                        End If
                        If varSerieCTPS_30 = "" Then
                            valorLinha = valorLinha & Strings.Left(DesFormatar(varSerieCTPS_30), 5).PadLeft(5, " ")
                        Else
                            valorLinha = valorLinha & Strings.Left(DesFormatar(varSerieCTPS_30), 5).PadLeft(5, "0")
                        End If
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varDataOpcao_30), 8).PadLeft(8, " ")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varDataNascimento_30), 8).PadLeft(8, " ")
                        ' The CBO built above has five characters and fills its five-character
                        ' field exactly; a shorter value would be padded with spaces on the right.
                        valorLinha = valorLinha & Strings.Left(varCBO_30, 5).PadRight(5, " ")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varValorBase_30), 15).PadLeft(15, "0")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varBasePrevSocialCompentencia_30), 15).PadLeft(15, "0")
                        valorLinha = valorLinha & Strings.Left(varClasseContribuicao_30, 2).PadLeft(2, " ")
                        valorLinha = valorLinha & Strings.Left(varOcorrencia_30, 2).PadLeft(2, "0")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varParcelaFGTSSomatorio_30), 15).PadLeft(15, "0")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varComcursoTotal_30), 15).PadLeft(15, "0")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varVlFGTSDepositos_30), 15).PadLeft(15, "0")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varIDVincEfetivo_30), 15).PadLeft(15, "0")
                        valorLinha = valorLinha & Strings.Left(varBranco_32, 98).PadRight(98, " ")
                        valorLinha = valorLinha & Strings.Left(indicativoBranco, 1).PadRight(1, " ")
                        PrintLine(1, TAB(0), valorLinha)

                        ' buscarAfastamento runs after PrintLine, so the line already written
                        ' reflects the data as it stood before that call.
                        If vAtualizaDtSair = True Then
                            buscarAfastamento(varMatriculaEmpregado_30, varDataPrimDiaMesCompete, varDataUltDiaMesCompete)
                        End If

                        rsGeracaoSefip.MoveNext()
                    Loop
                End If
            End If

            Try
                If rsGeracaoSefip IsNot Nothing Then rsGeracaoSefip.Close()
            Catch ex As Exception

            End Try

            ' The termination query returns one row per rescisao whose dismissal date falls inside
            ' the competency month, both ends included by BETWEEN. The category is fixed at '01',
            ' and the tomador fields are empty literals.
            vSql = "Select DISTINCT "
            vSql = vSql & "'32' As vTipoRegistro_32, "
            vSql = vSql & "'1' As vTipoInscricaoEmpresa_32, "
            vSql = vSql & "(Select cnpj From " & classPrincipal.mySqlDataBase & ".Empresa Where id = " & Val(varCodigoRazao) & " Limit 1) As vInscricaoEmpresa_32, "
            vSql = vSql & "'' As vTipoInscricaoTomadorObraConstCivil_32, "
            vSql = vSql & "'' As vInscricaoTomadorObraConstCivil_32, "
            vSql = vSql & "c.pis_pasep As vPISPASEPCI_32, "
            vSql = vSql & "c.data_admissao As vDataAdmissao_32, "
            vSql = vSql & "'01' As vCategoriaTrabalhador_32, "
            vSql = vSql & "c.nome As vNomeTrabalhador_32, "
            vSql = vSql & "'' As vCodigoMovimentacao_32, "
            vSql = vSql & "r.data_demissao As vDataMovimentacao_32, "
            vSql = vSql & "r.recolhimentoFgtsRealizado As vIndicativoRecolhimentoFGTS_32, "
            vSql = vSql & "r.mtvDeslig As vCodigoMovimentacaoDem_32 "
            vSql = vSql & "From " & classPrincipal.mySqlDataBase & ".rescisao r "
            vSql = vSql & "Inner Join " & classPrincipal.mySqlDataBase & ".colaborador c ON r.id_colaborador = c.id "
            vSql = vSql & "Where r.data_demissao Between Convert('" & varDataPrimDiaMesCompete & "', Date) And Convert('" & varDataUltDiaMesCompete & "', Date) "
            vSql = vSql & "Order By c.nome "
            If classMySQL.Consultar(vSql, rsGeracaoSefip, True, True) = True Then
                If rsGeracaoSefip.RecordCount > 0 Then
                    Do While rsGeracaoSefip.EOF = False

                        ' The values are read into the _32 variables for this row only; the
                        ' movement code and indemnity are derived from them just below.
                        varTipoRegistro_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoRegistro_32").Value), "", rsGeracaoSefip.Fields("vTipoRegistro_32").Value)
                        varTipoInscricaoEmpresa_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_32").Value), "", rsGeracaoSefip.Fields("vTipoInscricaoEmpresa_32").Value)
                        varInscricaoEmpresa_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoEmpresa_32").Value), "", rsGeracaoSefip.Fields("vInscricaoEmpresa_32").Value)
                        varTipoTomador_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vTipoInscricaoTomadorObraConstCivil_32").Value), "", rsGeracaoSefip.Fields("vTipoInscricaoTomadorObraConstCivil_32").Value)
                        varTomadorFornecedor_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vInscricaoTomadorObraConstCivil_32").Value), "", rsGeracaoSefip.Fields("vInscricaoTomadorObraConstCivil_32").Value)
                        varPISPASECI_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vPISPASEPCI_32").Value), "", rsGeracaoSefip.Fields("vPISPASEPCI_32").Value)
                        varDataAdmissao_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataAdmissao_32").Value), "", rsGeracaoSefip.Fields("vDataAdmissao_32").Value)
                        varCategoriaTrabalhador_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCategoriaTrabalhador_32").Value), "", rsGeracaoSefip.Fields("vCategoriaTrabalhador_32").Value)
                        varTrabalhadorNome_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vNomeTrabalhador_32").Value), "", rsGeracaoSefip.Fields("vNomeTrabalhador_32").Value)
                        varCodigoMovimentacao_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoMovimentacao_32").Value), "", rsGeracaoSefip.Fields("vCodigoMovimentacao_32").Value)
                        varMovimentacaoData_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vDataMovimentacao_32").Value), "", rsGeracaoSefip.Fields("vDataMovimentacao_32").Value)
                        varRecolhimentoFGTS_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vIndicativoRecolhimentoFGTS_32").Value), "", rsGeracaoSefip.Fields("vIndicativoRecolhimentoFGTS_32").Value)
                        varMovimentacaoAviso_32 = IIf(IsDBNull(rsGeracaoSefip.Fields("vCodigoMovimentacaoDem_32").Value), "", rsGeracaoSefip.Fields("vCodigoMovimentacaoDem_32").Value)

                        ' Both derived fields are reset for every row so that values from the
                        ' previous worker cannot carry over. A dismissal reason of "1" gives "H";
                        ' any other non-empty reason gives "I1" with indemnity "S". An empty
                        ' reason leaves both blank.
                        varCodigoMovimento_32 = String.Empty
                        varIndenizacaoFGTS_32 = String.Empty
                        If Not varMovimentacaoAviso_32 = String.Empty Then
                            If varMovimentacaoAviso_32 = "1" Then 'sem justa causa
                                varCodigoMovimento_32 = "H"
                            Else 'a definir qual seria o codigo com justa causa
                                varCodigoMovimento_32 = "I1"
                            End If

                            If varCodigoMovimento_32 = "I1" Then
                                If varRecolhimentoFGTS_32 = "1" Then
                                    varIndenizacaoFGTS_32 = "S"
                                Else
                                    varIndenizacaoFGTS_32 = "S"
                                End If
                            Else
                                varIndenizacaoFGTS_32 = String.Empty
                            End If

                            If Mid(varMesAno, 1, 2) = "13" Then
                                varIndenizacaoFGTS_32 = String.Empty
                            End If

                        End If

                        ' The termination record comes to 360 characters. The empty tomador fields
                        ' pad to zeros, and a one-letter code such as "H" becomes "H " in its
                        ' two-character field.
                        valorLinha = String.Empty
                        valorLinha = valorLinha & Strings.Left(varTipoRegistro_32, 2).PadLeft(2, "0")
                        valorLinha = valorLinha & Strings.Left(varTipoInscricaoEmpresa_32, 1).PadLeft(1, "0")
                        valorLinha = valorLinha & Strings.Left(varInscricaoEmpresa_32, 14).PadLeft(14, "0")
                        valorLinha = valorLinha & Strings.Left(varTipoTomador_32, 1).PadLeft(1, "0")
                        valorLinha = valorLinha & Strings.Left(varTomadorFornecedor_32, 14).PadLeft(14, "0")
                        valorLinha = valorLinha & Strings.Left(varPISPASECI_32, 11).PadLeft(11, "0")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varDataAdmissao_32), 8).PadLeft(8, "0")
                        valorLinha = valorLinha & Strings.Left(varCategoriaTrabalhador_32, 2).PadLeft(2, "0")
                        valorLinha = valorLinha & Strings.Left(varTrabalhadorNome_32, 70).PadRight(70, " ")
                        valorLinha = valorLinha & Strings.Left(varCodigoMovimento_32, 2).PadRight(2, " ")
                        valorLinha = valorLinha & Strings.Left(DesFormatar(varMovimentacaoData_32), 8).PadLeft(8, "0")
                        valorLinha = valorLinha & Strings.Left(varIndenizacaoFGTS_32, 1).PadRight(1, " ")
                        valorLinha = valorLinha & Strings.Left(varBranco_32, 225).PadRight(225, " ")
                        valorLinha = valorLinha & Strings.Left(indicativoBranco, 1).PadRight(1, " ")
                        PrintLine(1, TAB(0), valorLinha)

                        ' Rows follow the query's order by name, and one line is written per row,
                        ' so duplicate terminations for a worker produce duplicate lines.
                        rsGeracaoSefip.MoveNext()
                    Loop

                End If
            End If

            ' Closing here releases the recordset after the last query, since none of the steps
            ' that follow reads from it.
            Try
                If rsGeracaoSefip IsNot Nothing Then rsGeracaoSefip.Close()
            Catch ex As Exception

            End Try


            'detalhe do footer
            '*************************************************************
            valorLinha = String.Empty

            ' The trailer is "90", then the single "9" padded with nines to 51, then 306 spaces
            ' from the empty filler, then the asterisk, for the same 360 characters as every other
            ' record.
            valorLinha = valorLinha & "90"
            valorLinha = valorLinha & varAcrescimo_00.PadLeft(51, "9")
            valorLinha = valorLinha & varBranco_32.PadLeft(306, " ")
            valorLinha = valorLinha & indicativoBranco
            PrintLine(1, TAB(0), valorLinha)

            ' Closing flushes and releases the file, so the next statement reads it back in full
            ' and rewrites it with code page 1252.
            FileClose(1)
            ' Mono's FileOpen writes UTF-8: the file goes back to the Windows code page, one byte a character.
            IO.File.WriteAllText(varArquivoDirIni, IO.File.ReadAllText(varArquivoDirIni), System.Text.Encoding.GetEncoding(1252))

            '****************************************************************
            'salva valor gerado do sefip
            '****************************************************************
            vSql = "Update geracao_sefip SET "
            ' tipo_folha takes the combo text from position 6, up to 50 characters, trimmed, so
            ' "01 - Mensal" gives "Mensal". Backslashes and quotes are doubled for the MySQL
            ' literal.
            vSql = vSql & "tipo_folha = '" & Replace(Replace(Mid(cboTipoFolha.Text, 6, 50).ToString().Trim(), "\", "\\"), "'", "''") & "', "
            ' data_emissao is today's date in yyyyMMdd form with month and day zero-padded: month
            ' 3 and day 7 give the year followed by 0307.
            vSql = vSql & "data_emissao = '" & Today.Year & Today.Month.ToString().PadLeft(2, "0") & Today.Day.ToString().PadLeft(2, "0") & "', "
            ' The amounts are added to the statement only when they are non-zero, so a zero total
            ' leaves the stored column as it was. Replacing the culture's comma with a dot gives
            ' MySQL a decimal point: 1234,5 becomes 1234.5.
            If Not valorTotalArquivo = 0 Then
                vSql = vSql & "valor_total = " & Replace(CDec(valorTotalArquivo), ",", ".") & ", "
            End If
            If Not varVlBase08 = 0 Then
                vSql = vSql & "valor_base08 = " & Replace(CDec(varVlBase08), ",", ".") & ", "
            Else
                varVlBase08 = 0
            End If
            If Not varVlBase02 = 0 Then
                ' valor_base02 and valor_fgts are sent as quoted strings, while valor_total and
                ' valor_base08 are sent as bare numbers; MySQL converts the quoted forms for
                ' numeric columns.
                vSql = vSql & "valor_base02 = '" & Replace(CDec(varVlBase02), ",", ".") & "', "
            Else
                varVlBase02 = 0
            End If
            ' valor_fgts is the sum of both FGTS bases and is written only when that sum is
            ' positive.
            If (CDec(varVlBase02) + CDec(varVlBase08)) > 0 Then
                vSql = vSql & "valor_fgts = '" & Replace((CDec(varVlBase02) + CDec(varVlBase08)), ",", ".") & "', "
            End If
            ' Every optional piece ends with ", ", and cancelada plus DataRecolheAtraso always
            ' close the list. The SET clause stays well formed whatever optional columns appear.
            vSql = vSql & "cancelada = '0', "

            'Data de recolhimento em atraso
            If varDataRecolheAtraso <> "" Then
                ' The late-payment date is rebuilt from the txtDataRecolhe text read as DDMMYYYY:
                ' characters 5 to 8, then 3 to 4, then 1 to 2, joined as yyyy-MM-dd.
                ' varDataRecolheAtraso only decides which branch runs.
                Dim varDataRecolhimentoAtraso As String = Mid(txtDataRecolhe.Text, 5, 4) & "-" & Mid(txtDataRecolhe.Text, 3, 2) & "-" & Mid(txtDataRecolhe.Text, 1, 2)
                vSql = vSql & "DataRecolheAtraso = '" & Replace(Replace(varDataRecolhimentoAtraso, "\", "\\"), "'", "''") & "' "
            Else
                vSql = vSql & "DataRecolheAtraso = NULL "
            End If
            ' The statement updates only the geracao_sefip row whose id is varID, which is
            ' concatenated into the SQL as it stands.
            vSql = vSql & "Where id = " & varID
            ' A failed update only warns. The file has already been written, and the function
            ' still shows the success message and returns True.
            If classMySQL.Executar(vSql, True, True, 0) = False Then
                MsgBox("Problemas ao gravar o registro na tabela geracao_sefip.", vbExclamation, "Processo cancelado")
            End If

            MsgBox("O arquivo Sefip, com o nome " & varArquivoGerar & " foi salvo com sucesso.", MsgBoxStyle.Information, "Ok")
            Return True


        Catch eX As Exception
            ' This is reached from any exception inside the Try. When the exception came after
            ' FileOpen, file number 1 stays open with the records written so far, until the next
            ' run's FileClose releases it.
            MessageBox.Show(eX.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


End Class
