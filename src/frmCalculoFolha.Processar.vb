' Calculates the monthly payroll for each employee checked in the list view. Each employee's
' salary and recorded events become posted payslip events, tax bases, totals and report rows. A
' single database transaction spans the whole run: all employees are written inside it, a False
' failure flag or an exception rolls everything back, and only a complete pass commits. For each
' employee the salary event comes first, then the recorded events are read in id order; most are
' posted at once, while hazard pay, lateness, absence, paid rest, alimony and the DSR on variable
' pay wait until the bases they depend on are summed. INSS, IRRF, alimony and FGTS are then
' derived from the accumulated bases, followed by totals, rounding, provisions, reports and an
' eSocial queue row.
Imports ADODB
Imports Modulos

Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All working variables are declared once at method level and reset inside the employee loop,
    ''' so a value that is not reset there carries over from the previous employee. AddEvento and
    ''' several helpers report through the inconsistencia argument, and this method treats False as
    ''' failure and leaves at once. Earnings gather in vltBruto and deductions in vltDescontos. The
    ''' tax bases baseInss, baseFgtsAnt and baseIrpfAnt, together with basePericulosidade, baseDSR
    ''' and baseHorasExtras, grow as each event is processed, according to the base flags read for
    ''' that event.
    ''' </summary>
    Private Sub Processar()

        Dim MsgErro As String = ""

        ' rsLeitura is reused for the event list, the DSR event lookup and the employee name
        ' lookup, so it is closed before each reuse.
        Dim rsLeitura As ADODB.Recordset
        Dim execSql As String

        ' Period as a single integer, year followed by month, used as the key in every query,
        ' event and report row for this run.
        Dim periodoAtual As Integer
        Dim mesAno As String
        ' Looked up again for each employee and handed unchanged to every AddEvento call for that
        ' employee.
        Dim arquivoS1220 As Integer
        ' Reference month written with each event. It is set only by generic events that carry a
        ' mes_referencia and is cleared before the deferred events are posted.
        Dim mesReferencia As String
        ' Success flag shared with the helpers; after each call that receives it, the value False
        ' stops the whole run.
        Dim inconsistencia As Boolean
        ' Configuration text; only the exact value "S" enables the rounding event near the end.
        Dim arredonda As String
        ' Ceiling applied to the INSS base of every employee, read once before the loop.
        Dim tetoINSS As Double

        ' Employee id parsed from the list text, then concatenated directly into SQL and passed to
        ' every helper.
        Dim colaborador As Double
        Dim tipoRescisao As String
        Dim flagProcessado As Integer

        'dados salariais do colaborador
        Dim regSalario As Double
        ' The code multiplies this by a percentage to get an hourly value, so it acts as the
        ' employee's hourly rate.
        Dim baseHoras As Double
        ' Month quantity for the salary event: days when tipoSelecao is "DIA", hours otherwise.
        Dim quantidadeHorasTrabalhadasMes As Double
        Dim dataEncargos13 As Date
        Dim tipoSelecao As String
        Dim tipoColaborador As Integer
        Dim qtdHorasGastasMes As Double

        'data do calculo
        Dim dataCalculo As String

        ' Event code for the full-month salary event, chosen by the branch that posts it.
        Dim contaEvento As Integer

        'bases de calculo
        Dim basePericulosidade As Double
        ' Running gross earnings; the alimony base and the folha total read it after every earning
        ' has been added.
        Dim vltBruto As Double
        ' Per-day or per-hour rate of the salary event, which the night allowance calculation
        ' receives.
        Dim baseSalarioHorasEvento As Double
        Dim baseSalarioHoras As Double
        Dim baseInss As Double
        Dim baseFgtsAnt As Double
        Dim baseIrpfAnt As Double

        'salario familia
        Dim baseSalarioFamilia As Double
        Dim qtdeFilho As Integer
        Dim valorSalarioFamilia As Double

        'controle adiantamento salarial
        Dim valorAdiantamentoSalarial As Double
        ' Set by verificaSeTemAdiantamento for the adiantamento event; only True lets that event
        ' post.
        Dim existeAdiantamento As Boolean

        Dim AtrasoLiquido As Double
        Dim valorAbonoFerias As Double
        ' Base for paid weekly rest, built from events flagged for DSR and reduced by lateness.
        Dim baseDSR As Double
        ' Numerator of the DSR on variable pay: night allowance plus the four overtime events.
        Dim baseHorasExtras As Double
        ' Profit-sharing base, kept apart from baseIrpfAnt so it can be taxed with its own table
        ' and deduction.
        Dim baseIrrfPPR As Double
        Dim vltDescontos As Double

        ' Passed to BuscaBaseEvento with each row and then into AddEvento's last base arguments.
        Dim outBaseFGTS, outBaseIRPF, outBaseINSS As Double

        'variaveis para atendimento dos eventos
        Dim inBaseINSS, inBaseFgts, inBaseIRPF As Boolean
        Dim inBasePer As Boolean
        Dim inBaseIns As Boolean
        Dim flagEventoPericulosidade As Boolean
        Dim flagBaseDSR As Boolean
        Dim inBaseIrpfFerias As Boolean

        Dim pericuAplicadoBaseSalarioMomento, pericuAplicadoBaseHorasMomento, pericuAplicadoBaseIrpfMomento As Boolean
        Dim atrasoBase, atrasoInss, atrasoFgts, atrasoIrrf As Boolean
        Dim aplicaDsrRepouso, aplicaDsrRepousoHoras, aplicaDsrRepousoIrpfMomento As Boolean
        Dim pFaltaBaseINSS, pFaltaBaseFGTS, pFaltaBaseIRRF As Boolean

        ' Variable pay handed to the vacation provision: night allowance, generic earnings, DSR on
        ' variables and paid rest.
        Dim regFeriasSalario As Double
        Dim FaltaBruto As Double
        Dim valorPensao As Double
        Dim valorBaseEvento As Double
        Dim qtdHorasInformadas As Double

        'periculosidade
        Dim periculosidade As Boolean
        Dim codigoPericulosidade As Integer
        Dim descricaoPericulosidade As String
        Dim diasPericulosidade As Double
        Dim baseCalculoPericulosidade As String
        Dim simbCalcPericulosidade As String
        Dim valorPercPericulosidade As Double
        Dim vencidoDescontado As String

        'falta
        Dim flagFalta As Boolean
        Dim codigoFalta As Integer
        Dim descricaoFalta As String
        Dim quantidadeFalta As Double
        Dim baseCalculoFalta As String
        Dim simboloCalculoFalta As String
        Dim FaltaValor As Double
        Dim tipoFalta As String

        'pensao
        Dim pensao As Boolean
        Dim codigo_pensao As Integer
        Dim descricao_pensao As String
        Dim quantidade_pensao As Double
        Dim base_calculo_pensao As String
        Dim simbolo_calculo_pensao As String
        Dim valor_pensao As Double
        Dim tipo_pensao As String

        'atraso
        Dim flagAtraso As Boolean
        Dim codigoEvento As Integer
        Dim descricaoEvento As String
        Dim quantidadeEvento As Double
        Dim baseCalculoEvento As String
        Dim simboloCalculoEvento As String
        Dim tipoEvMovimentado As String

        'repouso remunerado
        Dim repouso_remunerado As Boolean
        Dim codigo_repouso As Integer
        Dim descricao_repouso As String
        Dim quantidade_repouso As Double
        Dim base_calculo As String
        Dim simbolo_calculo As String
        Dim tipo_repouso As String

        Dim flagEventoDSRSV As Boolean

        Dim qtdeFeriado As Double
        Dim repousoDiasUteis As Double
        Dim repousoDomingo As Double

        Dim percFgts As Double
        Dim percIrrf As Double
        Dim percIrrfPPR As Double
        Dim valor_inss As Double
        Dim regFGTS As Double
        Dim irrfFinal As Double
        Dim irrfPPRFinal As Double
        Dim percIrrfFinal As Double

        Dim baseHorasEvento As Double
        Dim valorHoraEvento As Double
        Dim DSRSalariosVariaveis As Double
        Dim DSRSV As Double
        Dim ValorPericulosidade As Double
        Dim valorTotalRendimento As Double

        'VARIAVEIS PARA CONTROLE DE IRRF
        Dim iRRFFinalSoPropLucro As Double
        Dim qtdDpdFilho As Integer
        Dim valorDeducaoMomento As Double
        Dim valorIrrfPPR As Double
        Dim baseIRRF As Double

        'variaveis para calcular arredondamento
        Dim valorArredondamento As Double

        Dim mesCorreto As Integer
        Dim anoCorreto As Integer
        Dim mesPagamentoRef As String
        Dim valorLiquido As Double

        Dim valorSM As Double

        'controle de horas extras
        Dim qtdMinuto As Double
        Dim qtdHora As Double
        Dim resto As Integer
        Dim minutosRestantes As Double
        Dim resultadoHoraExtra As Double

        ' Validation happens before the transaction opens, so this early exit leaves nothing to
        ' undo.
        If VerificarCampos(MsgErro) = False Then
            MsgBox(MsgErro, vbExclamation, "Calculo Folha")
            Exit Sub
        End If

        'inicio do controle
        rsLeitura = New ADODB.Recordset

        ' txtMesAno holds two month digits followed by four year digits. periodoAtual places the
        ' year before the month, so "MM" and "AAAA" become the integer AAAAMM and periods compare
        ' numerically, while mesAno is the display form MM/AAAA.
        periodoAtual = (CInt(Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)))
        mesAno = (Mid(txtMesAno.Text, 1, 2) & "/" & Mid(txtMesAno.Text, 3, 4))
        mesReferencia = ""
        inconsistencia = False

        ' The transaction opens before the Try, so the Finally block can undo the rows written for
        ' every employee in this run, not only the current one.
        Modulos.classMySQL.Executar("START TRANSACTION;", True, True, 0)
        Dim blnConcluido As Boolean = False
        Try

        arredonda = CStr(Modulos.classPrincipal.GetConfig("calcular.arredondamento", Nothing, "", ""))

        'TETO INSS
        buscaTetoINSS(tetoINSS)

        ' All checked employees are calculated inside the one transaction. A failure on any of
        ' them also discards the ones already finished, and the remaining employees are never
        ' reached.
        For Each item As ListViewItem In lvColaborador.CheckedItems

            ' Subitem texts are converted implicitly to numbers. Non-numeric text in column 0 or 7
            ' throws inside the Try, and that exception rolls back the whole run.
            colaborador = item.SubItems.Item(0).Text
            tipoRescisao = item.SubItems.Item(6).Text
            flagProcessado = item.SubItems.Item(7).Text

            buscarValorArquivoS1220(periodoAtual, arquivoS1220, colaborador)

            ' Runs before any event is written for this employee in this pass.
            limparRegistrosRelatorios(periodoAtual, colaborador)

            '[INICIO DO CALCULO]
            'pega o salario do funcionario
            regSalario = 0.0
            ' The salary outputs are reset before BuscaSalario. An employee whose lookup leaves
            ' them untouched therefore gets zeros instead of the previous employee's figures.
            baseHoras = 0.0
            quantidadeHorasTrabalhadasMes = 0.0
            tipoSelecao = ""
            tipoColaborador = 0
            qtdHorasGastasMes = 0.0
            BuscaSalario(colaborador, regSalario, baseHoras, quantidadeHorasTrabalhadasMes, dataEncargos13, tipoSelecao)

            ' The payment date is formatted once per employee and stored with every event as the
            ' calculation date.
            dataCalculo = Format(txtDataPagamento.Value, "yyyy-MM-dd")
            ' A False flag here ends the entire run, not just this employee; the rest of the
            ' checked list is abandoned.
            SalvaDadosPrincipaisFolha(periodoAtual, colaborador, dataCalculo, regSalario, inconsistencia)
            If inconsistencia = False Then
                Exit Sub
            End If

            ' The bases restart at zero for each employee before the salary event adds to them.
            basePericulosidade = 0.0
            vltBruto = 0.0
            baseSalarioHorasEvento = 0.0
            baseInss = 0.0
            baseFgtsAnt = 0.0
            baseIrpfAnt = 0.0

            ' Receives hours, month quantity and salary after BuscaSalario and before the salary
            ' event, so the event and every per-unit rate below use whatever values it leaves.
            AturalizacaoHorasTrabalhado(colaborador, periodoAtual, baseHoras, quantidadeHorasTrabalhadasMes, regSalario)

            ' "DIA" counts the month in days, with 30 as a full month; any other selection counts
            ' hours, with 220 as a full month. A full month posts regSalario directly. A positive
            ' partial quantity posts it through baseSalarioHoras. Zero or a negative quantity
            ' posts no salary event and leaves every base at zero.
            If tipoSelecao = "DIA" Then
                If quantidadeHorasTrabalhadasMes = 30 Then
                    contaEvento = modEventos.SALARIO_BASE
                    AddEvento(contaEvento, "Salário Base Mensalista", quantidadeHorasTrabalhadasMes, regSalario, 1, 1, 1, 1, 0, "Salário Base", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    '[TRATAMENTO EVENTO SALARIO BASE MENSALISTA - V/D]
                    If inconsistencia = False Then
                        Exit Sub
                    End If

                    basePericulosidade = basePericulosidade + regSalario
                    baseFgtsAnt = baseFgtsAnt + regSalario
                    baseInss = baseInss + regSalario
                    baseIrpfAnt = baseIrpfAnt + regSalario
                    vltBruto = vltBruto + regSalario

                    ' Unit rate for later events, e.g. 3000 over 30 days gives 100 per day. The
                    ' equality test above guarantees the divisor is not zero.
                    baseSalarioHorasEvento = baseSalarioHorasEvento + (regSalario / quantidadeHorasTrabalhadasMes)

                ElseIf quantidadeHorasTrabalhadasMes > 0 Then
                    ' baseSalarioHoras keeps the salary for a partial month, so the
                    ' vale-transporte step can use it whenever the quantity is not exactly 30.
                    baseSalarioHoras = regSalario
                    If tipoColaborador = 1 Then
                        AddEvento(contaEvento, "Pró-Labore", quantidadeHorasTrabalhadasMes, baseSalarioHoras, 1, 1, 1, 1, 0, "Pró-Labore", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    Else
                        AddEvento(contaEvento, "Salário Base Mensalista", quantidadeHorasTrabalhadasMes, baseSalarioHoras, 1, 1, 1, 1, 0, "Salário Base", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    End If

                    '[TRATAMENTO EVENTO SALARIO BASE MENSALISTA - V/D]
                    If inconsistencia = False Then
                        Exit Sub
                    End If

                    basePericulosidade = basePericulosidade + baseSalarioHoras
                    baseFgtsAnt = baseFgtsAnt + baseSalarioHoras
                    baseInss = baseInss + baseSalarioHoras
                    baseIrpfAnt = baseIrpfAnt + baseSalarioHoras
                    vltBruto = vltBruto + baseSalarioHoras

                    ' The ElseIf test keeps the divisor positive, e.g. 1500 over 15 days gives 100
                    ' per day.
                    baseSalarioHorasEvento = baseSalarioHorasEvento + (baseSalarioHoras / quantidadeHorasTrabalhadasMes)
                End If
            Else
                If quantidadeHorasTrabalhadasMes = 220 Then
                    If tipoColaborador = 1 Then
                        contaEvento = modEventos.PRO_LABORE
                        AddEvento(contaEvento, "Pró-Labore", quantidadeHorasTrabalhadasMes, regSalario, 1, 1, 1, 1, 0, "Pró-Labore", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    Else
                        contaEvento = modEventos.SALARIO_BASE
                        AddEvento(contaEvento, "Salário Base Mensalista", quantidadeHorasTrabalhadasMes, regSalario, 1, 1, 1, 1, 0, "Salário Base", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    End If
                    '[TRATAMENTO EVENTO SALARIO BASE MENSALISTA - H/D]
                    If inconsistencia = False Then
                        Exit Sub
                    End If

                    basePericulosidade = basePericulosidade + regSalario
                    baseFgtsAnt = baseFgtsAnt + regSalario
                    baseInss = baseInss + regSalario
                    baseIrpfAnt = baseIrpfAnt + regSalario
                    vltBruto = vltBruto + regSalario

                    ' In the hour-based full month, e.g. 2200 over 220 hours gives 10 per hour as
                    ' the rate handed to the night allowance calculation.
                    baseSalarioHorasEvento = baseSalarioHorasEvento + (regSalario / quantidadeHorasTrabalhadasMes)

                ElseIf quantidadeHorasTrabalhadasMes > 0 Then
                    baseSalarioHoras = regSalario
                    If tipoColaborador = 1 Then
                        AddEvento(contaEvento, "Pró-Labore", quantidadeHorasTrabalhadasMes, baseSalarioHoras, 1, 1, 1, 1, 0, "Pró-Labore", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    Else
                        AddEvento(contaEvento, "Salário Base Mensalista", quantidadeHorasTrabalhadasMes, baseSalarioHoras, 1, 1, 1, 1, 0, "Salário Base", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    End If

                    '[TRATAMENTO EVENTO SALARIO BASE MENSALISTA - H/D]
                    If inconsistencia = False Then
                        Exit Sub
                    End If

                    basePericulosidade = basePericulosidade + baseSalarioHoras
                    baseFgtsAnt = baseFgtsAnt + baseSalarioHoras
                    baseInss = baseInss + baseSalarioHoras
                    baseIrpfAnt = baseIrpfAnt + baseSalarioHoras
                    vltBruto = vltBruto + baseSalarioHoras

                    baseSalarioHorasEvento = baseSalarioHorasEvento + (baseSalarioHoras / quantidadeHorasTrabalhadasMes)
                End If
            End If

            ''CALCULANDO O SALARIO FAMILIA
            baseSalarioFamilia = 0
            qtdeFilho = 0
            valorSalarioFamilia = 0
            ' The quota returned for regSalario is multiplied by the dependant count, e.g. 2
            ' children times 60 gives 120. The event is posted with every base flag at 0, so it
            ' raises only the gross, not the INSS, FGTS or IRPF bases.
            qtdeFilho = BuscaQtdeDependentes(colaborador)
            If qtdeFilho > 0 Then
                baseSalarioFamilia = BuscaSalarioFamilia(regSalario)
                If baseSalarioFamilia > 0 Then
                    valorSalarioFamilia = qtdeFilho * baseSalarioFamilia
                    AddEvento(modEventos.SALARIO_FAMILIA, "Salário Família", qtdeFilho, valorSalarioFamilia, 0, 0, 0, 0, 0, "Salário Base", "V", "EI", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    '[TRATAMENTO EVENTO SALARIO FAMILIA - V/D]
                    If inconsistencia = False Then
                        Exit Sub
                    End If
                    vltBruto = vltBruto + valorSalarioFamilia
                End If

            End If

            ' These accumulators are reset for each employee before the event loop; they are not
            ' cleared by the salary step above.
            AtrasoLiquido = 0
            valorAbonoFerias = 0
            baseDSR = 0
            baseHorasExtras = 0
            baseIrrfPPR = 0
            vltDescontos = 0
            outBaseFGTS = 0
            outBaseIRPF = 0
            outBaseINSS = 0
            valorAdiantamentoSalarial = 0

            'Inicio do processamento dos eventos do colaborador selecionado
            execSql = "SELECT `id_evento`,`valor`,`descricao`,`quantidade`,`tipo`,`base_calculo`,`tipo_calculo`, `valor_empresa`, `mes_referencia`, `configuracaoAbono` FROM `colaborador_evento` WHERE `id_colaborador`=" & colaborador & " And IF(`fixo`=1 Or `ano_mes`=" & periodoAtual & ",TRUE,FALSE) ORDER BY `id_evento`"
            ' Each deferred event keeps its captured fields and flags until after the loop, so all
            ' of them are cleared here. A stale capture would otherwise post an event the employee
            ' does not have.
            inBaseINSS = False
            inBaseFgts = False
            inBaseIRPF = False
            inBasePer = False
            inBaseIns = False
            flagEventoPericulosidade = False
            flagBaseDSR = False
            pericuAplicadoBaseSalarioMomento = False
            pericuAplicadoBaseHorasMomento = False
            pericuAplicadoBaseIrpfMomento = False
            atrasoBase = False
            atrasoInss = False
            atrasoFgts = False
            atrasoIrrf = False
            aplicaDsrRepouso = False
            aplicaDsrRepousoHoras = False
            aplicaDsrRepousoIrpfMomento = False
            pFaltaBaseINSS = False
            pFaltaBaseFGTS = False
            pFaltaBaseIRRF = False

            regFeriasSalario = 0.0
            FaltaBruto = 0.0
            valorPensao = 0.0
            valorBaseEvento = 0.0
            qtdHorasInformadas = 0.0

            codigoPericulosidade = 0
            descricaoPericulosidade = ""
            diasPericulosidade = 0.0
            baseCalculoPericulosidade = ""
            simbCalcPericulosidade = ""
            valorPercPericulosidade = 0.0
            vencidoDescontado = ""
            periculosidade = False

            codigoFalta = 0
            descricaoFalta = ""
            quantidadeFalta = 0.0
            baseCalculoFalta = ""
            simboloCalculoFalta = ""
            FaltaValor = 0.0
            tipoFalta = ""
            flagFalta = False

            codigo_pensao = 0
            descricao_pensao = ""
            quantidade_pensao = 0.0
            base_calculo_pensao = ""
            simbolo_calculo_pensao = ""
            valor_pensao = 0.0
            tipo_pensao = ""
            pensao = False

            codigoEvento = 0
            descricaoEvento = ""
            quantidadeEvento = 0.0
            baseCalculoEvento = ""
            simboloCalculoEvento = ""
            tipoEvMovimentado = ""
            flagAtraso = False

            codigo_repouso = 0
            descricao_repouso = ""
            quantidade_repouso = 0.0
            base_calculo = ""
            simbolo_calculo = ""
            tipo_repouso = ""
            repouso_remunerado = False

            flagEventoDSRSV = False

            qtdeFeriado = 0.0
            repousoDiasUteis = 0.0
            repousoDomingo = 0.0
            percFgts = 0.0
            percIrrf = 0.0
            percIrrfPPR = 0.0
            valor_inss = 0.0
            regFGTS = 0.0
            irrfFinal = 0.0
            irrfPPRFinal = 0.0
            percIrrfFinal = 0.0
            inBaseIrpfFerias = False
            baseHorasEvento = 0.0
            valorHoraEvento = 0.0
            DSRSalariosVariaveis = 0.0
            DSRSV = 0.0
            ValorPericulosidade = 0.0

            ' A failed query or an empty result skips the loop. Deferred steps, taxes and totals
            ' still run with the salary-only bases.
            If Modulos.classMySQL.Consultar(execSql, rsLeitura, True, True) Then
                If rsLeitura.RecordCount > 0 Then
                    'passando por cada evento para saber se o mesmo é valor ou quantidade
                    While Not rsLeitura.EOF
                        ' The event id is converted to Double to match BuscaBaseEvento's
                        ' parameter.
                        Dim id As Double = rsLeitura!id_evento

                        ' The base flags tested below for this row are the variables passed here.
                        ' They are not cleared between rows, so each row relies on this call for
                        ' its values.
                        BuscaBaseEvento(id, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, flagEventoPericulosidade, flagBaseDSR, outBaseFGTS, outBaseIRPF, outBaseINSS, inBaseIrpfFerias)

                        'ADICIONAL NOTURNO 20%
                        If rsLeitura!id_evento = modEventos.ADICIONAL_NOTURNO_20 Then
                            '[INICIO DO EVENTO ADICIONAL NOTURNO]
                            Dim AdicionalNoturnoObtidoPorHoraNoturna As Double
                            ' The helper receives the salary event's unit rate with the row's
                            ' quantity and value, and returns the allowance through its first
                            ' argument. That amount then feeds each flagged base.
                            calculoEventoAdicionalNoturno(AdicionalNoturnoObtidoPorHoraNoturna, baseSalarioHorasEvento, rsLeitura!quantidade, rsLeitura!valor)

                            ' Any night allowance makes the DSR on variable pay post after the
                            ' loop, even without a DSR_S_VARIAVEIS row.
                            flagEventoDSRSV = True
                            If inBaseINSS = True Then
                                baseInss = baseInss + AdicionalNoturnoObtidoPorHoraNoturna
                            End If
                            If inBaseFgts = True Then
                                baseFgtsAnt = baseFgtsAnt + AdicionalNoturnoObtidoPorHoraNoturna
                            End If
                            If inBaseIRPF = True Then
                                baseIrpfAnt = baseIrpfAnt + AdicionalNoturnoObtidoPorHoraNoturna
                            End If
                            If flagEventoPericulosidade = True Then
                                basePericulosidade = basePericulosidade + AdicionalNoturnoObtidoPorHoraNoturna
                            End If
                            If flagBaseDSR = True Then
                                baseDSR = baseDSR + AdicionalNoturnoObtidoPorHoraNoturna
                            End If

                            ' Unlike the flagged bases, the night allowance always enters the
                            ' DSR-on-variables numerator and the vacation variable pay.
                            baseHorasExtras = baseHorasExtras + AdicionalNoturnoObtidoPorHoraNoturna
                            regFeriasSalario = regFeriasSalario + AdicionalNoturnoObtidoPorHoraNoturna

                            'SOMA NO PROVENTO
                            vltBruto = vltBruto + AdicionalNoturnoObtidoPorHoraNoturna

                            AddEvento(rsLeitura!id_evento, rsLeitura!descricao, rsLeitura!quantidade, AdicionalNoturnoObtidoPorHoraNoturna, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)
                            '[TRATAMENTO DO EVENTO ADICIONAL NOTURNO]
                            If inconsistencia = False Then
                                Exit Sub
                            End If

                        ElseIf rsLeitura!id_evento = modEventos.ATRASO Then
                            ' Lateness is only captured here. Its hourly value includes
                            ' ValorPericulosidade, which exists only after the loop, so it is
                            ' posted there.
                            flagAtraso = True
                            codigoEvento = rsLeitura!id_evento
                            descricaoEvento = rsLeitura!descricao
                            quantidadeEvento = rsLeitura!quantidade
                            baseCalculoEvento = rsLeitura!base_calculo
                            simboloCalculoEvento = rsLeitura!tipo_calculo
                            tipoEvMovimentado = rsLeitura!tipo

                            ' Flags are captured by position. The INSS, FGTS, IRPF and DSR flags
                            ' land in atrasoBase, atrasoInss, atrasoFgts and atrasoIrrf, and after
                            ' the loop the same order subtracts from baseInss, baseFgtsAnt,
                            ' baseIrpfAnt and baseDSR.
                            atrasoBase = inBaseINSS
                            atrasoInss = inBaseFgts
                            atrasoFgts = inBaseIRPF
                            atrasoIrrf = flagBaseDSR

                        ElseIf rsLeitura!id_evento = modEventos.VALE_TRANSPORTE Then
                            Dim valorBaseVTRecibo As Double
                            Dim VT_Desconto As Double
                            Dim VT_Final As Double

                            valorBaseVTRecibo = 0

                            ' The discount is 6 percent of pay, e.g. a full 30-day month at 2000
                            ' gives 120. Any other quantity uses baseSalarioHoras.
                            If quantidadeHorasTrabalhadasMes = 30 Then
                                VT_Desconto = regSalario * 6 / 100
                            Else
                                VT_Desconto = baseSalarioHoras * 6 / 100
                            End If

                            ' A positive valorBaseVTRecibo caps the discount. At zero the full 6
                            ' percent stands.
                            If valorBaseVTRecibo > 0 Then
                                If VT_Desconto > valorBaseVTRecibo Then
                                    VT_Final = valorBaseVTRecibo
                                Else
                                    VT_Final = VT_Desconto
                                End If
                            Else
                                VT_Final = VT_Desconto
                            End If

                            ' The quantity column records the 6 percent rate. VT_Final then joins
                            ' the flagged bases and the total deductions, never the gross.
                            AddEvento(rsLeitura!id_evento, rsLeitura!descricao, 6, VT_Final, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)
                            '[TRATAMENTO DO EVENTO VALE TRANSPORTE]
                            If inconsistencia = False Then
                                Exit Sub
                            End If

                            If inBaseINSS = True Then baseInss = baseInss + VT_Final
                            If inBaseFgts = True Then baseFgtsAnt = baseFgtsAnt + VT_Final
                            If inBaseIRPF = True Then baseIrpfAnt = baseIrpfAnt + VT_Final
                            If flagEventoPericulosidade = True Then basePericulosidade = basePericulosidade + VT_Final
                            If flagBaseDSR = True Then baseDSR = baseDSR + VT_Final

                            vltDescontos = vltDescontos + VT_Final

                        ElseIf rsLeitura!id_evento = modEventos.ABONO Then
                            Dim baseCalcAbono, descontoAbono, porcAbono, valorAbono, valorAbonoProcessado As Double
                            Dim baseCalcString As String
                            Dim flagAbono As String
                            Dim tempoServico As Integer
                            baseCalcString = ""
                            descontoAbono = 0
                            flagAbono = ""

                            ' Only configuracaoAbono = 1 computes the bonus from the configuration
                            ' and service time; any other value posts the row's own quantity and
                            ' value.
                            If rsLeitura!configuracaoAbono = 1 Then
                                BuscaConfiguracaoAbono(baseCalcString, porcAbono, descontoAbono, flagAbono)
                                calcularTempoServico(colaborador, tempoServico, txtMesAno.Text)
                                ' e.g. 4 years of service at a porcAbono of 2.5 gives 10, which is
                                ' also the quantity posted.
                                baseCalcAbono = tempoServico * porcAbono

                                ' With flagAbono "S" and base "P", 10 means 10 percent of salary,
                                ' e.g. 300 on 3000; any other base pays 10 as money. A positive
                                ' descontoAbono caps the result, so 250 would post 250. Without
                                ' "S", porcAbono itself is paid.
                                If flagAbono = "S" Then
                                    If baseCalcString = "P" Then
                                        valorAbono = (regSalario * baseCalcAbono) / 100
                                    Else
                                        valorAbono = baseCalcAbono
                                    End If

                                    If descontoAbono > 0 Then
                                        If valorAbono > descontoAbono Then
                                            valorAbonoProcessado = descontoAbono
                                        Else
                                            valorAbonoProcessado = valorAbono
                                        End If
                                    Else
                                        valorAbonoProcessado = valorAbono
                                    End If
                                Else
                                    valorAbonoProcessado = porcAbono
                                End If

                                AddEvento(rsLeitura!id_evento, rsLeitura!descricao, baseCalcAbono, valorAbonoProcessado, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)
                                '[TRATAMENTO DO EVENTO ABONO]
                                If inconsistencia = False Then
                                    Exit Sub
                                End If

                            Else
                                valorAbonoProcessado = rsLeitura!valor

                                AddEvento(rsLeitura!id_evento, rsLeitura!descricao, rsLeitura!quantidade, rsLeitura!valor, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)
                                '[TRATAMENTO DO EVENTO ABONO]
                                If inconsistencia = False Then
                                    Exit Sub
                                End If

                            End If

                            ' Whichever path ran, the processed value feeds the flagged bases and
                            ' the gross.
                            If inBaseINSS = True Then baseInss = baseInss + valorAbonoProcessado
                            If inBaseFgts = True Then baseFgtsAnt = baseFgtsAnt + valorAbonoProcessado
                            If inBaseIRPF = True Then baseIrpfAnt = baseIrpfAnt + valorAbonoProcessado
                            If flagEventoPericulosidade = True Then basePericulosidade = basePericulosidade + valorAbonoProcessado
                            If flagBaseDSR = True Then baseDSR = baseDSR + valorAbonoProcessado

                            vltBruto = vltBruto + valorAbonoProcessado

                        ElseIf rsLeitura!id_evento = modEventos.FALTA Then
                            ' Absence is deferred because its daily value includes the hazard pay
                            ' computed after the loop.
                            flagFalta = True
                            codigoFalta = rsLeitura!id_evento
                            descricaoFalta = rsLeitura!descricao
                            quantidadeFalta = rsLeitura!quantidade
                            baseCalculoFalta = rsLeitura!base_calculo
                            simboloCalculoFalta = rsLeitura!tipo_calculo
                            FaltaValor = rsLeitura!valor
                            tipoFalta = rsLeitura!tipo

                            ' The INSS, FGTS and IRPF flags of this row are kept for the deduction
                            ' applied after the loop.
                            pFaltaBaseINSS = inBaseINSS
                            pFaltaBaseFGTS = inBaseFgts
                            pFaltaBaseIRRF = inBaseIRPF

                        ElseIf rsLeitura!id_evento = modEventos.PENSAO_ALIMENTICIA Then
                            ' Alimony is deferred because its base is the gross less INSS, IRRF
                            ' and any advance, all known only at the end.
                            pensao = True
                            codigo_pensao = rsLeitura!id_evento
                            descricao_pensao = rsLeitura!descricao
                            quantidade_pensao = rsLeitura!quantidade
                            base_calculo_pensao = rsLeitura!base_calculo
                            simbolo_calculo_pensao = rsLeitura!tipo_calculo
                            ' Stored as a percentage of the alimony base, applied after the taxes.
                            valor_pensao = rsLeitura!valor
                            tipo_pensao = rsLeitura!tipo

                        ElseIf rsLeitura!id_evento = modEventos.PERICULOSIDADE Then
                            '[PERICULOSIDADE]
                            periculosidade = True
                            ' Hazard pay is deferred so that every event flagged for its base adds
                            ' to basePericulosidade first, wherever its id falls in the order.
                            codigoPericulosidade = rsLeitura!id_evento
                            descricaoPericulosidade = rsLeitura!descricao
                            diasPericulosidade = rsLeitura!quantidade
                            baseCalculoPericulosidade = rsLeitura!base_calculo
                            simbCalcPericulosidade = rsLeitura!tipo_calculo
                            valorPercPericulosidade = rsLeitura!valor
                            vencidoDescontado = rsLeitura!tipo

                            ' Positional capture: the INSS, FGTS and IRPF flags are used against
                            ' baseInss, baseFgtsAnt and baseIrpfAnt when the hazard pay posts.
                            pericuAplicadoBaseSalarioMomento = inBaseINSS
                            pericuAplicadoBaseHorasMomento = inBaseFgts
                            pericuAplicadoBaseIrpfMomento = inBaseIRPF

                        ElseIf rsLeitura!id_evento = modEventos.REPOUSO_REMUNERADO Then
                            repouso_remunerado = True
                            codigo_repouso = rsLeitura!id_evento
                            descricao_repouso = rsLeitura!descricao
                            quantidade_repouso = rsLeitura!quantidade
                            base_calculo = rsLeitura!base_calculo
                            simbolo_calculo = rsLeitura!tipo_calculo
                            tipo_repouso = rsLeitura!tipo

                            ' The day counts are read from the form when this row is met and
                            ' converted implicitly. Non-numeric text throws and rolls the run
                            ' back.
                            repousoDiasUteis = txtDiasUteis.Text
                            repousoDomingo = txtDomingo.Text
                            aplicaDsrRepouso = inBaseINSS
                            aplicaDsrRepousoHoras = inBaseFgts
                            aplicaDsrRepousoIrpfMomento = inBaseIRPF

                        ElseIf rsLeitura!id_evento = modEventos.DSR_S_VARIAVEIS Then
                            ' Only marks that the DSR on variable pay must post after the loop.
                            flagEventoDSRSV = True
                        ElseIf rsLeitura!id_evento = modEventos.ADICIONAL_INSALUBRIDADE Then
                            ' The percentage applies to the minimum wage, not the employee's
                            ' salary, e.g. 20 percent of 1000 gives 200.
                            BuscaSalarioMinimo(valorSM)
                            Dim valorSM_perc As Double = ((valorSM * (rsLeitura!valor)) / 100)
                            'calcula a insalubridade sobre o salario minimo oficial
                            AddEvento(rsLeitura!id_evento, rsLeitura!descricao, rsLeitura!quantidade, valorSM_perc, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)
                            '[TRATAMENTO EVENTO ADICIONAL DE INSALUBRIDADE]
                            If inconsistencia = False Then
                                Exit Sub
                            End If

                            If inBaseINSS = True Then baseInss = baseInss + valorSM_perc
                            If inBaseFgts = True Then baseFgtsAnt = baseFgtsAnt + valorSM_perc
                            If inBaseIRPF = True Then baseIrpfAnt = baseIrpfAnt + valorSM_perc
                            If flagEventoPericulosidade = True Then basePericulosidade = basePericulosidade + valorSM_perc
                            If flagBaseDSR = True Then baseDSR = baseDSR + valorSM_perc

                            vltBruto = vltBruto + valorSM_perc
                        ElseIf rsLeitura!id_evento = modEventos.SALARIO_MENSALISTA_AFASTADO_PAGO Then
                            ' 15 days pays half the salary and 10 days a third. Any other count
                            ' pays that many thirtieths. On 3000 that gives 1500, 1000, and 700
                            ' for 7 days.
                            If rsLeitura!quantidade = 15 Then ' Quinzena
                                baseHorasEvento = regSalario / 2
                            ElseIf rsLeitura!quantidade = 10 Then
                                baseHorasEvento = regSalario / 3
                            Else
                                Dim valorDia As Double
                                valorDia = regSalario / 30
                                baseHorasEvento = rsLeitura!quantidade * valorDia
                            End If
                            AddEvento(rsLeitura!id_evento, rsLeitura!descricao, rsLeitura!quantidade, baseHorasEvento, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)
                            '[TRATAMENTO DO EVENTO SALARIO MENSALISTA AFASTADO PAGO]
                            If inconsistencia = False Then
                                Exit Sub
                            End If

                            If inBaseINSS = True Then baseInss = baseInss + baseHorasEvento
                            If inBaseFgts = True Then baseFgtsAnt = baseFgtsAnt + baseHorasEvento
                            If inBaseIRPF = True Then baseIrpfAnt = baseIrpfAnt + baseHorasEvento
                            If flagEventoPericulosidade = True Then basePericulosidade = basePericulosidade + baseHorasEvento
                            If flagBaseDSR = True Then baseDSR = baseDSR + baseHorasEvento

                            vltBruto = vltBruto + baseHorasEvento
                        Else
                            If rsLeitura!base_calculo = "Salário Base" Then
                                valorBaseEvento = regSalario
                            ElseIf rsLeitura!base_calculo = "Horas" Then
                                valorBaseEvento = baseHoras
                            End If

                            ' "V" posts the value less the company share, e.g. 200 with
                            ' valor_empresa 25 posts 150. A null share, or a value of zero or
                            ' less, passes unchanged.
                            If rsLeitura!tipo_calculo = "V" Then
                                Dim calculoBaseDescontoEmpresa As Double = 0

                                'OBTEM O VALOR DE DESCONTO DA EMPRESA
                                If rsLeitura!valor > 0 Then

                                    If IsDBNull(rsLeitura!valor_empresa) = False Then
                                        calculoBaseDescontoEmpresa = (rsLeitura!valor_empresa / 100) * rsLeitura!valor
                                    End If

                                    baseHorasEvento = rsLeitura!valor - calculoBaseDescontoEmpresa
                                Else
                                    baseHorasEvento = rsLeitura!valor
                                End If

                            ElseIf rsLeitura!tipo_calculo = "P" Then
                                If rsLeitura!base_calculo = "Horas" Then

                                    ' The hourly rate is raised by the row's percentage, e.g. 10
                                    ' at 50 percent gives 15.
                                    valorHoraEvento = baseHoras * (1 + (rsLeitura!valor / 100))

                                    '[TRATAMENTO EVENTO HORAS EXTRAS CONFIGURADAS PARA HORAS 50%,20%,70% E 100%]
                                    If rsLeitura!id_evento = modEventos.HORA_EXTRA_50 Or rsLeitura!id_evento = modEventos.HORA_EXTRA_20 Or rsLeitura!id_evento = modEventos.HORA_EXTRA_100 Or rsLeitura!id_evento = modEventos.HORA_EXTRA_70 Then

                                        'variavel indicando que existe evento de horas extras
                                        flagEventoDSRSV = True

                                        'A QUANTIDADE E INFORMADA EM HORAS.MINUTOS, OS MINUTOS SAO CONVERTIDOS PARA FRACAO DE HORA
                                        If rsLeitura!quantidade < 1 Then
                                            ' Minutes only, e.g. 0.45 becomes 45 minutes, which is
                                            ' 0.75 hours.
                                            qtdMinuto = rsLeitura!quantidade * 100
                                            qtdHora = qtdMinuto / 60
                                            baseHorasEvento = valorHoraEvento * qtdHora

                                        Else
                                            ' Whole hours plus minutes, e.g. 2.30 becomes 2 plus
                                            ' 30/60 = 2.5 hours; at 15 per hour that is 37.5.
                                            resto = Int(rsLeitura!quantidade)
                                            minutosRestantes = rsLeitura!quantidade - resto
                                            qtdMinuto = minutosRestantes * 100
                                            qtdHora = qtdMinuto / 60
                                            resultadoHoraExtra = resto + qtdHora
                                            baseHorasEvento = valorHoraEvento * resultadoHoraExtra

                                        End If

                                        ' Only these four overtime events add to baseHorasExtras,
                                        ' the numerator of the DSR on variables.
                                        baseHorasExtras = baseHorasExtras + baseHorasEvento
                                    Else
                                        ' Other hourly percentage events multiply the raw quantity
                                        ' with no minute conversion, so 2.30 counts as 2.3 hours.
                                        baseHorasEvento = valorHoraEvento * rsLeitura!quantidade
                                    End If
                                ElseIf rsLeitura!base_calculo = "Salário Base" Then
                                    ' Percentage of salary times quantity, e.g. 3000 at 10 percent
                                    ' with quantity 2 gives 600.
                                    baseHorasEvento = regSalario * (rsLeitura!valor / 100) * rsLeitura!quantidade
                                End If
                            End If

                            ' The value set here stays for later rows that do not reach this
                            ' point, until the reset after the loop.
                            If IsDBNull(rsLeitura!mes_referencia) = False Then
                                mesReferencia = Format(rsLeitura!mes_referencia, "yyyy-MM-dd")
                            Else
                                mesReferencia = ""
                            End If

                            ' An advance posts only when verificaSeTemAdiantamento reports one. It
                            ' lowers the IRPF base and raises deductions, but never touches the
                            ' INSS or FGTS bases or the gross.
                            If rsLeitura!id_evento = modEventos.ADIANTAMENTO Then
                                verificaSeTemAdiantamento(colaborador, periodoAtual, existeAdiantamento)

                                If existeAdiantamento = True Then
                                    baseIrpfAnt = baseIrpfAnt - baseHorasEvento

                                    'SOMA NO DESCONTO TOTAL
                                    vltDescontos = vltDescontos + baseHorasEvento

                                    ' Kept for the alimony base and the folha total.
                                    valorAdiantamentoSalarial = baseHorasEvento

                                    AddEvento(rsLeitura!id_evento, rsLeitura!descricao, rsLeitura!quantidade, baseHorasEvento, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)
                                    '[TRATAMENTO EVENTO ADIANTAMENTO DE SALÁRIO]
                                    If inconsistencia = False Then
                                        Exit Sub
                                    End If

                                Else
                                    valorAdiantamentoSalarial = 0

                                End If
                            Else
                                If inBaseINSS = True Then baseInss = baseInss + baseHorasEvento
                                If inBaseFgts = True Then baseFgtsAnt = baseFgtsAnt + baseHorasEvento
                                ' Profit sharing goes to its own base instead of the IRPF base;
                                ' the two are combined only for the recorded IRRF base.
                                If rsLeitura!id_evento = modEventos.IRRF_PPR Then
                                    baseIrrfPPR = baseIrrfPPR + baseHorasEvento
                                Else
                                    If inBaseIRPF = True Then baseIrpfAnt = baseIrpfAnt + baseHorasEvento
                                End If

                                If flagEventoPericulosidade = True Then basePericulosidade = basePericulosidade + baseHorasEvento
                                If flagBaseDSR = True Then baseDSR = baseDSR + baseHorasEvento

                                ' Tipo "P" counts as earnings and vacation variable pay; any other
                                ' tipo counts as a deduction.
                                If rsLeitura!tipo = "P" Then
                                    'SOMA NO PROVENTO
                                    regFeriasSalario = regFeriasSalario + baseHorasEvento
                                    vltBruto = vltBruto + baseHorasEvento
                                Else
                                    'SOMA NO DESCONTO
                                    vltDescontos = vltDescontos + baseHorasEvento
                                End If

                                AddEvento(rsLeitura!id_evento, rsLeitura!descricao, rsLeitura!quantidade, baseHorasEvento, inBaseINSS, inBaseFgts, inBaseIRPF, inBasePer, inBaseIns, rsLeitura!base_calculo, rsLeitura!tipo_calculo, "EF", rsLeitura!tipo, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)

                                If inconsistencia = False Then
                                    Exit Sub
                                End If

                            End If

                            If qtdHorasInformadas > 0 Then
                                baseHoras = qtdHorasInformadas
                            End If

                            ' Runs after the loan event is posted, once per loan row in the list.
                            If rsLeitura!id_evento = modEventos.EMPRESTIMO_CONSIGNADO Then
                                'atualiza o restante a ser pago no detalhe do emprestimo
                                atualizarEmprestimoDetalhe(colaborador, periodoAtual)
                                verificaAcabouEmprestimo(colaborador)
                            End If

                            If rsLeitura!id_evento = modEventos.ABONO_FERIAS Then
                                Dim encargoNaoDescontadoBaseIrrf As Double = 0

                                ' Returns two values. The first is added to baseInss here, and the
                                ' second is later subtracted from the INSS due.
                                buscaBaseINSS_Ferias(colaborador, encargoNaoDescontadoBaseIrrf, valorAbonoFerias)

                                'CARREGAMENTO DO VALOR DA BASE INSS
                                baseInss = baseInss + encargoNaoDescontadoBaseIrrf

                            End If

                        End If

                        rsLeitura.MoveNext()

                    End While

                End If
            End If

            ' Closed so the same recordset can be reopened for the DSR event lookup.
            rsLeitura.Close()

            If flagEventoDSRSV = True Then
                Dim DsrVariavelCalculo As Double = 0
                Dim baseVariavelDsr As Double = 0

                ' e.g. 500 of variable pay over 25 working days is 20 per day; times 5 Sundays
                ' gives 100. CDbl throws on non-numeric text, which rolls the run back.
                baseVariavelDsr = baseHorasExtras / CDbl(txtDiasUteis.Text)

                DsrVariavelCalculo = baseVariavelDsr * CDbl(txtDomingo.Text)

                ' The event table row supplies this event's base flags and the Cp15, Cp20 and Cp25
                ' values.
                execSql = "SELECT * FROM `evento` WHERE `id` = " & modEventos.DSR_S_VARIAVEIS

                If Modulos.classMySQL.Consultar(execSql, rsLeitura, True, True) Then
                    If rsLeitura.RecordCount > 0 Then
                        Dim Cp15 As Integer
                        ' A null column becomes 0. The three values travel in AddEvento's last
                        ' base argument slots.
                        If IsDBNull(rsLeitura!vrBcCp15) = False Then
                            Cp15 = rsLeitura!vrBcCp15
                        Else
                            Cp15 = 0
                        End If

                        Dim Cp20 As Integer
                        If IsDBNull(rsLeitura!vrBcCp20) = False Then
                            Cp20 = rsLeitura!vrBcCp20
                        Else
                            Cp20 = 0
                        End If

                        Dim Cp25 As Integer
                        If IsDBNull(rsLeitura!vrBcCp25) = False Then
                            Cp25 = rsLeitura!vrBcCp25
                        Else
                            Cp25 = 0
                        End If

                        'PADRONIZANDO O DSR NO EVENTO
                        'SE TIVER 1 DIGITO ADD 0 + DIA
                        Dim dsrAuxiliar As String
                        ' Pads the Sunday count so the quantity reads days,Sundays with two
                        ' digits, e.g. "25" and "5" become "25,05".
                        If txtDomingo.Text.Length = 1 Then
                            dsrAuxiliar = "0" & txtDomingo.Text
                        Else
                            dsrAuxiliar = txtDomingo.Text
                        End If

                        AddEvento(modEventos.DSR_S_VARIAVEIS, "D.S.R. S/Variáveis", txtDiasUteis.Text & "," & dsrAuxiliar, DsrVariavelCalculo, rsLeitura!base_inss, rsLeitura!base_fgts, rsLeitura!base_irpf, 0, 0, "Horas", "P", "EF", "P", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, Cp15, Cp20, Cp25, dataCalculo, inconsistencia)

                        If inconsistencia = False Then
                            Exit Sub
                        End If

                        ' The event table flags are compared with 1, unlike the Boolean flags used
                        ' for recorded rows.
                        If rsLeitura!base_inss = 1 Then baseInss = baseInss + DsrVariavelCalculo
                        If rsLeitura!base_fgts = 1 Then baseFgtsAnt = baseFgtsAnt + DsrVariavelCalculo
                        If rsLeitura!base_irpf = 1 Then baseIrpfAnt = baseIrpfAnt + DsrVariavelCalculo
                        If rsLeitura!base_periculosidade = 1 Then basePericulosidade = basePericulosidade + DsrVariavelCalculo

                        regFeriasSalario = regFeriasSalario + DsrVariavelCalculo
                        vltBruto = vltBruto + DsrVariavelCalculo

                    End If
                End If
                rsLeitura.Close()
            End If

            'Final do processamento dos eventos do colaborador selecionado
            mesReferencia = ""

            If periculosidade = True Then

                ' e.g. a hazard base of 3000 at 30 percent gives 900. The percentage is posted as
                ' the quantity.
                ValorPericulosidade = basePericulosidade * valorPercPericulosidade / 100

                AddEvento(codigoPericulosidade, descricaoPericulosidade, valorPercPericulosidade, ValorPericulosidade, pericuAplicadoBaseSalarioMomento, pericuAplicadoBaseHorasMomento, pericuAplicadoBaseIrpfMomento, 0, 0, baseCalculoPericulosidade, simbCalcPericulosidade, "EF", vencidoDescontado, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)

                '[TRATAMENTO DO EVENTO PERICULOSIDADE]
                If inconsistencia = False Then
                    Exit Sub
                End If

                ' Uses the flags captured when the hazard row was read, not the ones current at
                ' the end of the loop.
                If pericuAplicadoBaseSalarioMomento = True Then baseInss = baseInss + ValorPericulosidade
                If pericuAplicadoBaseHorasMomento = True Then baseFgtsAnt = baseFgtsAnt + ValorPericulosidade
                If pericuAplicadoBaseIrpfMomento = True Then baseIrpfAnt = baseIrpfAnt + ValorPericulosidade

                vltBruto = vltBruto + ValorPericulosidade
            End If

            If flagAtraso = True Then
                '[TRATAMENTO DO EVENTO ATRASO]
                Dim valorSMHora106 As Double = (ValorPericulosidade + regSalario) / quantidadeHorasTrabalhadasMes
                Dim valorSMHoras, valorSMHoraControl As Double

                ' e.g. 0.30 means 30 minutes, or 0.5 hours, about 7.05. A quantity of 1.30 means
                ' 1.5 hours, about 21.14.
                If quantidadeEvento < 1 Then
                    valorSMHoras = quantidadeEvento * 100
                    valorSMHoraControl = valorSMHoras / 60
                    AtrasoLiquido = valorSMHora106 * valorSMHoraControl

                Else
                    Dim valorSMInt As Integer = Int(quantidadeEvento)
                    Dim valorSMQtd As Double = quantidadeEvento - valorSMInt
                    valorSMHoras = valorSMQtd * 100
                    valorSMHoraControl = valorSMHoras / 60
                    Dim totalSM As Double = valorSMInt + valorSMHoraControl
                    AtrasoLiquido = valorSMHora106 * totalSM
                End If

                AddEvento(codigoEvento, descricaoEvento, quantidadeEvento, AtrasoLiquido, atrasoBase, atrasoInss, atrasoFgts, 0, 0, baseCalculoEvento, simboloCalculoEvento, "EF", tipoEvMovimentado, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)

                If inconsistencia = False Then
                    Exit Sub
                End If

                ' The lateness amount becomes a deduction and is taken out of each base whose
                ' captured flag is set.
                vltDescontos = vltDescontos + AtrasoLiquido

                If atrasoBase = True Then baseInss = baseInss - AtrasoLiquido
                If atrasoInss = True Then baseFgtsAnt = baseFgtsAnt - AtrasoLiquido
                If atrasoFgts = True Then baseIrpfAnt = baseIrpfAnt - AtrasoLiquido
                If atrasoIrrf = True Then baseDSR = baseDSR - AtrasoLiquido

            End If

            If flagFalta = True Then
                '[TRATAMENTO DO EVENTO FALTA]
                Dim SalarioFaltaMensalista As Double = (ValorPericulosidade + regSalario) / 30
                FaltaBruto = SalarioFaltaMensalista * quantidadeFalta

                If pFaltaBaseINSS = True Then baseInss = baseInss - FaltaBruto
                If pFaltaBaseFGTS = True Then baseFgtsAnt = baseFgtsAnt - FaltaBruto
                If pFaltaBaseIRRF = True Then baseIrpfAnt = baseIrpfAnt - FaltaBruto

                vltDescontos = vltDescontos + FaltaBruto

                AddEvento(codigoFalta, descricaoFalta, quantidadeFalta, FaltaBruto, pFaltaBaseINSS, pFaltaBaseFGTS, pFaltaBaseIRRF, 0, 0, baseCalculoFalta, simboloCalculoFalta, "EF", tipoFalta, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)

                If inconsistencia = False Then
                    Exit Sub
                End If
            End If

            If repouso_remunerado = True Then
                Dim valorRepouso As Double = 0
                Dim valorDsrRepouso As Double = 0

                ' Sundays less holidays over working days, e.g. (5 - 0) / 25 = 0.2; with a DSR
                ' base of 1000 the rest pays 200.
                valorDsrRepouso = (repousoDomingo - qtdeFeriado) / repousoDiasUteis
                valorRepouso = baseDSR * valorDsrRepouso

                AddEvento(codigo_repouso, descricao_repouso, quantidade_repouso, valorRepouso, aplicaDsrRepouso, aplicaDsrRepousoHoras, aplicaDsrRepousoIrpfMomento, 0, 0, base_calculo, simbolo_calculo, "EF", tipo_repouso, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)

                If inconsistencia = False Then
                    Exit Sub
                End If

                If aplicaDsrRepouso Then baseInss = baseInss + valorRepouso
                If aplicaDsrRepousoHoras Then baseFgtsAnt = baseFgtsAnt + valorRepouso
                If aplicaDsrRepousoIrpfMomento Then baseIrpfAnt = baseIrpfAnt + valorRepouso

                regFeriasSalario = regFeriasSalario + valorRepouso

                'SOMA AUTOMATICAMENTE NO BRUTO
                vltBruto = vltBruto + valorRepouso

            End If

            '[ATUALIZAR TABELA FOLHA SESSAO INSS]
            valorTotalRendimento = baseInss

            ' valorTotalRendimento keeps the uncapped base for the encargos report. A base of 9000
            ' with a ceiling of 7000 records 7000 here and 9000 there.
            If baseInss > tetoINSS Then
                baseInss = tetoINSS
            End If

            'Atualizando o valor do INSS apurado na tabela de folha
            atualizarFolhaINSS(colaborador, periodoAtual, baseInss)

            If tipoColaborador = 1 Then

                ' Flat 11 percent of the capped base, e.g. 5000 gives 550. The INSS then reduces
                ' the IRPF base.
                valor_inss = (baseInss * 11) / 100

                baseIrpfAnt = baseIrpfAnt - valor_inss

                If valor_inss > 0 Then
                    '[INICIO TRATAMENTO EVENTO INSS]
                    AddEvento(modEventos.INSS, "INSS", perc_inss, valor_inss, 0, 0, 1, 0, 0, "Pró-Labore", "P", "EI", "D", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    '[TRATAMENTO DO EVENTO INSS]
                    If inconsistencia = False Then
                        Exit Sub
                    End If
                End If

                vltDescontos = vltDescontos + valor_inss

            Else

                ' The amount comes from the period's table for the capped base. A False flag ends
                ' the run.
                valor_inss = BuscaINSS(baseInss, periodoAtual, colaborador, inconsistencia)
                If inconsistencia = False Then
                    Exit Sub
                End If

                'desconsiderando o valor recolhido na feria dentro do calculo INSS
                If valorAbonoFerias > 0 Then
                    ' The INSS already paid with vacation is taken off, e.g. 500 less 120 gives
                    ' 380.
                    valor_inss = valor_inss - valorAbonoFerias
                End If

                ' INSS is subtracted from the IRPF base before the IRRF lookup below, so this
                ' order must stay.
                baseIrpfAnt = baseIrpfAnt - valor_inss

                ' A zero or negative amount posts no event, but it is still added to vltDescontos
                ' below.
                If valor_inss > 0 Then
                    '[TRATAMENTO EVENTO INSS]
                    AddEvento(modEventos.INSS, "INSS", perc_inss, valor_inss, 0, 0, 1, 0, 0, "Salário Base", "P", "EI", "D", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)
                    If inconsistencia = False Then
                        Exit Sub
                    End If
                End If

                'SEMPRE SOMA NO DESCONTO DO CONTRA CHEQUE
                vltDescontos = vltDescontos + valor_inss

            End If

            ' The IRRF outputs are reset per employee before the lookups fill them.
            iRRFFinalSoPropLucro = 0
            qtdDpdFilho = 0
            valorDeducaoMomento = 0
            valorIrrfPPR = 0

            'BASE IRPF SOMADA A BASE IRRF PPR
            baseIRRF = baseIrpfAnt + baseIrrfPPR

            'ATUALIZACAO DOS VALORES DA FOLHA
            atualizarFolhaIrpf(colaborador, periodoAtual, baseIRRF)

            ' Uses the IRPF base without profit sharing and returns the percentage. The two
            ' variables passed after True are handed on to BuscaIRPF for the combined base.
            percIrrf = BuscaIRPF_comPensao(baseIrpfAnt, colaborador, True, iRRFFinalSoPropLucro, qtdDpdFilho)
            ' valorDeducao is not a local. It is copied right after the lookup and before the
            ' profit-sharing lookups run, so the ordinary deduction used below is the value it
            ' held at this point.
            valorDeducaoMomento = valorDeducao

            ' Profit sharing uses its own percentage and deduction, e.g. 10000 at 15 percent less
            ' 500 gives 1000, added to the ordinary tax.
            If baseIrrfPPR > 0 Then
                regIRPF = 1
                percIrrfPPR = BuscaIRPF_PPR(baseIrrfPPR)
                irrfPPRFinal = (baseIrrfPPR * (percIrrfPPR / 100)) - valorDeducao_ppr

                ' Looks up the combined base. A positive result replaces the percentage shown on
                ' the IRRF event.
                valorIrrfPPR = BuscaIRPF(baseIRRF, colaborador, False, periodoAtual, inconsistencia, iRRFFinalSoPropLucro, qtdDpdFilho)
            End If

            ' And binds tighter than Or, so either the ordinary tax or the profit-sharing tax
            ' alone is enough to enter.
            If percIrrf > 0 And baseIrpfAnt > 0 Or percIrrfPPR > 0 And irrfPPRFinal > 0 Then
                '[INICIO BUSCA ENCONTRA BASE IRRF CALCULADA]
                irrfFinal = ((baseIrpfAnt * (percIrrf / 100)) - valorDeducaoMomento)
                irrfFinal = irrfFinal + irrfPPRFinal
                If valorIrrfPPR > 0 Then percIrrf = valorIrrfPPR

                ' Tax of 10 or less is not posted and not added to the deductions. A value of
                ' exactly 10 is also zeroed further down.
                If irrfFinal > 10 Then
                    '[INICIO O TRATAMENTO DO EVENTO DE IRRF]
                    AddEvento(modEventos.IRRF, "IRPF", percIrrf, irrfFinal, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "D", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)

                    If inconsistencia = False Then
                        Exit Sub
                    End If

                    ' Only a posted IRRF adds to deductions.
                    vltDescontos = vltDescontos + irrfFinal
                End If

            End If

            'CALCULO DA PENSAO ALIMENTICIA
            If pensao = True Then
                Dim basePensao As Double
                ' Uses the same threshold as the IRRF posting, so only a posted tax reduces the
                ' alimony base.
                If irrfFinal > 10 Then
                    basePensao = vltBruto - (irrfFinal + valor_inss + valorAdiantamentoSalarial)
                Else
                    basePensao = vltBruto - (valor_inss + valorAdiantamentoSalarial)
                End If

                ' e.g. a gross of 4000 less IRRF 300 and INSS 400 leaves 3300; at 30 percent the
                ' alimony is 990.
                valorPensao = basePensao * valor_pensao / 100
                AddEvento(codigo_pensao, descricao_pensao, quantidade_pensao, valorPensao, 0, 0, 0, 0, 0, base_calculo_pensao, simbolo_calculo_pensao, "EF", tipo_pensao, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, outBaseFGTS, outBaseIRPF, outBaseINSS, dataCalculo, inconsistencia)

                If inconsistencia = False Then
                    Exit Sub
                End If

                vltDescontos = vltDescontos + valorPensao
            End If

            'FGTS
            percFgts = 8

            ' FGTS is 8 percent of the FGTS base, e.g. 3000 gives 240. It posts with tipo "N", so
            ' it enters neither gross nor deductions. A base of zero or less skips the event and
            ' the report, and regFGTS stays 0 for the totals.
            If percFgts > 0 And baseFgtsAnt > 0 Then
                atualizarFolhaFgts(colaborador, periodoAtual, baseFgtsAnt)

                '[INICIO TRATAMENTO EVENTO FGTS]
                regFGTS = baseFgtsAnt * (percFgts / 100)
                AddEvento(modEventos.FGTS, "FGTS", percFgts, regFGTS, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "N", colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, 0, 0, 0, dataCalculo, inconsistencia)

                If inconsistencia = False Then
                    Exit Sub
                End If

                ' The FGTS report row is written only after its event posted, and it has its own
                ' failure check.
                AddRelFGTS(percFgts, baseFgtsAnt, regFGTS, colaborador, periodoAtual, mesAno, inconsistencia)

                If inconsistencia = False Then
                    Exit Sub
                End If
            End If

            'SE O IRPF FOR MENOR OU IGUAL A 10 DEVE SER ZERADO
            If irrfFinal <= 10 Then
                irrfFinal = 0
            End If

            ' Totals are written after IRRF at or below the threshold is zeroed. AtrasoLiquido
            ' carries lateness only; absence is not part of it.
            addFolhaTotal(colaborador, periodoAtual, vltBruto, valorAdiantamentoSalarial, valor_inss, irrfFinal, baseIRRF, baseInss, regFGTS, baseFgtsAnt, AtrasoLiquido, inconsistencia, qtdHorasGastasMes)

            If inconsistencia = False Then
                Exit Sub
            End If

            '[EVENTO PARA COMPENSACAO ARREDONDAMENTO]
            If arredonda = "S" Then
                ' Net before rounding. The gross and deductions are passed too, so the helper sees
                ' all three.
                valorArredondamento = vltBruto - vltDescontos
                salvarEventoArredondamento(vltBruto, vltDescontos, colaborador, periodoAtual, mesAno, arquivoS1220, mesReferencia, dataCalculo, valorArredondamento, inconsistencia)
            End If

            '[INICIO DA MONTAGEM DOS RELATORIOS E GRAVACAO AS TABELAS]
            mesCorreto = CInt(Mid(txtMesAno.Text, 1, 2))
            ' Month and year are parsed again from the same text for the reports and provisions.
            anoCorreto = CInt(Mid(txtMesAno.Text, 3, 4))
            valorLiquido = 0
            mesPagamentoRef = BuscaMes(mesCorreto, anoCorreto)

            ' Read back after every event for this employee, including any rounding event, has
            ' been written.
            valorLiquido = buscarValorLiquido(colaborador, periodoAtual)

            'liquido
            AddRelLiquido(colaborador, mesAno, mesPagamentoRef, periodoAtual, valorLiquido)
            'IRPF
            AddRelIRPF(colaborador, mesAno, mesPagamento, baseIrpfAnt, valorTotalAbatimento, qtdeFilho, baseSalarioFamilia, percIrrf, valorDeducao, irrfFinal, periodoAtual, dataCalculo, 0)

            ' The 13th-salary provision receives only regSalario, while the vacation provision
            ' below also gets the variable pay in regFeriasSalario.
            prepararProvissao13Salario(colaborador, mesCorreto, anoCorreto, dataEncargos13, periodoAtual, regSalario)

            'provisao de encargos de feria
            prepararProvissaoFerias(colaborador, mesAno, regSalario, regFeriasSalario, mesCorreto, anoCorreto, dataEncargos13, periodoAtual)

            'encargos inss
            AddRelEncargosINSS(colaborador, mesAno, baseInss, valorTotalRendimento, 0.0, valorSalarioFamilia, perc_inss, valor_inss, id_faixa, periodoAtual, 0.0)
            'encargos fgts
            prepararEncargosEmpresa(colaborador, mesAno, baseFgtsAnt, valorSalarioFamilia, regFGTS, periodoAtual)

            'GRAVAR OS ENCARGOS PARA ENVIO DO eSOCIAL
            Dim rsEventosEsocial As ADODB.Recordset
            ' Queues an eSocial S-1200 row for this employee inside the same transaction, so a
            ' rollback removes it too.
            rsEventosEsocial = New ADODB.Recordset
            Dim idEventosEsocial As Integer = 0
            Dim execEventosEsocial As String = String.Empty
            Dim nomeEvtEsocial As String = String.Empty

            ' Max over an empty table yields NULL. Reading it throws, the Catch sets 0, and
            ' numbering starts at 1. The query runs for each employee, so ids follow one another
            ' within the run.
            execEventosEsocial = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
            Modulos.classMySQL.Consultar(execEventosEsocial, rsEventosEsocial, True, True)
            If rsEventosEsocial.RecordCount > 0 Then
                Try
                    idEventosEsocial = rsEventosEsocial!id
                Catch ex As Exception
                    idEventosEsocial = 0
                End Try
            End If
            If Not rsEventosEsocial Is Nothing Then rsEventosEsocial.Close()

            ' Any exception while reading the name or inserting the row is caught and dropped. The
            ' employee's payroll stays in the transaction and is committed without a queue row.
            Try
                ' Reuses rsLeitura, closed after the DSR step, and closes it again afterwards.
                execEventosEsocial = "Select * from colaborador where id = '" & colaborador & "' "
                If Modulos.classMySQL.Consultar(execEventosEsocial, rsLeitura, True, True) Then
                    If rsLeitura.RecordCount > 0 Then
                        nomeEvtEsocial = IIf(IsDBNull(rsLeitura!nome), "", rsLeitura!nome)
                    End If
                End If
                If Not rsLeitura Is Nothing Then rsLeitura.Close()

                idEventosEsocial += 1
                execEventosEsocial = "insert into eventosEsocial ("
                execEventosEsocial = execEventosEsocial & "id, evento, status, data, id_empresa, pkey, identificador, info_complementar) Values ("
                execEventosEsocial = execEventosEsocial & idEventosEsocial & ", "
                ' Single quotes in the name are doubled so the text stays one SQL literal.
                execEventosEsocial = execEventosEsocial & "'S-1200 - Remuneração de Trabalhador vinculado ao Regime Geral de Previd. Social - " & Replace(nomeEvtEsocial, "'", "''") & "', "
                execEventosEsocial = execEventosEsocial & "'" & ModPrincipal.eSocialPendenteEnvio & "', "
                execEventosEsocial = execEventosEsocial & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                execEventosEsocial = execEventosEsocial & ModPrincipal.getEmpresa() & ", "
                execEventosEsocial = execEventosEsocial & "'" & ModPrincipal.GetGUID() & "', "
                ' The identifier stores the employee id as a whole number.
                execEventosEsocial = execEventosEsocial & "'" & CLng(colaborador) & "', "
                execEventosEsocial = execEventosEsocial & "'MENSAL') "

                Modulos.classMySQL.Executar(execEventosEsocial, True, True, 0)
            Catch ex As Exception
            End Try
        Next
            ' Reached only after every checked employee finished without an early exit.
            blnConcluido = True
        Finally
            ' Any way out before this point, an Exit Sub or an exception, undoes the run.
            If blnConcluido = False Then
                ' Closes the recordset if it is still open, before the rollback runs.
                If Not rsLeitura Is Nothing AndAlso rsLeitura.State = ADODB.ObjectStateEnum.adStateOpen Then rsLeitura.Close()
                Modulos.classMySQL.Executar("ROLLBACK;", True, True, 0)
            End If
        End Try

        ' Reached only on a complete pass. Both an Exit Sub and an exception leave the method
        ' through the Finally before this line.
        Modulos.classMySQL.Executar("COMMIT;", True, True, 0)

        ' The summary, order update and audit trail run once per run, after the commit, outside
        ' the transaction.
        prepararResumo(mesAno, periodoAtual)

        atualizaTabelaOrdensCurso()

        modLocal.GravaRastreamentoFolha("Calculo Folha - Geração dos Recibos referente ao mês :  " & mesAno, periodoAtual, mesAno)

    End Sub

End Class
