' Calculates the monthly CLT payroll for each employee checked in lvColaborador. It books payslip
' lines through AddEvento and records, with salvaMemoria and salvaMemoriaFormula, how each amount
' feeds the INSS, FGTS, IRRF, pension and other bases. For each employee the order is fixed: the
' base salary, then one pass over the colaborador_evento rows that books simple events and
' captures those needing month totals, then the captured events, then salário família, INSS, IRRF,
' pension, FGTS, net pay and reports. These steps share the running totals, so each must follow
' every step that feeds it. One MySQL transaction covers the whole run.
Imports System.Data.OleDb
Imports Modulos, System.Math, Modulos.ModPrincipal
Imports ADODB
Imports GemBox.Spreadsheet
Imports Apoio.UI

Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form


    '************************************************************ CLT ************************************************************

#Region "Processar Folha CLT"
    ''' <summary>
    ''' Everything comes from the form: txtMesAno for the period, txtDataPagamento, txtDiasUteis and
    ''' txtDomingo for the dates and day counts, chkEventoConvenio and the checked rows of
    ''' lvColaborador. When VerificarCampos rejects the input, the procedure only shows the message
    ''' in msg and writes nothing itself.
    ''' </summary>
    Private Sub ProcessarFolhaRio()

        ' Passed to VerificarCampos and shown in the final Else branch; the success path never
        ' reads it.
        Dim msg As String = ""
        ' One recordset object serves the event rows, the DSR event configuration and the
        ' employee-name lookup in turn. Each use closes it before the next query, and the Finally
        ' block closes it if an exit left it open.
        Dim REGRecordsetConfig As Recordset
        Dim Sql As String
        ' Period key as an Integer in year-then-month order, used to filter ano_mes and passed to
        ' every save. MesAno holds the same period as MM/AAAA text for event and report rows.
        Dim mesAnoPagamento As Integer
        Dim MesAno As String
        Dim intSalarioBase As Integer
        Dim mesReferencia As String
        Dim Sucesso As Boolean
        Dim configArredondamento As String
        Dim TetoINSS As Double
        Dim strInsert As String

        ' These variables and the ones above live for the whole run, outside the employee loop, so
        ' a value set for one employee stays in place for the next until it is reassigned. The
        ' per-employee variables are declared inside the loop and restart from their initializers
        ' each time.
        Dim baseDiasMes As Double
        Dim horasTrabalhadasMes As Double
        Dim baseAnuenio As Double
        Dim configuracaoAbonoPagoFolha As Integer
        Dim colaboradorAfastadoINSS As Boolean
        Dim DataAdimissao As Date
        Dim DiasTrabalhadas As Integer
        Dim eventoRubica As String
        Dim eventoCodRubrica As String
        Dim eventoBaseVlrHora As String
        Dim ValorMinimo As Double
        Dim ValorAbonoInsalubirdade As Double
        Dim lgProximoRecalculo As Boolean
        Dim diasValeTransporte As Double
        Dim percentualAnuenio As Double
        Dim anosServico As Integer
        Dim percentualTotalAnuenio As Double
        Dim valorAdicionalNoturno As Double
        Dim valorHoraNoturna As Double
        Dim ValorBasePlanoAssistencia As Double
        Dim ValorBasePlanoAssistenciaDep As Double
        Dim ValorBasePlanoAssistenciaAgregado As Double
        Dim valorHoraAdicional As Double
        Dim valorHoraExtra As Double

        ' VerificarCampos gates the run. On False nothing below runs except the message box at the
        ' end, so no transaction is opened.
        If VerificarCampos(msg) Then

            REGRecordsetConfig = New Recordset

            ' txtMesAno is read as two month digits followed by four year digits. Putting the year
            ' first gives a six-digit Integer that orders by year and then month, which is the
            ' form the event query compares with ano_mes.
            mesAnoPagamento = CInt(Mid(Me.txtMesAno.Text, 3, 4) & Mid(Me.txtMesAno.Text, 1, 2))
            MesAno = Mid(Me.txtMesAno.Text, 1, 2) & "/" & Mid(Me.txtMesAno.Text, 3, 4)
            mesReferencia = ""

            ' Nearly every save in the loop reuses Sucesso as its result flag and tests it right
            ' after the call. A False result leaves the procedure through Exit Sub.
            Sucesso = False

            ' Opened once for the whole run. Nothing between here and the COMMIT after the loop is
            ' committed per employee, and leaving before the COMMIT rolls the transaction back.
            strInsert = "START TRANSACTION;"
            classMySQL.Executar(strInsert, True, True, 0)
            ' Becomes True only after the COMMIT is sent. The Finally block reads it to tell a
            ' completed run from an Exit Sub or an exception, and in those cases closes the
            ' recordset and rolls back.
            Dim transacaoConcluida As Boolean = False
            Try

            ' configuração de arredondamento do líquido
            configArredondamento = classPrincipal.GetConfig("calcular.arredondamento", Nothing, "", "")

            ' buscando o teto INSS
            buscaTetoINSS(TetoINSS)

            ' Employees are processed one at a time, in the order of the checked rows. Column 0 is
            ' the id, columns 6 and 7 fill PISReg and codReg, and column 8 is the
            ' transport-voucher option, where "S" means the employee opted in.
            For Each item As ListViewItem In lvColaborador.CheckedItems

                Dim idColaborador As Double = CDbl(item.SubItems(0).Text)
                Dim PISReg As String = item.SubItems(6).Text
                Dim codReg As Integer = CInt(item.SubItems(7).Text)
                Dim optanteValeTransporte As String = item.SubItems(8).Text

                ' These accumulators are declared inside the loop, so they restart at 0 for each
                ' employee. totalBasePIS ends in AddRelPIS, totalBaseRepousoRemunerado in the
                ' repouso calculation, TotalBaseFeriasCalculada in prepararProvissaoFerias and
                ' totalBaseDSRVariaveis in the DSR step.
                Dim totalBasePIS As Double = 0
                Dim totalBaseDSRVariaveis As Double = 0
                Dim totalBaseRepousoRemunerado As Double = 0
                Dim TotalBaseFeriasCalculada As Double = 0
                ' The DSR flags kept as numbers. Once the event loop stores a flag back into them
                ' they hold 0 or -1, and they are passed to most AddEvento calls of this employee.
                Dim baseINSSDSR As Double = 0
                Dim baseFGTSDSR As Double = 0
                Dim baseIRSDSR As Double = 0
                Dim ValorPericulosidade As Double = 0
                Dim ValorEventoAbonoPagoFolha As Double = 0
                Dim ValorRefIRPF As Double = 0
                Dim descontoAdiant As Double = 0
                Dim ValorAtraso As Double = 0
                Dim baseCalculoHoraExtra As Double = 0
                Dim maternidade As Boolean = False
                Dim baseAdicionalNoturno As Double = 0
                Dim totalBasePericulosidade As Double = 0
                ' ValorTotalInssFerias takes the value of an INSS_FERIAS row. ValorTotalFerias and
                ' valorEventoInssEventoFerias are assigned nowhere in this procedure and only
                ' reach verifica_evento_ferias. All three are read in the férias encargos step
                ' near the end.
                Dim ValorTotalInssFerias As Double = 0
                Dim ValorTotalFerias As Double = 0
                Dim valorEventoInssEventoFerias As Double = 0

                ' Dados Eventos CalculoAtraso 
                Dim intEventoAtraso As Integer = 0
                ' Capture slots for the event types that the event loop only records and the
                ' post-loop blocks compute. Each group keeps the row's id, description, quantity,
                ' base, calculation type and type, plus its own copy of the base flags, because
                ' every later row overwrites the shared baseXEvento flags.
                Dim eventoNomeAtraso As String = ""
                Dim eventoQuantidadeAtraso As Double = 0
                Dim eventoBaseCalculoAtraso As String = ""
                Dim eventoTipoCalculoAtraso As String = ""
                Dim eventoTipoAtraso As String = ""
                Dim atraso As Boolean = False
                Dim baseINSSAtraso As Boolean = False
                Dim baseFGTSAtraso As Boolean = False
                Dim baseIRSAtraso As Boolean = False
                Dim baseRepousoAtraso As Boolean = False
                Dim baseFeriasAtraso As Boolean = False

                Dim baseValeTransporte As Double = 0

                ' Dados Eventos Desconto Suspensao
                Dim intEventoDesSuspensao As Integer = 0
                Dim eventoNomeDesSuspensao As String = ""
                Dim eventoQuantidadeDesSuspensao As Double = 0
                Dim eventoBaseDesSuspensao As String = ""
                Dim eventoTipoCalculoDesSuspensao As String = ""
                Dim eventoRefDesSuspensao As String = ""
                Dim baseDSRDesSuspensao As Boolean = False
                Dim baseINSSDesSuspensao As Boolean = False
                Dim baseFGTSDesSuspensao As Boolean = False
                Dim baseIRSDesSuspensao As Boolean = False
                Dim baseHoraExtraDesSuspensao As Boolean = False
                Dim baseRepousoDesSuspensao As Boolean = False
                Dim descontoSuspensao As Boolean = False
                Dim eventoValorDesSuspensao As Double = 0
                Dim eventoTipoDesSuspensao As String = ""
                Dim baseFeriasDesSuspensao As Boolean = False

                ' Dados Salario Mensalista Afastado Pago
                Dim intRefSalarioMensalistaAfastadoPago As Integer = 0
                Dim eventoNomeSalarioMensalistaAfastadoPago As String = ""
                Dim eventoCalculoSalarioMensalistaAfastadoPago As Double = 0
                Dim eventoBaseSalarioMensalistaAfastadoPago As String = ""
                Dim eventoTipoCalculoSalarioMensalistaAfastadoPago As String = ""
                Dim eventoTipoSalarioMensalistaAfastadoPago As String = ""
                Dim pagamentoSalarioMensalistaAfastadoPago As Boolean = False
                Dim baseINSSSalarioMensalistaAfastadoPago As Boolean = False
                Dim baseFGTSSalarioMensalistaAfastadoPago As Boolean = False
                Dim baseIRSSalarioMensalistaAfastadoPago As Boolean = False
                Dim baseRepousoSalarioMensalistaAfastadoPago As Boolean = False
                Dim basePericulosidadeSalarioMensalistaAfastadoPago As Boolean = False

                ' Dados Eventos Faltas
                Dim intEventofaltas As Integer = 0
                Dim eventoNomefaltas As String = ""
                Dim eventoQuantidadefaltas As Double = 0
                Dim eventoBaseCalculofaltas As String = ""
                Dim eventoTipoCalculofaltas As String = ""
                Dim eventoValorfaltas As Double = 0
                Dim eventoTipofaltas As String = ""
                Dim todasFaltas As Boolean = False
                Dim baseINSSfaltas As Boolean = False
                Dim baseFGTSfaltas As Boolean = False
                Dim baseIRSfaltas As Boolean = False
                Dim baseFeriasfaltas As Boolean = False

                ' Dados Eventos CalculoPensao 
                Dim intEventoPensao As Integer = 0
                Dim eventoNomePensao As String = ""
                Dim eventoCalculoPensao As Double = 0
                Dim eventoBaseCalculoPensao As String = ""
                Dim eventoTipoCalculoPensao As String = ""
                Dim eventoQuantidadePensao As Double = 0
                Dim eventoTipoPensao As String = ""
                Dim pagamentoPensao As Boolean = False

                ' Dados Eventos Periculosidade
                Dim intEventoPericulosidade As Integer = 0
                Dim eventoNomePericulosidade As String = ""
                Dim eventoQuantidadePericulosidade As Double = 0
                Dim eventoBasePericulosidade As String = ""
                Dim eventoTipoCalculoPericulosidade As String = ""
                Dim eventoCalculoPericulosidade As Double = 0
                Dim eventoTipoPericulosidade As String = ""
                Dim pagamentoPericulosidade As Boolean = False
                Dim baseINSSPericulosidade As Boolean = False
                Dim baseFGTSPericulosidade As Boolean = False
                Dim baseIRSPericulosidade As Boolean = False
                Dim baseFeriasPericulosidade As Boolean = False

                ' Dados Eventos Adicional Noturno
                Dim intEventoAdNoturno As Integer = 0
                Dim eventoNomeAdNoturno As String = ""
                Dim eventoQuantidadeAdNoturno As Double = 0
                Dim eventoBaseAdNoturno As String = ""
                Dim eventoTipoCalculoAdNoturno As String = ""
                Dim eventoValorAdNoturno As Double = 0
                Dim eventoTipoAdNoturno As String = ""
                Dim calculoAdicionalNoturno As Boolean = False
                Dim baseINSSAdNoturno As Boolean = False
                Dim baseFGTSAdNoturno As Boolean = False
                Dim baseIRSAdNoturno As Boolean = False
                Dim baseFeriasAdNoturno As Boolean = False

                ' Dados Eventos Repouso Remunerado
                Dim intEventoRepousoRemunerado As Integer = 0
                Dim eventoNomeRepousoRemunerado As String = ""
                Dim eventoQuantidadeRepousoRemunerado As Double = 0
                Dim eventoBaseRepousoRemunerado As String = ""
                Dim eventoTipoCalculoRepousoRemunerado As String = ""
                Dim eventoTipoRepousoRemunerado As String = ""
                Dim pagamentoRepousoRemunerado As Boolean = False
                Dim baseINSSRepousoRemunerado As Boolean = False
                Dim baseFGTSRepousoRemunerado As Boolean = False
                Dim baseIRSRepousoRemunerado As Boolean = False
                ' These stay 0 unless a repouso row is found, in which case the event loop fills
                ' them from txtDiasUteis and txtDomingo.
                Dim totalDiasUteis As Double = 0
                Dim totalDiasNoDomingo As Double = 0
                Dim baseFeriasRepousoRemunerado As Boolean = False
                Dim pagamentoDSRVariaves As Boolean = False

                ' Dados Eventos Hora Extra 50
                Dim intEventoHoraExtra As Integer = 0
                Dim eventoNomeHoraExtra As String = ""
                Dim eventoQuantidadeHoraExtra As Double = 0
                Dim eventoBaseHoraExtra As String = ""
                Dim eventoTipoCalculoHoraExtra As String = ""
                Dim eventoTipoHoraExtra As String = ""
                Dim pagamentoHoraExtra As Boolean = False
                Dim baseINSSHoraExtra As Boolean = False
                Dim baseFGTSHoraExtra As Boolean = False
                Dim baseIRSHoraExtra As Boolean = False
                Dim baseFeriasHoraExtra As Boolean = False

                ' Dados Eventos Hora Extra 100
                Dim intEventoHoraExtra100 As Integer = 0
                Dim eventoNomeHoraExtra100 As String = ""
                Dim eventoQuantidadeHoraExtra100 As Double = 0
                Dim eventoBaseHoraExtra100 As String = ""
                Dim eventoTipoCalculoHoraExtra100 As String = ""
                Dim eventoTipoHoraExtra100 As String = ""
                Dim pagamentoHoraExtra100 As Boolean = False
                Dim baseINSSHoraExtra100 As Boolean = False
                Dim baseFGTSHoraExtra100 As Boolean = False
                Dim baseIRSHoraExtra100 As Boolean = False
                Dim baseFeriasHoraExtra100 As Boolean = False

                ' Dados Eventos CalculoAbono 
                Dim intRefAbono As Integer = 0
                Dim eventoNomeAbono As String = ""
                Dim eventoQuantidadeAbono As Double = 0
                Dim valorAbonoFixo As Double = 0
                Dim eventoBaseCalculoAbono As String = ""
                Dim eventoTipoCalculoAbono As String = ""
                Dim eventoTipoAbono As String = ""
                Dim abono As Boolean = False
                Dim baseINSSAbono As Boolean = False
                Dim baseFGTSAbono As Boolean = False
                Dim baseIRSAbono As Boolean = False
                Dim baseRepousoAbono As Boolean = False
                Dim baseFeriasAbono As Boolean = False

                ' colaboradorAfastadoINSS is assigned nowhere else in the procedure, so its value
                ' for this employee is whatever this call leaves. It chooses between the auxílio
                ' path and the salary path below, and later rules out abono and salário família.
                VerificarColaboradorINSS(idColaborador, colaboradorAfastadoINSS)

                ' intSalarioBase is only passed to this call and to the AddEvento calls, so
                ' whatever this call leaves in it is what every event of the employee carries.
                buscarValorArquivoS1220(mesAnoPagamento, intSalarioBase, idColaborador)

                ' Called before anything is saved for this employee and period, with the same
                ' period and employee keys that the report writers at the end use.
                limparRegistrosRelatorios(mesAnoPagamento, idColaborador)

                ' inicilizacao variaveis que buscaram o ultimo salario no cadastro de colaborador
                Dim valorSalario As Double = 0
                Dim valorHora As Double = 0
                Dim horasTrabalhadas As Double = 0
                Dim tipoCalculoSalario As String = ""
                Dim totalBaseSalarioFamilia As Double = 0
                Dim totalRendimentos As Double = 0
                Dim salarioProvisao13 As Double = 0

                ' busca o salario do colaborador
                BuscaSalario(idColaborador, valorSalario, valorHora, horasTrabalhadas, DataAdimissao, tipoCalculoSalario)
                ' Every memory entry and formula line for the base salary uses SALARIO_BASE as its
                ' source event id.
                Dim intRefSalarioMensalista As Integer = modEventos.SALARIO_BASE
                ' A rounded copy taken right after BuscaSalario, before
                ' AturalizacaoHorasTrabalhado and before the INSS-leave branch can set
                ' valorSalario to 0. This is the figure handed to prepararProvissao13Salario at
                ' the end.
                salarioProvisao13 = Math.Round(valorSalario, 2)

                ' Salvando base do Colaborador
                Dim dataPagamento As String = Format(txtDataPagamento.Value, "yyyy-MM-dd")
                ' The employee's main payroll row is written before any event, so a failure here
                ' leaves the procedure before any event of this employee is booked.
                SalvaDadosPrincipaisFolha(mesAnoPagamento, idColaborador, dataPagamento, valorSalario, Sucesso)
                If Not Sucesso Then Exit Sub

                ' Captured before the INSS-leave branch, so it keeps the salary even when that
                ' branch sets valorSalario to 0; the transport-voucher block takes 6% of it. The
                ' salary is recorded as a base of VALE_TRANSPORTE, ABONO and ADICIONAL_NOTURNO_20
                ' for every employee, on leave or not.
                baseValeTransporte = valorSalario
                salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.VALE_TRANSPORTE, valorSalario, Sucesso)
                If Not Sucesso Then Exit Sub

                ' Start of the anuênio base. Only the percentage formula in the abono block reads
                ' it.
                baseAnuenio = valorSalario
                salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.ABONO, valorSalario, Sucesso)
                If Not Sucesso Then Exit Sub

                ' Start of the night-premium base. The abono and periculosidade blocks add their
                ' amounts to it before calcularAdicionalNoturno reads it.
                baseAdicionalNoturno = valorSalario
                salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.ADICIONAL_NOTURNO_20, valorSalario, Sucesso)
                If Not Sucesso Then Exit Sub

                ' totalBaseReceber and totalBaseDescontar give the net pay, while totalBaseINSS,
                ' totalBaseFGTS and totalBaseIRPF are the contribution and tax bases. Every later
                ' block adds to or subtracts from them, which is why INSS, IRRF and FGTS are
                ' computed last.
                Dim totalBaseReceber As Double = 0
                Dim totalBaseDescontar As Double = 0
                Dim baseHoraEvento As Double = 0
                Dim totalBaseINSS As Double = 0
                Dim totalBaseFGTS As Double = 0
                Dim totalBaseIRPF As Double = 0

                ' The memory entries above were written with valorSalario as BuscaSalario left it.
                ' From here on, the salary, hour value and hour count are whatever this call
                ' leaves in those three variables.
                AturalizacaoHorasTrabalhado(idColaborador, mesAnoPagamento, valorHora, horasTrabalhadas, valorSalario)

                ' fazendo pagamento do auxilio Doença
                If colaboradorAfastadoINSS = True Then
                    'auxilio doença
                    AddEvento(modEventos.AUXILIO_DOENCA_SUPERIOR_15_DIAS, "Auxílio Doença superior a 15 dias", horasTrabalhadas, valorSalario, 0, 0, 0, 0, 0, "Salário Base", "V", "EI", "P", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub
                    ' Under INSS leave the benefit is booked once as an earning and once as a
                    ' discount of the same amount. Both totals rise by the salary and the net is
                    ' unchanged: 2000 in and 2000 out leaves 0.
                    totalBaseReceber += valorSalario

                    AddEvento(modEventos.ESTORNO_AUXILIO_DOENCA_SUPERIOR_15_DIAS, "Estorno Auxílio Doença superior a 15 dias", horasTrabalhadas, valorSalario, 0, 0, 0, 0, 0, "Salário Base", "V", "EI", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseDescontar += valorSalario
                    ' With the salary zeroed, every later figure built from valorSalario comes out
                    ' as 0 for this employee, such as Salário Base percentage events, faltas and
                    ' suspensão. This path adds nothing to the INSS, FGTS or IRRF totals.
                    valorSalario = 0
                Else

                    ' Salvando o Valor da Base calculada do mensalista
                    eventoBaseVlrHora = ""

                    ' DIA uses DiasTrabalhadas as the event quantity and as baseDiasMes. Any other
                    ' value uses horasTrabalhadas and also saves a formula line, e.g. 220 *
                    ' 10.00000 = 2200.00, with the hour value truncated to five decimals.
                    If tipoCalculoSalario = "DIA" Then
                        AddEvento(intRefSalarioMensalista, "Salário Base Mensalista", DiasTrabalhadas, valorSalario, 1, 1, 1, 1, 0, "Salário Base", "V", "EI", "P", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                        eventoBaseVlrHora = "Salário Base Mensalista"
                        If Not Sucesso Then Exit Sub
                        baseDiasMes = DiasTrabalhadas
                    Else
                        AddEvento(intRefSalarioMensalista, "Salário Base Mensalista", horasTrabalhadas, valorSalario, 1, 1, 1, 1, 0, "Salário Base", "V", "EI", "P", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                        eventoBaseVlrHora = "Salário Base Mensalista"
                        If Not Sucesso Then Exit Sub

                        baseDiasMes = horasTrabalhadas
                        eventoRubica = "   - Fórmula Cálculo : (Horas Lançadas * Valor Hora)"
                        eventoCodRubrica = "   - Fórmula Cálculo : " & horasTrabalhadas & " * " & ModPrincipal.Truncate(valorHora, 5) & " = " & Format(valorSalario, "Standard")
                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, intRefSalarioMensalista, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    ' From here the salary is added to each running base and, through
                    ' salvaMemoria, recorded against the event that will read that base. The
                    ' totalBaseReceber addition pairs with the pension-base entry, and the
                    ' baseCalculoHoraExtra addition pairs with both overtime entries, so those
                    ' memory lines mirror the totals.
                    totalRendimentos += valorSalario
                    totalBaseFGTS += valorSalario
                    ' The fourth argument is the base the amount counts toward, named by the id of
                    ' the event later booked on that base.
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.FGTS, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseINSS += valorSalario
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.INSS, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseIRPF += valorSalario
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.IRRF, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseSalarioFamilia += valorSalario
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.SALARIO_FAMILIA, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBasePericulosidade += valorSalario
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.PERICULOSIDADE, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseReceber += valorSalario
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.PENSAO_ALIMENTICIA, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    baseCalculoHoraExtra += valorSalario
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.HORA_EXTRA_50, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalista, modEventos.HORA_EXTRA_100, valorSalario, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' Assigned rather than added because this is the employee's first PIS
                    ' contribution; the rounding starts the PIS base at two decimals.
                    totalBasePIS = Math.Round(valorSalario, 2)
                    baseHoraEvento += valorSalario / horasTrabalhadas

                End If

                ' Base flags of the current event row. They are declared outside the row loop and
                ' reused, so a capture branch copies them into its own variables; once the loop
                ' ends they hold only the last row's flags.
                Dim baseSalarioFamiliaEvento As Boolean = False
                Dim baseINSSEvento As Boolean = False
                Dim baseFGTSEvento As Boolean = False
                Dim baseIRSEvento As Boolean = False
                Dim baseFeriasEvento As Boolean = False
                Dim baseHoraExtraEvento As Boolean = False
                Dim basePericulosidadeEvento As Boolean = False
                Dim baseRepousoEvento As Boolean = False

                ' Selects this employee's fixed rows plus the rows dated for this period, ordered
                ' by id_evento. DISTINCT drops only rows that are identical in every selected
                ' column. For the captured event types, a second row with the same id replaces the
                ' first one's figures instead of adding to them.
                Sql = "SELECT DISTINCT `id_evento`, `valor`, `descricao`, `quantidade`, `tipo`, `base_calculo`, `tipo_calculo`, `valor_empresa`, "
                Sql = Sql & "`mes_referencia`, `configuracaoAbono` FROM `colaborador_evento` WHERE `id_colaborador`= " & idColaborador & " "
                Sql = Sql & " AND  IF(`fixo`=1 OR `ano_mes`=" & mesAnoPagamento & ",TRUE,FALSE) ORDER BY `id_evento` "
                ' When the query fails or returns no rows, the loop is skipped and every capture
                ' flag stays False. The post-loop blocks then book only the items that need no
                ' event row.
                If classMySQL.Consultar(Sql, REGRecordsetConfig, True, True) Then

                    If REGRecordsetConfig.RecordCount > 0 Then

                        Do While Not REGRecordsetConfig.EOF

                            ' Read once into a Double for BuscaBaseEvento; the branch tests below
                            ' read the field again.
                            Dim idEvento As Double = REGRecordsetConfig.Fields("id_evento").Value

                            ' BuscaBaseEvento takes the DSR state as Booleans, so the numeric
                            ' holders are turned into flags with <> 0. They start at 0 for each
                            ' employee and carry over from one row to the next.
                            Dim flagINSSDSR As Boolean = baseINSSDSR <> 0
                            Dim flagFGTSDSR As Boolean = baseFGTSDSR <> 0
                            Dim flagIRSDSR As Boolean = baseIRSDSR <> 0

                            ' The branches below use the base flags as BuscaBaseEvento leaves them
                            ' for this row. Insalubridade, sobreaviso and the generic rows use
                            ' them at once; the capture branches copy them for the post-loop
                            ' blocks.
                            BuscaBaseEvento(idEvento, baseINSSEvento, baseFGTSEvento, baseIRSEvento, baseFeriasEvento, baseHoraExtraEvento, basePericulosidadeEvento, baseRepousoEvento,
                                            flagINSSDSR, flagFGTSDSR, flagIRSDSR, baseSalarioFamiliaEvento)

                            ' Storing a Boolean into a Double gives -1 for True and 0 for False,
                            ' so these hold 0 or -1 and reach AddEvento in that form. The next row
                            ' turns them back into flags with <> 0.
                            baseIRSDSR = flagIRSDSR
                            baseFGTSDSR = flagFGTSDSR
                            baseINSSDSR = flagINSSDSR

                            ' Captured rows are not valued here because their amounts depend on
                            ' totals that only exist after every row has been read; the post-loop
                            ' blocks compute them in a fixed order. The night premium keeps its
                            ' quantity and valor for calcularAdicionalNoturno.
                            If REGRecordsetConfig.Fields("id_evento").Value = modEventos.ADICIONAL_NOTURNO_20 Then ' adicional noturno

                                calculoAdicionalNoturno = True
                                intEventoAdNoturno = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomeAdNoturno = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadeAdNoturno = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseAdNoturno = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoAdNoturno = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoValorAdNoturno = REGRecordsetConfig.Fields("valor").Value
                                eventoTipoAdNoturno = REGRecordsetConfig.Fields("tipo").Value

                                baseINSSAdNoturno = baseINSSEvento
                                baseFGTSAdNoturno = baseFGTSEvento
                                baseIRSAdNoturno = baseIRSEvento
                                baseFeriasAdNoturno = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.ATRASO Then ' atraso

                                ' Only the late hours are kept. After the loop they are valued at
                                ' valorHora, always taken off PIS, and taken off each base they
                                ' are flagged for, including the repouso base.
                                atraso = True
                                intEventoAtraso = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomeAtraso = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadeAtraso = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseCalculoAtraso = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoAtraso = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoTipoAtraso = REGRecordsetConfig.Fields("tipo").Value

                                baseINSSAtraso = baseINSSEvento
                                baseFGTSAtraso = baseFGTSEvento
                                baseIRSAtraso = baseIRSEvento
                                baseRepousoAtraso = baseRepousoEvento
                                baseFeriasAtraso = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.ABONO Then  ' Abono

                                ' An employee on INSS leave gets no abono: the row is passed over,
                                ' abono stays False, and the post-loop block takes its
                                ' limpaMemoria branch.
                                If colaboradorAfastadoINSS = True Then
                                    'auxilio doença
                                    abono = False
                                Else
                                    abono = True
                                    intRefAbono = modEventos.ABONO
                                    eventoNomeAbono = REGRecordsetConfig.Fields("descricao").Value
                                    eventoQuantidadeAbono = REGRecordsetConfig.Fields("quantidade").Value
                                    eventoBaseCalculoAbono = REGRecordsetConfig.Fields("base_calculo").Value
                                    eventoTipoCalculoAbono = REGRecordsetConfig.Fields("tipo_calculo").Value
                                    eventoTipoAbono = REGRecordsetConfig.Fields("tipo").Value
                                    valorAbonoFixo = REGRecordsetConfig.Fields("valor").Value

                                    baseINSSAbono = baseINSSEvento
                                    baseFGTSAbono = baseFGTSEvento
                                    baseIRSAbono = baseIRSEvento
                                    baseRepousoAbono = baseRepousoEvento
                                    baseFeriasAbono = baseINSSEvento

                                    ' A null configuracaoAbono counts as 0, which sends the
                                    ' post-loop block to the fixed valor in valorAbonoFixo. Only
                                    ' the value 1 selects the computed anuênio.
                                    If Not IsDBNull(REGRecordsetConfig.Fields("configuracaoAbono").Value) Then
                                        configuracaoAbonoPagoFolha = REGRecordsetConfig.Fields("configuracaoAbono").Value
                                    Else
                                        configuracaoAbonoPagoFolha = 0
                                    End If
                                End If

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.FALTA Then  ' falta

                                ' The quantity is read as hours and valued after the loop. The
                                ' same quantity also comes off the Sunday count in the repouso
                                ' factor and feeds totalHorasDesconto for the anuênio and
                                ' periculosidade proportions.
                                todasFaltas = True
                                intEventofaltas = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomefaltas = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadefaltas = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseCalculofaltas = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculofaltas = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoValorfaltas = REGRecordsetConfig.Fields("valor").Value
                                eventoTipofaltas = REGRecordsetConfig.Fields("tipo").Value

                                baseINSSfaltas = baseINSSEvento
                                baseFGTSfaltas = baseFGTSEvento
                                baseIRSfaltas = baseIRSEvento
                                baseFeriasfaltas = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.DESCONTO_SUSPENSAO Then ' desconto de suspensao

                                ' The suspension hours are valued after the loop on the salary
                                ' divided by 220, and they also feed totalHorasDesconto.
                                descontoSuspensao = True
                                intEventoDesSuspensao = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomeDesSuspensao = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadeDesSuspensao = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseDesSuspensao = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoDesSuspensao = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoValorDesSuspensao = REGRecordsetConfig.Fields("valor").Value
                                eventoTipoDesSuspensao = REGRecordsetConfig.Fields("tipo").Value

                                baseINSSDesSuspensao = baseINSSEvento
                                baseFGTSDesSuspensao = baseFGTSEvento
                                baseIRSDesSuspensao = baseIRSEvento
                                baseFeriasDesSuspensao = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.PENSAO_ALIMENTICIA Then ' pensão

                                ' Only quantidade matters later: it is the pension percentage. The
                                ' percentage is applied after INSS and IRRF because the pension
                                ' base is the gross minus those discounts, and the post-loop block
                                ' sets the other pension fields itself.
                                pagamentoPensao = True
                                intEventoPensao = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomePensao = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadePensao = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseCalculoPensao = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoPensao = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoTipoPensao = REGRecordsetConfig.Fields("tipo").Value

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.PERICULOSIDADE Then ' periculosidade

                                ' valor is kept as the percentage that the post-loop block applies
                                ' to totalBasePericulosidade. By then that total holds every
                                ' amount flagged for that base, including the salary.
                                pagamentoPericulosidade = True
                                intEventoPericulosidade = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomePericulosidade = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadePericulosidade = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBasePericulosidade = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoPericulosidade = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoCalculoPericulosidade = REGRecordsetConfig.Fields("valor").Value
                                eventoTipoPericulosidade = REGRecordsetConfig.Fields("tipo").Value

                                baseINSSPericulosidade = baseINSSEvento
                                baseFGTSPericulosidade = baseFGTSEvento
                                baseIRSPericulosidade = baseIRSEvento
                                baseFeriasPericulosidade = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.REPOUSO_REMUNERADO Then ' repouso remunerado

                                ' The day counts are read from the form only here, so a repouso
                                ' row is what makes them non-zero. The repouso value itself waits
                                ' until totalBaseRepousoRemunerado is complete.
                                pagamentoRepousoRemunerado = True
                                intEventoRepousoRemunerado = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomeRepousoRemunerado = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadeRepousoRemunerado = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseRepousoRemunerado = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoRepousoRemunerado = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoTipoRepousoRemunerado = REGRecordsetConfig.Fields("tipo").Value

                                ' Aqui estou buscando o total de dias uteis que o colaborador trabalhou no mês
                                totalDiasUteis = CDbl(txtDiasUteis.Text)
                                totalDiasNoDomingo = CDbl(txtDomingo.Text)

                                baseINSSRepousoRemunerado = baseINSSEvento
                                baseFGTSRepousoRemunerado = baseFGTSEvento
                                baseIRSRepousoRemunerado = baseIRSEvento
                                baseFeriasRepousoRemunerado = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.DSR_S_VARIAVEIS Then

                                pagamentoDSRVariaves = True

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.ADICIONAL_INSALUBRIDADE Then

                                ' Booked immediately because it depends only on the minimum wage
                                ' and the row's percentage: a minimum of 1500 and valor 20 give
                                ' 1500 * 20 / 100 = 300.00. Amounts flagged for INSS also join the
                                ' salário família base.
                                BuscaSalarioMinimo(ValorMinimo)
                                ValorAbonoInsalubirdade = (ValorMinimo * REGRecordsetConfig.Fields("valor").Value) / 100
                                ValorAbonoInsalubirdade = Math.Round(ValorAbonoInsalubirdade, 2)

                                eventoRubica = "   - Fórmula Cálculo : (Sálario Minimo * % Valor Insalubridade ) / 100 "
                                eventoCodRubrica = "   - Fórmula Cálculo : " & Format(ValorMinimo, "Standard") & " * " & Format(REGRecordsetConfig.Fields("valor").Value, "Standard") & " / 100 = " & Format(ValorAbonoInsalubirdade, "Standard")
                                salvaMemoriaFormula(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, eventoRubica, eventoCodRubrica, Sucesso)
                                If Not Sucesso Then Exit Sub

                                AddEvento(REGRecordsetConfig.Fields("id_evento").Value, REGRecordsetConfig.Fields("descricao").Value, REGRecordsetConfig.Fields("quantidade").Value, ValorAbonoInsalubirdade, baseINSSEvento, baseFGTSEvento, baseIRSEvento, baseFeriasEvento, baseHoraExtraEvento, REGRecordsetConfig.Fields("base_calculo").Value, REGRecordsetConfig.Fields("tipo_calculo").Value, "EF", REGRecordsetConfig.Fields("tipo").Value, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                                If Not Sucesso Then Exit Sub

                                totalRendimentos += ValorAbonoInsalubirdade

                                If baseINSSEvento Then
                                    totalBaseINSS += ValorAbonoInsalubirdade
                                    totalBaseSalarioFamilia += ValorAbonoInsalubirdade
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.INSS, ValorAbonoInsalubirdade, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.SALARIO_FAMILIA, ValorAbonoInsalubirdade, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                If baseFGTSEvento Then
                                    totalBaseFGTS += ValorAbonoInsalubirdade
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.FGTS, ValorAbonoInsalubirdade, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                If baseIRSEvento Then
                                    totalBaseIRPF += ValorAbonoInsalubirdade
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.IRRF, ValorAbonoInsalubirdade, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                If basePericulosidadeEvento Then
                                    totalBasePericulosidade += ValorAbonoInsalubirdade
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.PERICULOSIDADE, ValorAbonoInsalubirdade, Sucesso)
                                End If

                                If baseRepousoEvento Then
                                    totalBaseRepousoRemunerado += ValorAbonoInsalubirdade
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.REPOUSO_REMUNERADO, ValorAbonoInsalubirdade, Sucesso)
                                End If

                                ' Regardless of flags, this amount always counts for PIS, the
                                ' gross and the pension base.
                                totalBasePIS += ValorAbonoInsalubirdade
                                totalBaseReceber += ValorAbonoInsalubirdade

                                salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.PENSAO_ALIMENTICIA, ValorAbonoInsalubirdade, Sucesso)
                                If Not Sucesso Then Exit Sub

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.SALARIO_MENSALISTA_AFASTADO_PAGO Then

                                ' The quantity is kept as hours. After the loop it is valued at
                                ' valorHora and added to baseDiasMes, which raises the hour count
                                ' the anuênio proportion starts from.
                                intRefSalarioMensalistaAfastadoPago = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomeSalarioMensalistaAfastadoPago = REGRecordsetConfig.Fields("descricao").Value
                                eventoCalculoSalarioMensalistaAfastadoPago = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseSalarioMensalistaAfastadoPago = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoSalarioMensalistaAfastadoPago = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoTipoSalarioMensalistaAfastadoPago = REGRecordsetConfig.Fields("tipo").Value

                                pagamentoSalarioMensalistaAfastadoPago = True
                                baseINSSSalarioMensalistaAfastadoPago = baseINSSEvento
                                baseFGTSSalarioMensalistaAfastadoPago = baseFGTSEvento
                                baseIRSSalarioMensalistaAfastadoPago = baseIRSEvento
                                baseRepousoSalarioMensalistaAfastadoPago = baseRepousoEvento
                                basePericulosidadeSalarioMensalistaAfastadoPago = basePericulosidadeEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.HORA_EXTRA_50 Then ' hora extra 50

                                ' Only the hours are kept. They are valued after abono and
                                ' periculosidade have been added to baseCalculoHoraExtra.
                                pagamentoHoraExtra = True
                                intEventoHoraExtra = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomeHoraExtra = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadeHoraExtra = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseHoraExtra = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoHoraExtra = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoTipoHoraExtra = REGRecordsetConfig.Fields("tipo").Value

                                baseINSSHoraExtra = baseINSSEvento
                                baseFGTSHoraExtra = baseFGTSEvento
                                baseIRSHoraExtra = baseIRSEvento
                                pagamentoDSRVariaves = True
                                baseFeriasHoraExtra = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.HORA_EXTRA_100 Then ' hora extra 100

                                ' Same handling as the 50% row; after the loop it is valued on the
                                ' same base with a factor of 2.
                                pagamentoHoraExtra100 = True
                                intEventoHoraExtra100 = REGRecordsetConfig.Fields("id_evento").Value
                                eventoNomeHoraExtra100 = REGRecordsetConfig.Fields("descricao").Value
                                eventoQuantidadeHoraExtra100 = REGRecordsetConfig.Fields("quantidade").Value
                                eventoBaseHoraExtra100 = REGRecordsetConfig.Fields("base_calculo").Value
                                eventoTipoCalculoHoraExtra100 = REGRecordsetConfig.Fields("tipo_calculo").Value
                                eventoTipoHoraExtra100 = REGRecordsetConfig.Fields("tipo").Value

                                baseINSSHoraExtra100 = baseINSSEvento
                                baseFGTSHoraExtra100 = baseFGTSEvento
                                baseIRSHoraExtra100 = baseIRSEvento
                                pagamentoDSRVariaves = True
                                baseFeriasHoraExtra100 = baseINSSEvento

                            ElseIf REGRecordsetConfig.Fields("id_evento").Value = modEventos.SOBREAVISO Then ' sobre-Aviso

                                Dim calculandoSobreAviso As Double = 0
                                ' One third of the hour value per hour on call, rounded: a
                                ' valorHora of 10 and 24 hours give 10 * 0.333333 * 24 = 79.99992,
                                ' stored as 80.00. It is booked at once, with the same base
                                ' handling as insalubridade.
                                calculandoSobreAviso = valorHora * 0.333333 * REGRecordsetConfig.Fields("quantidade").Value

                                calculandoSobreAviso = Math.Round(calculandoSobreAviso, 2)
                                eventoRubica = "   - Fórmula Cálculo : (Valor Hora * ( Valor SobreAviso / 100 ) * Horas Lançadas)"
                                eventoCodRubrica = "   - Fórmula Cálculo : " & ModPrincipal.Truncate(valorHora, 5) & " * ( 33.3333 / 100 ) * " & REGRecordsetConfig.Fields("quantidade").Value & " = " & Format(calculandoSobreAviso, "Standard")
                                salvaMemoriaFormula(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, eventoRubica, eventoCodRubrica, Sucesso)
                                If Not Sucesso Then Exit Sub

                                AddEvento(REGRecordsetConfig.Fields("id_evento").Value, REGRecordsetConfig.Fields("descricao").Value, REGRecordsetConfig.Fields("quantidade").Value, calculandoSobreAviso, baseINSSEvento, baseFGTSEvento, baseIRSEvento, baseFeriasEvento, baseHoraExtraEvento, REGRecordsetConfig.Fields("base_calculo").Value, REGRecordsetConfig.Fields("tipo_calculo").Value, "EF", REGRecordsetConfig.Fields("tipo").Value, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                                If Not Sucesso Then Exit Sub

                                totalRendimentos += calculandoSobreAviso

                                If baseINSSEvento Then
                                    totalBaseINSS += calculandoSobreAviso
                                    totalBaseSalarioFamilia += calculandoSobreAviso
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.INSS, calculandoSobreAviso, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.SALARIO_FAMILIA, calculandoSobreAviso, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                If baseFGTSEvento Then
                                    totalBaseFGTS += calculandoSobreAviso
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.FGTS, calculandoSobreAviso, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                If baseIRSEvento Then
                                    totalBaseIRPF += calculandoSobreAviso
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.IRRF, calculandoSobreAviso, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                If basePericulosidadeEvento Then
                                    totalBasePericulosidade += calculandoSobreAviso
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.PERICULOSIDADE, calculandoSobreAviso, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                If baseRepousoEvento Then
                                    totalBaseRepousoRemunerado += calculandoSobreAviso
                                    salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.REPOUSO_REMUNERADO, calculandoSobreAviso, Sucesso)
                                    If Not Sucesso Then Exit Sub
                                End If

                                totalBasePIS += calculandoSobreAviso
                                totalBaseReceber += calculandoSobreAviso

                                salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.PENSAO_ALIMENTICIA, calculandoSobreAviso, Sucesso)
                                If Not Sucesso Then Exit Sub

                            Else

                                ' Every other row is valued here and, unless it is blocked, booked
                                ' at once along with its base updates.
                                Dim baseCalculo, BaseVlr, valorEvento, ValorEventoEmpresa As Double
                                Dim ValorEmpresaCalculado As Double
                                Dim eventoBloqueado As Boolean

                                baseCalculo = 0
                                BaseVlr = 0
                                valorEvento = 0
                                ValorEventoEmpresa = 0

                                If REGRecordsetConfig.Fields("base_calculo").Value = "Salário Base" Then
                                    baseCalculo = valorSalario
                                ElseIf REGRecordsetConfig.Fields("base_calculo").Value = "Horas" Then
                                    baseCalculo = valorHora
                                End If

                                ' V: valor is a fixed amount, reduced by the company's percentage
                                ' share when valor_empresa is present. For example, valor 200 and
                                ' valor_empresa 30 give a company share of 60.00, leaving 140 for
                                ' the employee. A valor of zero or less is used unchanged.
                                If REGRecordsetConfig.Fields("tipo_calculo").Value = "V" Then

                                    ValorEmpresaCalculado = 0

                                    If REGRecordsetConfig.Fields("valor").Value > 0 Then

                                        If Not IsDBNull(REGRecordsetConfig.Fields("valor_empresa").Value) Then
                                            ' fazendo o calculo do valor do empresa
                                            ValorEmpresaCalculado = (REGRecordsetConfig.Fields("valor_empresa").Value / 100) * REGRecordsetConfig.Fields("valor").Value
                                            ValorEmpresaCalculado = Math.Round(ValorEmpresaCalculado, 2)
                                        End If
                                        valorEvento = REGRecordsetConfig.Fields("valor").Value - ValorEmpresaCalculado

                                    Else
                                        valorEvento = REGRecordsetConfig.Fields("valor").Value
                                    End If

                                ElseIf REGRecordsetConfig.Fields("tipo_calculo").Value = "P" Then

                                    ' P: on Horas the amount is valorHora times quantidade (10 * 8
                                    ' = 80.00); on Salário Base it is salary * valor% * quantidade
                                    ' (2000 * 10% * 1 = 200.00). Any other tipo_calculo or
                                    ' base_calculo leaves valorEvento at 0.
                                    If REGRecordsetConfig.Fields("base_calculo").Value = "Horas" Then

                                        valorEvento = valorHora * REGRecordsetConfig.Fields("quantidade").Value

                                        If REGRecordsetConfig.Fields("id_evento").Value = modEventos.SALARIO_MATERNIDADE Then
                                            ' maternidade
                                            maternidade = True
                                        End If

                                    ElseIf REGRecordsetConfig.Fields("base_calculo").Value = "Salário Base" Then

                                        valorEvento = ((valorSalario * (REGRecordsetConfig.Fields("valor").Value / 100)) * REGRecordsetConfig.Fields("quantidade").Value)

                                    End If

                                End If

                                ' Rounded before any total or memory entry sees it, so all bases
                                ' add two-decimal amounts.
                                valorEvento = Math.Round(valorEvento, 2)

                                ' buscando o mes referencia de desconto , caso seja adiantamento
                                If Not IsDBNull(REGRecordsetConfig.Fields("mes_referencia").Value) Then
                                    ' A null mes_referencia becomes an empty string. The value
                                    ' stays in mesReferencia and travels with every AddEvento
                                    ' until the next generic row or the reset after the abono
                                    ' block.
                                    mesReferencia = Format(REGRecordsetConfig.Fields("mes_referencia").Value, "yyyy-MM-dd")
                                Else
                                    mesReferencia = ""
                                End If

                                ' se o item for adiantamento
                                If REGRecordsetConfig.Fields("id_evento").Value = modEventos.ADIANTAMENTO Then

                                    '   verificando se o  adiantamento ocorreu
                                    verificaSeTemAdiantamento(idColaborador, mesAnoPagamento, lgProximoRecalculo)

                                    ' An advance row is deducted only when
                                    ' verificaSeTemAdiantamento leaves lgProximoRecalculo True.
                                    ' Then it comes off the IRPF base, counts as a discount and is
                                    ' kept in descontoAdiant for the pension base and
                                    ' addFolhaTotal. Otherwise no event is booked for it, and it
                                    ' never touches the other bases.
                                    If lgProximoRecalculo Then
                                        totalBaseIRPF -= valorEvento
                                        totalBaseDescontar += valorEvento
                                        descontoAdiant = valorEvento
                                        AddEvento(REGRecordsetConfig.Fields("id_evento").Value, REGRecordsetConfig.Fields("descricao").Value, REGRecordsetConfig.Fields("quantidade").Value, valorEvento, baseINSSEvento, baseFGTSEvento, baseIRSEvento, baseFeriasEvento, baseHoraExtraEvento, REGRecordsetConfig.Fields("base_calculo").Value, REGRecordsetConfig.Fields("tipo_calculo").Value, "EF", REGRecordsetConfig.Fields("tipo").Value, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                                        If Not Sucesso Then Exit Sub
                                    Else
                                        descontoAdiant = 0
                                    End If

                                Else

                                    ' PPR rows stay out of totalBaseIRPF and are summed in
                                    ' ValorRefIRPF for the separate PPR calculation in the IRRF
                                    ' step. For any other row, an IRRF flag puts the value into
                                    ' the IRPF base, whether the row is an earning or a discount.
                                    If REGRecordsetConfig.Fields("id_evento").Value = modEventos.IRRF_PPR Then
                                        ValorRefIRPF += valorEvento
                                    Else
                                        If baseIRSEvento Then
                                            totalBaseIRPF += valorEvento
                                            salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.IRRF, valorEvento, Sucesso)
                                            If Not Sucesso Then Exit Sub
                                        End If
                                    End If

                                    ' Earning rows: the férias and PIS helpers decide whether the
                                    ' value counts toward rendimentos and PIS, while the férias
                                    ' base, the gross and the pension base always get it.
                                    If REGRecordsetConfig.Fields("tipo").Value = "P" Then

                                        ' Colocar o evento no campo ferias caso seja uma rubrica de Férias
                                        If verifica_evento_ferias(REGRecordsetConfig.Fields("id_evento").Value, ValorTotalFerias, valorEvento, valorEventoInssEventoFerias) Then
                                            totalRendimentos += valorEvento
                                        End If

                                        ' aqui verifica se o evento deve ser considerado na base do calculo PIS
                                        If verifica_ferias_pis(REGRecordsetConfig.Fields("id_evento").Value) Then
                                            totalBasePIS += valorEvento
                                        End If

                                        ' Feeds the férias provision at the end, together with the
                                        ' repouso and DSR amounts.
                                        TotalBaseFeriasCalculada += valorEvento
                                        totalBaseReceber += valorEvento

                                        salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.PENSAO_ALIMENTICIA, valorEvento, Sucesso)
                                        If Not Sucesso Then Exit Sub

                                    Else
                                        ' Discount rows only add to the discount total here; their
                                        ' base flags still apply below.
                                        totalBaseDescontar += valorEvento
                                    End If

                                    ' Kept so the INSS step can take off what was already withheld
                                    ' on férias.
                                    If REGRecordsetConfig.Fields("id_evento").Value = modEventos.INSS_FERIAS Then
                                        ValorTotalInssFerias = valorEvento
                                    End If

                                    ' Blocking skips only the AddEvento, its formula line and the
                                    ' base updates below. The row has already counted in
                                    ' totalBaseDescontar or the earning totals above, and in the
                                    ' IRPF base if it is flagged for it.
                                    eventoBloqueado = False
                                    If REGRecordsetConfig.Fields("id_evento").Value = modEventos.ASSISTENCIA_MEDICA_DEPENDE Or REGRecordsetConfig.Fields("id_evento").Value = modEventos.ASSISTENCIA_MEDICA_TITULAR Or REGRecordsetConfig.Fields("id_evento").Value = modEventos.ASSISTENCIA_MEDICA_AGREGADO Then
                                        If chkEventoConvenio.Checked Then
                                            ' eventos de convênio são lançados pelos valores configurados no cadastro do colaborador
                                            eventoBloqueado = True
                                        End If
                                    End If

                                    ' Aqui pega os eventos que nao sao bloqueados
                                    If Not eventoBloqueado Then

                                        ' Each booked row also gets a formula line showing its
                                        ' value, plus one base memory entry for each flag it
                                        ' carries.
                                        AddEvento(REGRecordsetConfig.Fields("id_evento").Value, REGRecordsetConfig.Fields("descricao").Value, REGRecordsetConfig.Fields("quantidade").Value, valorEvento, baseINSSEvento, baseFGTSEvento, baseIRSEvento, baseFeriasEvento, baseHoraExtraEvento, REGRecordsetConfig.Fields("base_calculo").Value, REGRecordsetConfig.Fields("tipo_calculo").Value, "EF", REGRecordsetConfig.Fields("tipo").Value, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                                        If Not Sucesso Then Exit Sub

                                        eventoRubica = "   - Evento Lançado na Folha"
                                        eventoCodRubrica = "   Evento Lançado na Folha : " & Format(valorEvento, "Standard")
                                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, eventoRubica, eventoCodRubrica, Sucesso)
                                        If Not Sucesso Then Exit Sub

                                        If baseINSSEvento Then
                                            totalBaseINSS += valorEvento
                                            salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.INSS, valorEvento, Sucesso)
                                            If Not Sucesso Then Exit Sub
                                        End If

                                        If baseSalarioFamiliaEvento Then
                                            totalBaseSalarioFamilia += valorEvento
                                            salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.SALARIO_FAMILIA, valorEvento, Sucesso)
                                            If Not Sucesso Then Exit Sub
                                        End If

                                        If baseFGTSEvento Then
                                            totalBaseFGTS += valorEvento
                                            salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.FGTS, valorEvento, Sucesso)
                                            If Not Sucesso Then Exit Sub
                                        End If

                                        If basePericulosidadeEvento Then
                                            totalBasePericulosidade += valorEvento
                                            ' The row with id 203 also adds its quantity to
                                            ' baseDiasMes when it is flagged for the
                                            ' periculosidade base.
                                            If REGRecordsetConfig.Fields("id_evento").Value = 203 Then
                                                baseDiasMes += REGRecordsetConfig.Fields("quantidade").Value
                                            End If
                                            salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.PERICULOSIDADE, valorEvento, Sucesso)
                                            If Not Sucesso Then Exit Sub
                                        End If

                                        If baseRepousoEvento Then
                                            totalBaseRepousoRemunerado += valorEvento
                                            salvaMemoria(mesAnoPagamento, idColaborador, REGRecordsetConfig.Fields("id_evento").Value, modEventos.REPOUSO_REMUNERADO, valorEvento, Sucesso)
                                            If Not Sucesso Then Exit Sub
                                        End If

                                    End If

                                    If BaseVlr > 0 Then
                                        valorHora = BaseVlr
                                    End If

                                    ' For a payroll-loan row, both loan helpers run for this
                                    ' employee and period, whether or not the row was booked.
                                    If REGRecordsetConfig.Fields("id_evento").Value = modEventos.EMPRESTIMO_CONSIGNADO Then
                                        atualizarEmprestimoDetalhe(idColaborador, mesAnoPagamento)
                                        verificaAcabouEmprestimo(idColaborador)
                                    End If

                                End If

                            End If

                            REGRecordsetConfig.MoveNext()

                        Loop

                    End If

                End If
                ' Closed here so the DSR query below can reopen the same recordset object.
                REGRecordsetConfig.Close()


                '>>>>>>>>>>>>>>> Pensao <<<<<<<<<<<<<<<<<<<<<<<<<
                VerificaPensao(idColaborador, eventoQuantidadePensao, pagamentoPensao)

                ' VerificaPensao runs just before this, with the pension percentage and flag the
                ' loop captured (or their defaults). With chkEventoConvenio checked, the
                ' health-plan lines come from buscarValorConvenio, each booked only when positive,
                ' replacing the rows the loop left unbooked. These three lines are not added to
                ' totalBaseDescontar in this block.
                If Me.chkEventoConvenio.Checked Then

                    ValorBasePlanoAssistencia = 0
                    ValorBasePlanoAssistenciaDep = 0
                    ValorBasePlanoAssistenciaAgregado = 0

                    ' Verificando se o colaborador possui algum valor cadastrado relacionado aos planos de Saude
                    buscarValorConvenio(idColaborador, ValorBasePlanoAssistencia, ValorBasePlanoAssistenciaDep, ValorBasePlanoAssistenciaAgregado)

                    If ValorBasePlanoAssistencia > 0 Then

                        AddEvento(modEventos.ASSISTENCIA_MEDICA_TITULAR, "Assistência Médica Titular", 1, ValorBasePlanoAssistencia, 0, 0, 0, 0, 0, "Salário Base", "V", "EF", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                        If Not Sucesso Then Exit Sub

                        eventoRubica = "   - Evento Configurado no Cadastro de Colaborador"
                        eventoCodRubrica = "   Evento Configurado no Cadastro de Colaborador : " & Format(ValorBasePlanoAssistencia, "Standard")
                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.ASSISTENCIA_MEDICA_TITULAR, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub

                    End If

                    If ValorBasePlanoAssistenciaDep > 0 Then

                        AddEvento(modEventos.ASSISTENCIA_MEDICA_DEPENDE, "Assistência Médica Depende", 1, ValorBasePlanoAssistenciaDep, 0, 0, 0, 0, 0, "Salário Base", "V", "EF", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                        If Not Sucesso Then Exit Sub

                        eventoRubica = "   - Evento Configurado no Cadastro de Colaborador"
                        eventoCodRubrica = "   Evento Configurado no Cadastro de Colaborador : " & Format(ValorBasePlanoAssistenciaDep, "Standard")
                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.ASSISTENCIA_MEDICA_DEPENDE, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub

                    End If

                    If ValorBasePlanoAssistenciaAgregado > 0 Then

                        AddEvento(modEventos.ASSISTENCIA_MEDICA_AGREGADO, "Assistência Médica Agregado", 1, ValorBasePlanoAssistenciaAgregado, 0, 0, 0, 0, 0, "Salário Base", "V", "EF", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                        If Not Sucesso Then Exit Sub

                        eventoRubica = "   - Evento Configurado no Cadastro de Colaborador"
                        eventoCodRubrica = "   Evento Configurado no Cadastro de Colaborador : " & Format(ValorBasePlanoAssistenciaAgregado, "Standard")
                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.ASSISTENCIA_MEDICA_AGREGADO, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub

                    End If

                End If

                ' ********** Salario Mensalista Afastado Pago
                If pagamentoSalarioMensalistaAfastadoPago Then

                    ' Hours times the hour value, rounded: 40 hours at 10 give 400.00. It is
                    ' booked before the other captured earnings, so it enters the periculosidade
                    ' and repouso bases in time.
                    Dim valorSalarioAfastadoPago As Double = valorHora * eventoCalculoSalarioMensalistaAfastadoPago
                    valorSalarioAfastadoPago = Math.Round(valorSalarioAfastadoPago, 2)

                    eventoRubica = "   - Fórmula Cálculo : (Horas Lançadas * Valor Hora)"
                    eventoCodRubrica = "   - Fórmula Cálculo : " & eventoCalculoSalarioMensalistaAfastadoPago & " * " & ModPrincipal.Truncate(valorHora, 5) & " = " & Format(valorSalarioAfastadoPago, "Standard")
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' Raises the hour count the anuênio proportion starts from.
                    baseDiasMes += eventoCalculoSalarioMensalistaAfastadoPago

                    AddEvento(intRefSalarioMensalistaAfastadoPago, eventoNomeSalarioMensalistaAfastadoPago, eventoCalculoSalarioMensalistaAfastadoPago, valorSalarioAfastadoPago, baseINSSSalarioMensalistaAfastadoPago, baseFGTSSalarioMensalistaAfastadoPago, baseIRSSalarioMensalistaAfastadoPago, 0, 0, eventoBaseSalarioMensalistaAfastadoPago, eventoTipoCalculoSalarioMensalistaAfastadoPago, "EF", eventoTipoSalarioMensalistaAfastadoPago, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalRendimentos += valorSalarioAfastadoPago

                    If baseINSSSalarioMensalistaAfastadoPago Then
                        totalBaseINSS += valorSalarioAfastadoPago
                        totalBaseSalarioFamilia += valorSalarioAfastadoPago
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, modEventos.INSS, valorSalarioAfastadoPago, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, modEventos.SALARIO_FAMILIA, valorSalarioAfastadoPago, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSSalarioMensalistaAfastadoPago Then
                        totalBaseFGTS += valorSalarioAfastadoPago
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, modEventos.FGTS, valorSalarioAfastadoPago, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSSalarioMensalistaAfastadoPago Then
                        totalBaseIRPF += valorSalarioAfastadoPago
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, modEventos.IRRF, valorSalarioAfastadoPago, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseRepousoSalarioMensalistaAfastadoPago Then
                        totalBaseRepousoRemunerado += valorSalarioAfastadoPago
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, modEventos.REPOUSO_REMUNERADO, valorSalarioAfastadoPago, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If basePericulosidadeSalarioMensalistaAfastadoPago Then
                        totalBasePericulosidade += valorSalarioAfastadoPago
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, modEventos.PERICULOSIDADE, valorSalarioAfastadoPago, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    totalBasePIS += valorSalarioAfastadoPago
                    totalBaseReceber += valorSalarioAfastadoPago
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefSalarioMensalistaAfastadoPago, modEventos.PENSAO_ALIMENTICIA, valorSalarioAfastadoPago, Sucesso)
                    If Not Sucesso Then Exit Sub

                End If

                ' ********** Vale Transporte
                If optanteValeTransporte = "S" Then

                    Dim valorLimiteVale As Double = 0
                    Dim valorValeCalculado As Double
                    Dim valorValeTransporte As Double

                    eventoRubica = ""
                    eventoCodRubrica = ""
                    ' 6% of the salary captured at the start: 2000 * 6 / 100 = 120.
                    valorValeCalculado = baseValeTransporte * 6 / 100

                    If valorLimiteVale > 0 Then
                        If valorValeCalculado > valorLimiteVale Then
                            valorValeTransporte = valorLimiteVale
                            salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.VALE_TRANSPORTE, eventoRubica, eventoCodRubrica, Sucesso)
                            If Not Sucesso Then Exit Sub
                            diasValeTransporte = CDbl(txtDiasUteisTransporte.Text)
                        Else
                            valorValeTransporte = valorValeCalculado
                            eventoRubica = "   - Fórmula Cálculo : (Sálario Base * % Vale Transporte) / 100"
                            eventoCodRubrica = "   Fórmula Cálculo : " & Format(baseValeTransporte, "Standard") & " * ( 6 / 100 ) = " & Format(valorValeCalculado, "Standard")
                            salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.VALE_TRANSPORTE, eventoRubica, eventoCodRubrica, Sucesso)
                            If Not Sucesso Then Exit Sub
                        End If
                    Else
                        valorValeTransporte = valorValeCalculado
                        diasValeTransporte = 6
                    End If

                    ' The voucher is only a discount: it enters totalBaseDescontar and no
                    ' contribution or tax base.
                    AddEvento(modEventos.VALE_TRANSPORTE, "Vale Transporte", diasValeTransporte, valorValeTransporte, 0, 0, 0, 0, 0, "Salário Base", "P", "EF", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseDescontar += valorValeTransporte
                Else
                    ' When the employee has not opted in, limpaMemoria is called for
                    ' VALE_TRANSPORTE; the salary memory entry for that event was already saved at
                    ' the start of the employee.
                    limpaMemoria(mesAnoPagamento, idColaborador, modEventos.VALE_TRANSPORTE)
                End If

                ' ********** Atraso
                If atraso Then

                    ' Late hours times the hour value: 2 hours at 10.00 give 20.00.
                    ValorAtraso = valorHora * eventoQuantidadeAtraso
                    ValorAtraso = Math.Round(ValorAtraso, 2)

                    eventoRubica = "   - Fórmula Cálculo : (Horas Lançadas * Valor Hora)"
                    eventoCodRubrica = "   - Fórmula Cálculo : " & Format(eventoQuantidadeAtraso, "Standard") & " * " & ModPrincipal.Truncate(valorHora, 5) & " = " & Format(ValorAtraso, "Standard")
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoAtraso, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    AddEvento(intEventoAtraso, eventoNomeAtraso, eventoQuantidadeAtraso, ValorAtraso, baseINSSAtraso, baseFGTSAtraso, baseIRSAtraso, 0, 0, eventoBaseCalculoAtraso, eventoTipoCalculoAtraso, "EF", eventoTipoAtraso, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' The late amount counts as a discount, comes off PIS and comes off each base
                    ' it is flagged for. Lowering totalBaseRepousoRemunerado here is why this
                    ' block must run before repouso.
                    totalBasePIS -= ValorAtraso
                    totalBaseDescontar += ValorAtraso

                    If baseINSSAtraso Then
                        totalBaseINSS -= ValorAtraso
                        totalBaseSalarioFamilia -= ValorAtraso
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAtraso, modEventos.INSS, ValorAtraso, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAtraso, modEventos.SALARIO_FAMILIA, ValorAtraso, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSAtraso Then
                        totalBaseFGTS -= ValorAtraso
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAtraso, modEventos.FGTS, ValorAtraso, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSAtraso Then
                        totalBaseIRPF -= ValorAtraso
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAtraso, modEventos.IRRF, ValorAtraso, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseRepousoAtraso Then
                        totalBaseRepousoRemunerado -= ValorAtraso
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAtraso, modEventos.REPOUSO_REMUNERADO, ValorAtraso, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoAtraso, modEventos.PERICULOSIDADE, ValorAtraso, Sucesso)
                    If Not Sucesso Then Exit Sub

                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoAtraso, modEventos.ABONO, ValorAtraso, Sucesso)
                    If Not Sucesso Then Exit Sub

                End If

                ' Sum of falta and suspensão hours. The anuênio and periculosidade blocks subtract
                ' it from their hour count and handle atraso hours separately.
                Dim totalHorasDesconto As Double = 0

                ' ********** Faltas
                If todasFaltas Then

                    Dim valorHoraFalta As Double
                    Dim valorFalta As Double = 0
                    ' The hour value is salary plus ValorPericulosidade, divided by 220.
                    ' ValorPericulosidade is first assigned in the periculosidade block further
                    ' down, so here it still holds its initial 0: 2200 / 220 = 10.00 per hour, and
                    ' 8 hours give 80.00.
                    valorHoraFalta = (ValorPericulosidade + valorSalario) / 220
                    valorFalta = valorHoraFalta * eventoQuantidadefaltas
                    valorFalta = Math.Round(valorFalta, 2)

                    If baseINSSfaltas Then
                        totalBaseINSS -= valorFalta
                        totalBaseSalarioFamilia -= valorFalta
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventofaltas, modEventos.INSS, valorFalta, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventofaltas, modEventos.SALARIO_FAMILIA, valorFalta, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSfaltas Then
                        totalBaseFGTS -= valorFalta
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventofaltas, modEventos.FGTS, valorFalta, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSfaltas Then
                        totalBaseIRPF -= valorFalta
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventofaltas, modEventos.IRRF, valorFalta, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    totalBaseDescontar += valorFalta
                    totalBasePIS -= valorFalta
                    ' These hours also shrink the anuênio and periculosidade proportions below.
                    totalHorasDesconto += eventoQuantidadefaltas

                    AddEvento(intEventofaltas, eventoNomefaltas, eventoQuantidadefaltas, valorFalta, baseINSSfaltas, baseFGTSfaltas, baseIRSfaltas, 0, 0, eventoBaseCalculofaltas, eventoTipoCalculofaltas, "EF", eventoTipofaltas, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                End If

                ' ********** Desconto de Suspensao
                If descontoSuspensao Then

                    Dim valorHoraSuspensao As Double
                    Dim valorSuspensao As Double = 0
                    ' The hour value is rounded before it is multiplied, so the result can differ
                    ' from the falta formula: 2500 / 220 = 11.3636 becomes 11.36, and 8 hours give
                    ' 90.88 instead of 90.91.
                    valorHoraSuspensao = (Math.Round(ValorPericulosidade, 2) + valorSalario) / 220
                    valorHoraSuspensao = Math.Round(valorHoraSuspensao, 2)
                    valorSuspensao = valorHoraSuspensao * eventoQuantidadeDesSuspensao
                    valorSuspensao = Math.Round(valorSuspensao, 2)

                    If baseINSSDesSuspensao Then
                        totalBaseINSS -= valorSuspensao
                        totalBaseSalarioFamilia -= valorSuspensao
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoDesSuspensao, modEventos.INSS, valorSuspensao, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoDesSuspensao, modEventos.SALARIO_FAMILIA, valorSuspensao, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSDesSuspensao Then
                        totalBaseFGTS -= valorSuspensao
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoDesSuspensao, modEventos.FGTS, valorSuspensao, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSDesSuspensao Then
                        totalBaseIRPF -= valorSuspensao
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoDesSuspensao, modEventos.IRRF, valorSuspensao, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    totalBaseDescontar += valorSuspensao
                    totalBasePIS -= valorSuspensao
                    totalHorasDesconto += eventoQuantidadeDesSuspensao

                    AddEvento(intEventoDesSuspensao, eventoNomeDesSuspensao, eventoQuantidadeDesSuspensao, valorSuspensao, baseINSSDesSuspensao, baseFGTSDesSuspensao, baseIRSDesSuspensao, 0, 0, eventoBaseDesSuspensao, eventoTipoCalculoDesSuspensao, "EF", eventoTipoDesSuspensao, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                End If

                ' ********** Abono / Anuênio
                If abono Then

                    ' Runs before the night-premium and overtime blocks because it adds to both of
                    ' their bases.
                    Dim tipoAnuenio As String = ""
                    Dim limiteAnuenio As Double = 0
                    Dim calculoPercentual As String = ""
                    Dim valorAnuenio As Double
                    Dim valorAnuenioCalculado As Double

                    ' Only configuracaoAbono 1 computes the anuênio from years of service; any
                    ' other value pays valorAbonoFixo from the row.
                    If configuracaoAbonoPagoFolha = 1 Then

                        Dim configAnuenio As Boolean = True
                        BuscaConfiguracaoAbono(tipoAnuenio, percentualAnuenio, limiteAnuenio, calculoPercentual)
                        calcularTempoServico(idColaborador, anosServico, txtMesAno.Text)
                        ' Years of service times the configured percentage, e.g. 5 years at 1 give
                        ' 5.
                        percentualTotalAnuenio = anosServico * percentualAnuenio

                        ' With calculoPercentual "S", a P row takes that percentage of baseAnuenio
                        ' (2000 * 5 / 100 = 100.00), and any other type pays the percentage figure
                        ' itself. A positive limiteAnuenio caps the result, so a limit of 80 turns
                        ' 100 into 80.
                        If calculoPercentual = "S" Then
                            If eventoTipoAbono = "P" Then
                                valorAnuenioCalculado = Math.Round(baseAnuenio, 2) * percentualTotalAnuenio / 100
                            Else
                                valorAnuenioCalculado = percentualTotalAnuenio
                            End If

                            If limiteAnuenio > 0 Then
                                If valorAnuenioCalculado > limiteAnuenio Then
                                    valorAnuenio = limiteAnuenio
                                Else
                                    valorAnuenio = valorAnuenioCalculado
                                End If
                            Else
                                valorAnuenio = valorAnuenioCalculado
                            End If
                        Else
                            ' Without "S", the configured percentage figure is paid as the amount,
                            ' and years of service play no part.
                            valorAnuenio = percentualAnuenio
                        End If

                        ' The hours the anuênio is scaled by start at 220. For non-DIA salaries
                        ' below 220 base hours, the count is baseDiasMes less any late hours. At
                        ' 220 or more it is 220 less the late hours, set back to 220 when a falta
                        ' row exists; falta hours then come off through totalHorasDesconto.
                        horasTrabalhadasMes = 220
                        If tipoCalculoSalario <> "DIA" Then
                            If baseDiasMes < 220 Then
                                If atraso Then
                                    horasTrabalhadasMes = baseDiasMes - eventoQuantidadeAtraso
                                Else
                                    horasTrabalhadasMes = baseDiasMes
                                End If
                            Else
                                If atraso Then horasTrabalhadasMes = 220 - eventoQuantidadeAtraso
                                If todasFaltas Then horasTrabalhadasMes = 220
                            End If
                        End If

                        ' The night-premium base receives the anuênio before the proportional cut
                        ' below.
                        baseAdicionalNoturno += valorAnuenio
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.ADICIONAL_NOTURNO_20, valorAnuenio, Sucesso)
                        If Not Sucesso Then Exit Sub

                        ' e.g. 218 hours after a 2-hour delay, less 8 suspension hours, gives 210.
                        horasTrabalhadasMes -= totalHorasDesconto

                        ' Any count other than exactly 220 scales the amount: 210 hours give 210 *
                        ' 100 / 220 = 95.45%, and an anuênio of 100.00 becomes 95.45. The
                        ' percentage formula line is saved here, and the scaled-value line at the
                        ' shared save below.
                        If horasTrabalhadasMes <> 220 Then
                            Dim percentualHoras As Double = horasTrabalhadasMes * 100 / 220
                            eventoRubica = "   - Fórmula Cálculo : ( Horas Trabalhadas * 100) / 220"
                            eventoCodRubrica = "   - Fórmula Cálculo : ( " & Format(horasTrabalhadasMes, "Standard") & " * 100 ) / 220 = " & Format(percentualHoras, "Standard")
                            salvaMemoriaFormula(mesAnoPagamento, idColaborador, intRefAbono, eventoRubica, eventoCodRubrica, Sucesso)
                            If Not Sucesso Then Exit Sub

                            Dim valorAnuenioProporcional As Double = valorAnuenio * percentualHoras / 100
                            eventoRubica = "   - Fórmula Cálculo : ( Valor Anuenio 220 Horas * % Horas Menor (Qualquer Tipo de Desconto no mês) / 100"
                            eventoCodRubrica = "   - Fórmula Cálculo : ( " & Format(valorAnuenio, "Standard") & " * " & Format(percentualHoras, "Standard") & " ) / 100 = " & Format(valorAnuenioProporcional, "Standard")
                            valorAnuenio = Math.Round(valorAnuenioProporcional, 2)
                        Else
                            ' At exactly 220 hours, only the full-value formula line is saved.
                            eventoRubica = "   - Fórmula Cálculo : (( Total Base * (anos empresa * % configurada)) / 100"
                            eventoCodRubrica = "   - Fórmula Cálculo : (( " & Format(baseAnuenio, "Standard") & " * (" & anosServico & " * " & percentualAnuenio & " )) / 100  = " & Format(valorAnuenio, "Standard")
                        End If

                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, intRefAbono, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub
                    Else
                        ' Fixed abono: the row's valor is paid as it is, with no proportion.
                        valorAnuenio = valorAbonoFixo
                    End If

                    ' The overtime base receives the abono here, before the overtime blocks read
                    ' baseCalculoHoraExtra.
                    baseCalculoHoraExtra += valorAnuenio
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.HORA_EXTRA_50, valorAnuenio, Sucesso)
                    If Not Sucesso Then Exit Sub
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.HORA_EXTRA_100, valorAnuenio, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' The event quantity is percentualTotalAnuenio, the years-times-percentage
                    ' figure.
                    AddEvento(intRefAbono, eventoNomeAbono, percentualTotalAnuenio, valorAnuenio, baseINSSAbono, baseFGTSAbono, baseIRSAbono, 0, 0, eventoBaseCalculoAbono, eventoTipoCalculoAbono, "EF", eventoTipoAbono, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseReceber += valorAnuenio
                    totalBasePIS += valorAnuenio
                    totalRendimentos += valorAnuenio
                    salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.PENSAO_ALIMENTICIA, valorAnuenio, Sucesso)
                    If Not Sucesso Then Exit Sub

                    If baseINSSAbono Then
                        totalBaseINSS += valorAnuenio
                        totalBaseSalarioFamilia += valorAnuenio
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.INSS, valorAnuenio, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.SALARIO_FAMILIA, valorAnuenio, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSAbono Then
                        totalBaseFGTS += valorAnuenio
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.FGTS, valorAnuenio, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSAbono Then
                        totalBaseIRPF += valorAnuenio
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.IRRF, valorAnuenio, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseRepousoAbono Then
                        totalBaseRepousoRemunerado += valorAnuenio
                        salvaMemoria(mesAnoPagamento, idColaborador, intRefAbono, modEventos.REPOUSO_REMUNERADO, valorAnuenio, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If
                Else
                    ' Without abono, limpaMemoria is called for intRefAbono instead of booking
                    ' anything.
                    limpaMemoria(mesAnoPagamento, idColaborador, intRefAbono)
                End If

                ' From here on, events carry an empty mesReferencia. The blocks since the event
                ' loop passed along the value set by the last generic row.
                mesReferencia = ""

                ' ********** Periculosidade
                If pagamentoPericulosidade Then

                    ' A percentage of the rounded periculosidade base: 3000 at 30 gives 900. The
                    ' full value also goes into the night-premium base before the proportional
                    ' cut.
                    ValorPericulosidade = Math.Round(totalBasePericulosidade, 2) * eventoCalculoPericulosidade / 100
                    baseAdicionalNoturno += ValorPericulosidade
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.ADICIONAL_NOTURNO_20, ValorPericulosidade, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' The late-hour cut applies only to non-DIA salaries. For DIA salaries, only
                    ' the falta and suspensão hours in totalHorasDesconto reduce the 220.
                    horasTrabalhadasMes = 220
                    If tipoCalculoSalario <> "DIA" Then
                        If baseDiasMes > 220 Then baseDiasMes = horasTrabalhadasMes
                        ' Lateness hours come off here; absence hours come off with the collected
                        ' total below.
                        If atraso Then horasTrabalhadasMes -= eventoQuantidadeAtraso
                    End If

                    horasTrabalhadasMes -= totalHorasDesconto

                    ' 220 less 4 late hours and 16 falta hours leaves 200, so 200 * 100 / 220 =
                    ' 90.909% and 900 becomes about 818.18.
                    If horasTrabalhadasMes <> 220 Then
                        Dim percentualHorasPericulosidade As Double = horasTrabalhadasMes * 100 / 220
                        eventoRubica = "   - Fórmula Cálculo : ( Horas Trabalhadas * 100) / 220"
                        eventoCodRubrica = "   - Fórmula Cálculo : ( " & Format(horasTrabalhadasMes, "Standard") & " * 100 ) / 220 = " & Format(percentualHorasPericulosidade, "Standard")
                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoPericulosidade, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub

                        Dim valorPericulosidadeProporcional As Double = Math.Round(ValorPericulosidade, 2) * percentualHorasPericulosidade / 100
                        eventoRubica = "   - Fórmula Cálculo : ( Valor Periculosidade 220 Horas * % Horas Menor (Qualquer Tipo de Desconto no mês) / 100"
                        eventoCodRubrica = "   - Fórmula Cálculo : ( " & Format(ValorPericulosidade, "Standard") & " * " & Format(percentualHorasPericulosidade, "Standard") & " ) / 100 = " & Format(valorPericulosidadeProporcional, "Standard")
                        ValorPericulosidade = valorPericulosidadeProporcional
                    Else
                        eventoRubica = "   - Fórmula Cálculo : ( Total Base * Valor Periculosidade) / 100"
                        eventoCodRubrica = "   - Fórmula Cálculo : ( " & Format(totalBasePericulosidade, "Standard") & " * " & Format(eventoCalculoPericulosidade, "Standard") & " ) / 100  = " & Format(ValorPericulosidade, "Standard")
                    End If

                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoPericulosidade, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' Periculosidade is added to the overtime base after the proportional cut,
                    ' before the overtime blocks run.
                    baseCalculoHoraExtra += ValorPericulosidade
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.HORA_EXTRA_50, ValorPericulosidade, Sucesso)
                    If Not Sucesso Then Exit Sub
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.HORA_EXTRA_100, ValorPericulosidade, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' The event quantity is the configured percentage, not an hour count.
                    AddEvento(intEventoPericulosidade, eventoNomePericulosidade, eventoCalculoPericulosidade, ValorPericulosidade, baseINSSPericulosidade, baseFGTSPericulosidade, baseIRSPericulosidade, 0, 0, eventoBasePericulosidade, eventoTipoCalculoPericulosidade, "EF", eventoTipoPericulosidade, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    If baseINSSPericulosidade Then
                        totalBaseINSS += ValorPericulosidade
                        totalBaseSalarioFamilia += ValorPericulosidade
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.INSS, ValorPericulosidade, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.SALARIO_FAMILIA, ValorPericulosidade, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSPericulosidade Then
                        totalBaseFGTS += ValorPericulosidade
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.FGTS, ValorPericulosidade, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSPericulosidade Then
                        totalBaseIRPF += ValorPericulosidade
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.IRRF, ValorPericulosidade, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    ' Periculosidade always counts for the gross, rendimentos, PIS and the pension
                    ' base.
                    totalBaseReceber += ValorPericulosidade
                    totalRendimentos += ValorPericulosidade
                    totalBasePIS += ValorPericulosidade
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade, modEventos.PENSAO_ALIMENTICIA, ValorPericulosidade, Sucesso)
                    If Not Sucesso Then Exit Sub
                Else
                    limpaMemoria(mesAnoPagamento, idColaborador, intEventoPericulosidade)
                End If

                ' ********** Adicional Noturno
                If calculoAdicionalNoturno Then

                    Dim formulaBase As String = ""
                    Dim formulaBaseCalculo As String = ""
                    eventoRubica = ""
                    eventoCodRubrica = ""

                    ' calcularAdicionalNoturno receives baseAdicionalNoturno (the salary plus
                    ' anuênio and periculosidade) and the row's quantity and valor.
                    ' valorAdicionalNoturno and the formula strings are assigned only by this
                    ' call; the base formula pair is saved first and the calculation pair second.
                    calcularAdicionalNoturno(valorAdicionalNoturno, baseAdicionalNoturno, eventoQuantidadeAdNoturno, eventoValorAdNoturno, valorHoraNoturna, eventoRubica, eventoCodRubrica, formulaBase, formulaBaseCalculo)

                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoAdNoturno, formulaBase, formulaBaseCalculo, Sucesso)
                    If Not Sucesso Then Exit Sub

                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoAdNoturno, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    AddEvento(intEventoAdNoturno, eventoNomeAdNoturno, eventoQuantidadeAdNoturno, valorAdicionalNoturno, baseINSSAdNoturno, baseFGTSAdNoturno, baseIRSAdNoturno, 0, 0, eventoBaseAdNoturno, eventoTipoCalculoAdNoturno, "EF", eventoTipoAdNoturno, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' The night premium is one of the three variable earnings that the DSR step
                    ' spreads over the working days.
                    totalBaseDSRVariaveis += valorAdicionalNoturno

                    If baseINSSAdNoturno Then
                        totalBaseINSS += valorAdicionalNoturno
                        totalBaseSalarioFamilia += valorAdicionalNoturno
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAdNoturno, modEventos.INSS, valorAdicionalNoturno, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAdNoturno, modEventos.SALARIO_FAMILIA, valorAdicionalNoturno, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSAdNoturno Then
                        totalBaseFGTS += valorAdicionalNoturno
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAdNoturno, modEventos.FGTS, valorAdicionalNoturno, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSAdNoturno Then
                        totalBaseIRPF += valorAdicionalNoturno
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoAdNoturno, modEventos.IRRF, valorAdicionalNoturno, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    totalBasePIS += valorAdicionalNoturno
                    totalRendimentos += valorAdicionalNoturno
                    totalBaseReceber += valorAdicionalNoturno
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoAdNoturno, modEventos.PENSAO_ALIMENTICIA, valorAdicionalNoturno, Sucesso)
                    If Not Sucesso Then Exit Sub
                Else
                    limpaMemoria(mesAnoPagamento, idColaborador, intEventoAdNoturno)
                End If

                ' ********** Repouso Remunerado
                If pagamentoRepousoRemunerado Then

                    Dim valorRepouso As Double = 0
                    Dim fatorRepouso As Double = 0
                    ' Sundays less the falta quantity, divided by working days, times the repouso
                    ' base. With 5 Sundays, no falta and 25 working days the factor is 0.2, so a
                    ' base of 1000 pays 200.00; a falta of 1 makes it 4 / 25 = 0.16, paying
                    ' 160.00.
                    fatorRepouso = (totalDiasNoDomingo - eventoQuantidadefaltas) / totalDiasUteis
                    valorRepouso = totalBaseRepousoRemunerado * fatorRepouso
                    valorRepouso = Math.Round(valorRepouso, 2)

                    AddEvento(intEventoRepousoRemunerado, eventoNomeRepousoRemunerado, eventoQuantidadeRepousoRemunerado, valorRepouso, baseINSSRepousoRemunerado, baseFGTSRepousoRemunerado, baseIRSRepousoRemunerado, 0, 0, eventoBaseRepousoRemunerado, eventoTipoCalculoRepousoRemunerado, "EF", eventoTipoRepousoRemunerado, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    If baseINSSRepousoRemunerado Then
                        totalBaseINSS += valorRepouso
                        totalBaseSalarioFamilia += valorRepouso
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoRepousoRemunerado, modEventos.INSS, valorRepouso, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoRepousoRemunerado, modEventos.SALARIO_FAMILIA, valorRepouso, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSRepousoRemunerado Then
                        totalBaseFGTS += valorRepouso
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoRepousoRemunerado, modEventos.FGTS, valorRepouso, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSRepousoRemunerado Then
                        totalBaseIRPF += valorRepouso
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoRepousoRemunerado, modEventos.IRRF, valorRepouso, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    totalBasePIS += valorRepouso
                    ' Unlike the captured earnings above it, repouso also joins the férias base.
                    TotalBaseFeriasCalculada += valorRepouso
                    totalBaseReceber += valorRepouso
                    totalRendimentos += valorRepouso
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoRepousoRemunerado, modEventos.PENSAO_ALIMENTICIA, valorRepouso, Sucesso)
                    If Not Sucesso Then Exit Sub
                Else
                    limpaMemoria(mesAnoPagamento, idColaborador, intEventoRepousoRemunerado)
                End If

                ' ********** Hora Extra 50%
                If pagamentoHoraExtra Then

                    ' The hour value is the overtime base divided by 7.3333 * 30, which the memory
                    ' line labels as hours per day times days in the month: 2200 / 219.999 =
                    ' 10.00.
                    valorHoraAdicional = baseCalculoHoraExtra / (7.3333 * 30)
                    valorHoraAdicional = Math.Round(valorHoraAdicional, 2)

                    eventoRubica = "       - Valor Hora : ( Base / (Hora Dia * Dias do Mês)) "
                    eventoCodRubrica = "       - Valor Hora : ( " & Format(baseCalculoHoraExtra, "Standard") & " / ( 7.3333 * 30 )) = " & Format(valorHoraAdicional, "Standard")
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoHoraExtra, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' 10 hours at 10.00 with the 1.5 factor give 150.00.
                    valorHoraExtra = valorHoraAdicional * eventoQuantidadeHoraExtra * 1.5
                    valorHoraExtra = Math.Round(valorHoraExtra, 2)

                    eventoRubica = "       - Fórmula Cálculo : ( Hora Adicional * Quantidade * ( Hora Extra 50% / 100 )) "
                    eventoCodRubrica = "       - Fórmula Cálculo : (( " & Format(valorHoraAdicional, "Standard") & " * " & Format(eventoQuantidadeHoraExtra, "Standard") & " * ( 150 / 100)) = " & Format(valorHoraExtra, "Standard") & vbNewLine
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoHoraExtra, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    AddEvento(intEventoHoraExtra, eventoNomeHoraExtra, eventoQuantidadeHoraExtra, valorHoraExtra, baseINSSHoraExtra, baseFGTSHoraExtra, baseIRSHoraExtra, 0, 0, eventoBaseHoraExtra, eventoTipoCalculoHoraExtra, "EF", eventoTipoHoraExtra, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' Overtime feeds the DSR base along with the night premium.
                    totalBaseDSRVariaveis += valorHoraExtra

                    If baseINSSHoraExtra Then
                        totalBaseINSS += valorHoraExtra
                        totalBaseSalarioFamilia += valorHoraExtra
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra, modEventos.INSS, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra, modEventos.SALARIO_FAMILIA, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSHoraExtra Then
                        totalBaseFGTS += valorHoraExtra
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra, modEventos.FGTS, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSHoraExtra Then
                        totalBaseIRPF += valorHoraExtra
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra, modEventos.IRRF, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    totalBasePIS += valorHoraExtra
                    totalRendimentos += valorHoraExtra
                    totalBaseReceber += valorHoraExtra
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra, modEventos.PENSAO_ALIMENTICIA, valorHoraExtra, Sucesso)
                    If Not Sucesso Then Exit Sub
                Else
                    limpaMemoria(mesAnoPagamento, idColaborador, modEventos.HORA_EXTRA_50)
                End If

                ' ********** Hora Extra 100%
                If pagamentoHoraExtra100 Then

                    valorHoraAdicional = baseCalculoHoraExtra / (7.3333 * 30)
                    valorHoraAdicional = Math.Round(valorHoraAdicional, 2)

                    eventoRubica = "       - Valor Hora : ( Base / (Hora Dia * Dias do Mês)) "
                    eventoCodRubrica = "       - Valor Hora : ( " & Format(baseCalculoHoraExtra, "Standard") & " / ( 7.3333 * 30 )) = " & Format(valorHoraAdicional, "Standard")
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoHoraExtra100, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' The same hour value as the 50% block, recomputed from the same base; 10
                    ' hours with the factor of 2 give 200.00.
                    valorHoraExtra = valorHoraAdicional * eventoQuantidadeHoraExtra100 * 2
                    valorHoraExtra = Math.Round(valorHoraExtra, 2)

                    eventoRubica = "       - Fórmula Cálculo : ( Hora Adicional * Quantidade * ( Hora Extra 100% / 100 )) "
                    eventoCodRubrica = "       - Fórmula Cálculo : (( " & Format(valorHoraAdicional, "Standard") & " * " & Format(eventoQuantidadeHoraExtra100, "Standard") & " * ( 200 / 100)) = " & Format(valorHoraExtra, "Standard") & vbNewLine
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, intEventoHoraExtra100, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    AddEvento(intEventoHoraExtra100, eventoNomeHoraExtra100, eventoQuantidadeHoraExtra100, valorHoraExtra, baseINSSHoraExtra100, baseFGTSHoraExtra100, baseIRSHoraExtra100, 0, 0, eventoBaseHoraExtra100, eventoTipoCalculoHoraExtra100, "EF", eventoTipoHoraExtra100, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    totalBaseDSRVariaveis += valorHoraExtra

                    If baseINSSHoraExtra100 Then
                        totalBaseINSS += valorHoraExtra
                        totalBaseSalarioFamilia += valorHoraExtra
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra100, modEventos.INSS, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra100, modEventos.SALARIO_FAMILIA, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseFGTSHoraExtra100 Then
                        totalBaseFGTS += valorHoraExtra
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra100, modEventos.FGTS, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    If baseIRSHoraExtra100 Then
                        totalBaseIRPF += valorHoraExtra
                        salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra100, modEventos.IRRF, valorHoraExtra, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    totalBasePIS += valorHoraExtra
                    totalRendimentos += valorHoraExtra
                    totalBaseReceber += valorHoraExtra
                    salvaMemoria(mesAnoPagamento, idColaborador, intEventoHoraExtra100, modEventos.PENSAO_ALIMENTICIA, valorHoraExtra, Sucesso)
                    If Not Sucesso Then Exit Sub
                Else
                    limpaMemoria(mesAnoPagamento, idColaborador, modEventos.HORA_EXTRA_100)
                End If

                ' ********** PAGAMETO DSR Variaveis
                Dim habilitaDSR As String = classPrincipal.GetConfig("habilita.evento.dsr", Nothing, "", "")
                Dim valorDSR As Double = 0
                Dim valorDSRDia As Double = 0

                ' The DSR on variable earnings is paid only when habilita.evento.dsr is "S"; a
                ' DSR_S_VARIAVEIS row in the event loop does not book it by itself.
                If habilitaDSR = "S" Then

                    ' The variable base per working day times the Sundays, truncated to two
                    ' decimals: 110 over 24 days is 4.5833, times 5 Sundays is 22.9166, kept as
                    ' 22.91.
                    valorDSRDia = totalBaseDSRVariaveis / CDbl(txtDiasUteis.Text)
                    valorDSR = valorDSRDia * CDbl(txtDomingo.Text)
                    valorDSR = ModPrincipal.Truncate(valorDSR, 2)

                    ' A zero or negative DSR books nothing and leaves the totals untouched.
                    If valorDSR > 0 Then

                        ' The base flags come from the DSR row of the evento table rather than
                        ' from BuscaBaseEvento.
                        Sql = "select * from evento where id = " & modEventos.DSR_S_VARIAVEIS
                        If classMySQL.Consultar(Sql, REGRecordsetConfig, True, True) Then
                            If REGRecordsetConfig.RecordCount > 0 Then

                                Dim baseINSSDSRVariaveis As Integer
                                ' Null vrBcCp15, vrBcCp20 and vrBcCp25 count as 0. They are passed
                                ' as the three DSR arguments of AddEvento.
                                If Not IsDBNull(REGRecordsetConfig.Fields("vrBcCp15").Value) Then
                                    baseINSSDSRVariaveis = REGRecordsetConfig.Fields("vrBcCp15").Value
                                Else
                                    baseINSSDSRVariaveis = 0
                                End If

                                Dim baseFGTSDSRVariaveis As Integer
                                If Not IsDBNull(REGRecordsetConfig.Fields("vrBcCp20").Value) Then
                                    baseFGTSDSRVariaveis = REGRecordsetConfig.Fields("vrBcCp20").Value
                                Else
                                    baseFGTSDSRVariaveis = 0
                                End If

                                Dim baseIRSDSRVariaveis As Integer
                                If Not IsDBNull(REGRecordsetConfig.Fields("vrBcCp25").Value) Then
                                    baseIRSDSRVariaveis = REGRecordsetConfig.Fields("vrBcCp25").Value
                                Else
                                    baseIRSDSRVariaveis = 0
                                End If

                                Dim domingos As String
                                ' A single-digit Sunday count is padded to two digits for the
                                ' quantity below.
                                If txtDomingo.Text.Length = 1 Then
                                    domingos = "0" & txtDomingo.Text
                                Else
                                    domingos = txtDomingo.Text
                                End If

                                ' The quantity packs both counts into one number: 25 working days
                                ' and 5 Sundays give "25,05", which CDbl reads as 25.05 where the
                                ' comma is the decimal separator.
                                AddEvento(modEventos.DSR_S_VARIAVEIS, "D.S.R.", CDbl(txtDiasUteis.Text & "," & domingos), valorDSR, REGRecordsetConfig.Fields("base_inss").Value, REGRecordsetConfig.Fields("base_fgts").Value, REGRecordsetConfig.Fields("base_irpf").Value, 0, 0, "Horas", "P", "EF", "P", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSRVariaveis, baseFGTSDSRVariaveis, baseIRSDSRVariaveis, dataPagamento, Sucesso)
                                If Not Sucesso Then Exit Sub

                                ' Preenchendo a variavel de calculo de bases
                                If REGRecordsetConfig.Fields("base_inss").Value = 1 Then totalBaseINSS += valorDSR
                                ' Each total grows only when its evento flag equals 1; DSR flagged
                                ' for INSS also joins the salário família base.
                                If REGRecordsetConfig.Fields("base_inss").Value = 1 Then totalBaseSalarioFamilia += valorDSR
                                If REGRecordsetConfig.Fields("base_fgts").Value = 1 Then totalBaseFGTS += valorDSR
                                If REGRecordsetConfig.Fields("base_irpf").Value = 1 Then totalBaseIRPF += valorDSR
                                If REGRecordsetConfig.Fields("base_periculosidade").Value = 1 Then totalBasePericulosidade += valorDSR

                                ' The DSR joins the férias base, gross, rendimentos and PIS
                                ' whatever its flags.
                                TotalBaseFeriasCalculada += valorDSR
                                totalBaseReceber += valorDSR
                                totalRendimentos += valorDSR
                                totalBasePIS += valorDSR
                            End If
                        End If
                        ' Closed inside the positive-DSR branch, so a zero DSR never opens the
                        ' recordset here.
                        REGRecordsetConfig.Close()

                    End If
                End If

                ' ********** Salario Familia
                Dim baseSalarioFamilia As Double = 0
                Dim qtdDependentes As Integer = 0
                Dim SalarioFamilia As Double = 0

                ' Employees on INSS leave get no salário família; limpaMemoria is called for it
                ' instead.
                If colaboradorAfastadoINSS = False Then

                    ' With zero dependants, limpaMemoria is called for SALARIO_FAMILIA instead of
                    ' booking anything.
                    qtdDependentes = BuscaQtdeDependentes(idColaborador) ' buscar no cadastro de colaborador

                    If qtdDependentes > 0 Then

                        ' BuscaSalarioFamilia receives the salário família base built from the
                        ' INSS-flagged earnings. A return of 0 books nothing, and in that case
                        ' limpaMemoria is not called either.
                        baseSalarioFamilia = BuscaSalarioFamilia(totalBaseSalarioFamilia) ' buscar na tabela de salario família
                        If baseSalarioFamilia > 0 Then
                            'adicionar evento no calculos folha
                            SalarioFamilia = qtdDependentes * baseSalarioFamilia
                            ' 2 dependants at 50.00 give 100.00.
                            SalarioFamilia = Math.Round(SalarioFamilia, 2)

                            eventoRubica = "       - Fórmula Cálculo : ( Nº Dependentes * Valor Dependente ) " & vbNewLine
                            eventoCodRubrica = "       - Fórmula Cálculo : ( " & qtdDependentes & " * " & Format(baseSalarioFamilia, "Standard") & " = " & Format(SalarioFamilia, "Standard") & vbNewLine

                            salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.SALARIO_FAMILIA, eventoRubica, eventoCodRubrica, Sucesso)
                            If Not Sucesso Then Exit Sub

                            ' Booked with no base flags, so the amount adds only to the gross and
                            ' the pension base below.
                            AddEvento(modEventos.SALARIO_FAMILIA, "Salário Família", qtdDependentes, SalarioFamilia, 0, 0, 0, 0, 0, "Salário Base", "V", "EI", "P", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                            If Not Sucesso Then Exit Sub

                            totalBaseReceber += SalarioFamilia
                            salvaMemoria(mesAnoPagamento, idColaborador, modEventos.SALARIO_FAMILIA, modEventos.PENSAO_ALIMENTICIA, SalarioFamilia, Sucesso)
                            If Not Sucesso Then Exit Sub
                        End If

                    Else
                        limpaMemoria(mesAnoPagamento, idColaborador, modEventos.SALARIO_FAMILIA)
                    End If
                Else
                    limpaMemoria(mesAnoPagamento, idColaborador, modEventos.SALARIO_FAMILIA)
                End If

                ' ********** INSS
                Dim ValorRefINSS As Double = 0
                ' The uncapped INSS base is kept for the encargos report, while the base for the
                ' employee's INSS is cut to TetoINSS.
                Dim baseDaFolhaINSS As Double = Math.Round(totalBaseINSS, 2)
                If totalBaseINSS > TetoINSS Then
                    totalBaseINSS = TetoINSS
                End If

                ' Atualizando Folha INSS
                atualizarFolhaINSS(idColaborador, mesAnoPagamento, totalBaseINSS)

                ' The employee's INSS on the capped base; atualizarFolhaINSS has already stored
                ' that capped base.
                ValorRefINSS = BuscaINSS(totalBaseINSS, mesAnoPagamento, idColaborador, Sucesso)
                If Not Sucesso Then Exit Sub

                If ValorEventoAbonoPagoFolha > 0 Then
                    ValorRefINSS -= ValorEventoAbonoPagoFolha
                End If

                ' INSS already withheld on a férias row comes off: 500 computed with 300 withheld
                ' on férias leaves 200 for this event.
                If ValorTotalInssFerias > 0 Then
                    ValorRefINSS -= ValorTotalInssFerias
                End If

                ValorRefINSS = Math.Round(ValorRefINSS, 2)

                ' The INSS amount comes off the IRRF base before BuscaIRPF reads it, and the
                ' memory entry records it as a negative IRRF base amount.
                totalBaseIRPF -= ValorRefINSS

                salvaMemoria(mesAnoPagamento, idColaborador, modEventos.INSS, modEventos.IRRF, -1 * ValorRefINSS, Sucesso)
                If Not Sucesso Then Exit Sub

                ' An event is booked only for a positive amount, but the discount total below
                ' takes ValorRefINSS whatever its sign.
                If ValorRefINSS > 0 Then
                    AddEvento(modEventos.INSS, "INSS", perc_inss, ValorRefINSS, 0, 0, 1, 0, 0, "Salário Base", "P", "EI", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub
                End If

                totalBaseDescontar += ValorRefINSS

                ' ********** IRRF
                Dim regValoresDeducao As Double = 0
                Dim IRPFRefPPR As Double = 0
                Dim IRPFRef As Double = 0
                Dim IRPFPPRRef As Double = 0
                Dim ValorDeducaoPPR As Double = 0
                Dim ValorIRRF As Double = 0
                Dim ValorRefIRPFTotal As Double = 0
                Dim ValorEventoDependentesIRRF As Double = 0
                Dim qtdDependentesIRRF As Integer = 0

                ' Without a pension the regular lookup is used. With one, a pension-aware lookup
                ' gives a first figure that only shapes the pension base; the tax is redone after
                ' the pension is taken off.
                If pagamentoPensao = False Then
                    ' buscando o IRPF na tabela de valores percentuais sobre o total das bases IRPF
                    IRPFRef = BuscaIRPF(totalBaseIRPF, idColaborador, False, mesAnoPagamento, Sucesso, ValorEventoDependentesIRRF, qtdDependentesIRRF)
                Else
                    IRPFRef = BuscaIRPF_comPensao(totalBaseIRPF, idColaborador, True, ValorEventoDependentesIRRF, qtdDependentesIRRF)
                End If

                ' A negative base is stored as 0, but the tax formula below still uses
                ' totalBaseIRPF as it is.
                ValorRefIRPFTotal = Math.Round(totalBaseIRPF, 2)

                If ValorRefIRPFTotal < 0 Then ValorRefIRPFTotal = 0
                ' With a pension, the stored IRPF base is written after the pension recalculation
                ' instead.
                If pagamentoPensao = False Then
                    ' Atualiza valor do Total base de IRPF
                    atualizarFolhaIrpf(idColaborador, mesAnoPagamento, ValorRefIRPFTotal)
                End If

                ' The deduction is copied from valorDeducao here, before the PPR block calls
                ' BuscaIRPF again.
                regValoresDeducao = valorDeducao

                ' PPR income is taxed on its own: ValorDeducaoPPR is the PPR amount times the PPR
                ' rate less valorDeducao_ppr, and it is added to the regular tax. The extra
                ' BuscaIRPF call only supplies the rate shown on the IRRF event.
                If ValorRefIRPF > 0 Then
                    ValorEventoDependentesIRRF = 0
                    regIRPF = 1

                    IRPFPPRRef = BuscaIRPF_PPR(ValorRefIRPF)
                    ValorDeducaoPPR = ValorRefIRPF * (IRPFPPRRef / 100) - valorDeducao_ppr
                    IRPFRefPPR = BuscaIRPF(ValorRefIRPFTotal, idColaborador, False, mesAnoPagamento, Sucesso, ValorEventoDependentesIRRF, qtdDependentesIRRF)
                End If

                ' And binds tighter than Or, so the tax is computed when the regular rate and base
                ' are both positive, or when the PPR rate and PPR tax are both positive. VB's And
                ' and Or evaluate both sides.
                If IRPFRef > 0 And totalBaseIRPF > 0 Or IRPFPPRRef > 0 And ValorDeducaoPPR > 0 Then

                    ' Base times rate, less the deduction, plus the PPR part: 4000 at 15% less 350
                    ' gives 250.00.
                    ValorIRRF = totalBaseIRPF * (IRPFRef / 100) - regValoresDeducao
                    ValorIRRF += ValorDeducaoPPR
                    ValorIRRF = Math.Round(ValorIRRF, 2)

                    If IRPFRefPPR > 0 Then
                        IRPFRef = IRPFRefPPR
                    End If

                    ' With a pension, this first figure is not booked; it only shapes the pension
                    ' base below.
                    If pagamentoPensao = False Then
                        ' colocando o evento IRPF na folha 
                        If ValorIRRF > 10 Then

                            ' Amounts of 10 or less get no formula line, no event and no discount.
                            eventoRubica = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "
                            eventoCodRubrica = "   - Fórmula Cálculo : (( " & Format(totalBaseIRPF, "Standard") & " * ( " & Format(IRPFRef, "Standard") & " / 100)) - " & Format(regValoresDeducao, "Standard") & "  = " & Format(ValorIRRF, "Standard")
                            salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.IRRF, eventoRubica, eventoCodRubrica, Sucesso)
                            If Not Sucesso Then Exit Sub

                            AddEvento(modEventos.IRRF, "IRRF", IRPFRef, ValorIRRF, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                            If Not Sucesso Then Exit Sub

                            totalBaseDescontar += ValorIRRF
                        End If
                    End If

                End If

                ' rotina de pensao paga pela folha 
                Dim TotalRefPensao As Double = 0

                ' The pension is computed after INSS and the first IRRF figure, and the IRRF is
                ' then recalculated on a base net of the pension.
                If pagamentoPensao = True Then
                    intEventoPensao = modEventos.PENSAO_ALIMENTICIA
                    eventoNomePensao = "Pensão Alimentícia"
                    eventoCalculoPensao = eventoQuantidadePensao
                    eventoBaseCalculoPensao = "Salário Base"
                    eventoTipoCalculoPensao = "P"
                    eventoTipoPensao = "D"

                    Dim valorBasePensao As Double

                    ' The first IRRF counts in the pension base only above 10, the same threshold
                    ' used for booking it.
                    If ValorIRRF > 10 Then

                        ' e.g. a gross of 3000 less 100 IRRF, 250 INSS and no advance gives 2650.
                        valorBasePensao = totalBaseReceber - (ValorIRRF + ValorRefINSS + descontoAdiant)

                        eventoRubica = "   - Fórmula Base Cálculo : total Receita - ( IRPF + INSS + Adiantamento ) "
                        eventoCodRubrica = "   - Fórmula Base Cálculo : " & Format(totalBaseReceber, "Standard") & " ( " & Format(ValorIRRF, "Standard") & " + " & Format(ValorRefINSS, "Standard") & " + " & Format(descontoAdiant, "Standard") & " ) = " & Format(valorBasePensao, "Standard")
                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.PENSAO_ALIMENTICIA, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub
                    Else

                        valorBasePensao = totalBaseReceber - (ValorRefINSS + descontoAdiant)

                        eventoRubica = "   - Fórmula Base Cálculo : total Receita - ( INSS + Adiantamento ) "
                        eventoCodRubrica = "   - Fórmula Base Cálculo : " & Format(totalBaseReceber, "Standard") & " ( " & Format(ValorRefINSS, "Standard") & " + " & Format(descontoAdiant, "Standard") & " ) = " & Format(valorBasePensao, "Standard")
                        salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.PENSAO_ALIMENTICIA, eventoRubica, eventoCodRubrica, Sucesso)
                        If Not Sucesso Then Exit Sub
                    End If

                    valorBasePensao = Math.Round(valorBasePensao, 2)
                    ' A percentage of the rounded base: 2650 at 30 gives 795.00.
                    TotalRefPensao = valorBasePensao * eventoCalculoPensao / 100

                    eventoRubica = "   - Fórmula Cálculo : ( Base *  % Pensão ) / 100 "
                    eventoCodRubrica = "   - Fórmula Cálculo : ( " & Format(valorBasePensao, "Standard") & " * " & Format(eventoQuantidadePensao, "Standard") & " ) / 100 = " & Format(TotalRefPensao, "Standard")
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.PENSAO_ALIMENTICIA, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                    TotalRefPensao = Math.Round(TotalRefPensao, 2)

                    AddEvento(intEventoPensao, eventoNomePensao, eventoCalculoPensao, TotalRefPensao, 0, 0, 0, 0, 0, eventoBaseCalculoPensao, eventoTipoCalculoPensao, "EF", eventoTipoPensao, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, baseINSSDSR, baseFGTSDSR, baseIRSDSR, dataPagamento, Sucesso)
                    If Not Sucesso Then Exit Sub

                    ' The pension is a discount and comes off the IRRF base before the second
                    ' lookup.
                    totalBaseDescontar += TotalRefPensao

                    ' Abatendo o Valor da pensao da base IRRF
                    totalBaseIRPF -= TotalRefPensao

                    ' The dependant figures are reset so that the second BuscaIRPF, now told a
                    ' pension exists, starts from zero. These are the figures AddRelIRPF receives.
                    ValorEventoDependentesIRRF = 0
                    qtdDependentesIRRF = 0
                    IRPFRef = BuscaIRPF(totalBaseIRPF, idColaborador, True, mesAnoPagamento, Sucesso, ValorEventoDependentesIRRF, qtdDependentesIRRF)

                    ValorRefIRPFTotal = Math.Round(totalBaseIRPF, 2)
                    If ValorRefIRPFTotal < 0 Then ValorRefIRPFTotal = 0

                    ' Atualiza valor do Total base de IRPF
                    atualizarFolhaIrpf(idColaborador, mesAnoPagamento, ValorRefIRPFTotal)
                    ' The deduction is taken again after the second lookup, replacing the one from
                    ' the first pass.
                    regValoresDeducao = valorDeducao
                    ValorIRRF = 0

                    ' Same rule as the first pass, without the PPR part.
                    If IRPFRef > 0 And totalBaseIRPF > 0 Then

                        ValorIRRF = totalBaseIRPF * (IRPFRef / 100) - regValoresDeducao
                        ValorIRRF = Math.Round(ValorIRRF, 2)

                        If IRPFRefPPR > 0 Then
                            IRPFRef = IRPFRefPPR
                        End If

                        If ValorIRRF > 10 Then

                            eventoRubica = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "
                            eventoCodRubrica = "   - Fórmula Cálculo : (( " & Format(totalBaseIRPF, "Standard") & " * ( " & Format(IRPFRef, "Standard") & " / 100)) - " & Format(regValoresDeducao, "Standard") & "  = " & Format(ValorIRRF, "Standard")
                            salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.IRRF, eventoRubica, eventoCodRubrica, Sucesso)
                            If Not Sucesso Then Exit Sub

                            AddEvento(modEventos.IRRF, "IRRF", IRPFRef, ValorIRRF, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "D", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                            If Not Sucesso Then Exit Sub

                            totalBaseDescontar += ValorIRRF
                        End If
                    End If

                End If

                ' ********** FGTS
                Dim FGTSRef As Double = 0
                Dim RefTotalFgts As Double = 0

                ' FGTS is a fixed 8% of its base: 3000 gives 240.00.
                FGTSRef = 8

                ' A base of 0 or less skips the calculation, leaving RefTotalFgts at 0.
                If FGTSRef > 0 And totalBaseFGTS > 0 Then

                    ' Colocando o valor total base do Fgts
                    atualizarFolhaFgts(idColaborador, mesAnoPagamento, totalBaseFGTS)

                    RefTotalFgts = totalBaseFGTS * (FGTSRef / 100)
                    RefTotalFgts = Math.Round(RefTotalFgts, 2)
                    eventoRubica = "   - Fórmula Cálculo :  Base * (% Percentual / 100) "
                    eventoCodRubrica = "   - Fórmula Cálculo : " & Format(totalBaseFGTS, "Standard") & " * ( " & Format(FGTSRef, "Standard") & " / 100)  = " & Format(RefTotalFgts, "Standard")
                    salvaMemoriaFormula(mesAnoPagamento, idColaborador, modEventos.FGTS, eventoRubica, eventoCodRubrica, Sucesso)
                    If Not Sucesso Then Exit Sub

                End If

                ' The FGTS event and its report row are written for every employee, with a 0
                ' amount when the base was not positive.
                AddEvento(modEventos.FGTS, "FGTS", FGTSRef, RefTotalFgts, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "N", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                If Not Sucesso Then Exit Sub

                AddRelFGTS(FGTSRef, totalBaseFGTS, RefTotalFgts, idColaborador, mesAnoPagamento, MesAno, Sucesso)
                If Not Sucesso Then Exit Sub

                ' Aqui verifica se o valor do IRRF é menor que o Valor mínimo para desconto em folha
                If ValorIRRF <= 10 Then
                    ' For the reports, an IRRF of 10 or less counts as none.
                    ValorIRRF = 0
                End If

                ' The totals are rounded and passed to addFolhaTotal before the overflow
                ' adjustment below, so that row keeps the gross without any Estouro amount.
                totalBaseReceber = Math.Round(totalBaseReceber, 2)
                totalBaseDescontar = Math.Round(totalBaseDescontar, 2)

                ' Adiciona os valores dos totais bases antes dos descontos.
                addFolhaTotal(idColaborador, mesAnoPagamento, totalBaseReceber, descontoAdiant, ValorRefINSS, ValorIRRF, ValorRefIRPFTotal, totalBaseINSS, RefTotalFgts, totalBaseFGTS, ValorAtraso, Sucesso, totalBasePIS)
                If Not Sucesso Then Exit Sub

                ' When discounts exceed earnings, the difference is booked as an earning this
                ' month and carried as a discount into next month. With 2300 earned and 2500
                ' discounted, the 200.00 difference raises the gross to 2500 and the net to 0.
                If totalBaseDescontar > totalBaseReceber Then

                    Dim ValorEstouro As Double = totalBaseDescontar - totalBaseReceber
                    ValorEstouro = Math.Round(ValorEstouro, 2)

                    ' The first day of the period, built as day/month/year text. Mid on the
                    ' Integer reads positions 5-6 for the month and 1-4 for the year.
                    Dim Dt As Date = CDate("01/" & Mid(mesAnoPagamento, 5, 2) & "/" & Mid(mesAnoPagamento, 1, 4))
                    AddEvento(modEventos.ESTOURO_MES, "Estouro do mês", 1, ValorEstouro, 0, 0, 0, 0, 0, "Salário Base", "V", "EI", "P", idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, 0, 0, 0, dataPagamento, Sucesso)
                    totalBaseReceber += ValorEstouro

                    If Not Sucesso Then Exit Sub

                    Dim dtNext As Date = Dt.AddMonths(1)
                    ' The next month's period key, read from the date's text at positions 7-10 and
                    ' 4-5, which fits a dd/MM/yyyy short date. A December period rolls into
                    ' January of the next year.
                    Dim strMesAno As Integer = CInt(Mid(dtNext, 7, 4) & Mid(dtNext, 4, 2))
                    Dim strDel As String
                    ' Any earlier carry-over row with id 328 for that month is deleted first, so a
                    ' rerun leaves a single row.
                    strDel = "DELETE FROM `colaborador_evento` WHERE `ano_mes`=" & strMesAno & " AND `id_colaborador` = " & idColaborador & " AND `id_evento` = 328"

                    classMySQL.Executar(strDel, True, True, 0)

                    Sql = "insert into colaborador_evento set "
                    Sql = Sql & "id_colaborador=" & idColaborador & ","
                    Sql &= "id_evento=328,"
                    Sql &= "descricao= 'Estouro do mês anterior',"
                    Sql &= "fixo=0,"
                    ' Replace swaps a comma decimal separator for a dot so the number is valid
                    ' SQL, e.g. 200,5 becomes 200.5.
                    Sql = Sql & "quantidade=" & Replace(CStr(ValorEstouro), ",", ".") & ","
                    Sql = Sql & "valor=" & Replace(CStr(ValorEstouro), ",", ".") & ","
                    Sql &= "tipo='D',"
                    Sql &= "tipo_calculo='V',"
                    Sql &= "base_calculo='Salário Base',"
                    Sql = Sql & "ano_mes=" & strMesAno & " "
                    ' The Finally block still runs after this Exit Sub and sends its own ROLLBACK.
                    If Not classMySQL.Executar(Sql, True, True, 0) Then
                        MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")
                        Sucesso = False
                        strInsert = "ROLLBACK"
                        classMySQL.Executar(strInsert, True, True, 0)
                        Exit Sub
                    End If
                End If

                ' After an overflow the gross was raised to the discount total, so the net comes
                ' out as 0.
                Dim LiquidoReceber As Double = totalBaseReceber - totalBaseDescontar
                LiquidoReceber = Math.Round(LiquidoReceber, 2)

                ' Atualizar a coluna  Liquido a receber
                atualizarFolhaLiquidoReceber(idColaborador, mesAnoPagamento, LiquidoReceber)

                ' With rounding enabled, salvarEventoArredondamento receives the net and both
                ' totals.
                If configArredondamento = "S" Then
                    Call salvarEventoArredondamento(totalBaseReceber, totalBaseDescontar, idColaborador, mesAnoPagamento, MesAno, intSalarioBase, mesReferencia, dataPagamento, LiquidoReceber, Sucesso)
                End If

                ' Month and year as Integers from the same txtMesAno digits; BuscaMes turns them
                ' into the text AddRelLiquido stores.
                Dim strMes As Integer = CInt(Mid(Me.txtMesAno.Text, 1, 2))
                Dim strAno As Integer = CInt(Mid(Me.txtMesAno.Text, 3, 4))

                Dim strBuscaMes As String
                strBuscaMes = BuscaMes(strMes, strAno)

                ' The férias encargos split applies only when both a férias value and férias INSS
                ' are present.
                If ValorTotalFerias > 0 And ValorTotalInssFerias > 0 Then

                    Dim totalBaseReceberInss As Double = 0

                    ' - Tratamento de pagamento de Férias e base maior que Teto para gerar o encargo
                    totalBaseReceber = Math.Round(totalBaseReceber, 2) ' total bruto recebido
                    ' When the gross is above the ceiling, the excess less
                    ' valorEventoInssEventoFerias is passed as the last AddRelEncargosINSS
                    ' argument; otherwise that argument stays 0.
                    TetoINSS = Math.Round(TetoINSS, 2)

                    If totalBaseReceber > TetoINSS Then
                        totalBaseReceberInss = totalBaseReceber - TetoINSS
                        totalBaseReceberInss -= valorEventoInssEventoFerias
                    End If

                    totalBaseINSS = Math.Round(totalBaseINSS, 2)
                    baseDaFolhaINSS = Math.Round(baseDaFolhaINSS, 2)

                    ' When the base was not capped, both the capped and the full base drop by the
                    ' férias value: 3000 and 3000 with 1000 in férias become 2000 and 2000. When
                    ' it was capped, only the capped base drops.
                    If totalBaseINSS = baseDaFolhaINSS Then
                        totalBaseINSS -= ValorTotalFerias
                        baseDaFolhaINSS -= ValorTotalFerias
                    Else
                        totalBaseINSS -= ValorTotalFerias
                    End If

                    totalBaseINSS = Math.Round(totalBaseINSS, 2)
                    baseDaFolhaINSS = Math.Round(baseDaFolhaINSS, 2)

                    AddRelEncargosINSS(idColaborador, MesAno, totalBaseINSS, baseDaFolhaINSS, SalarioFamilia, 0, perc_inss, ValorRefINSS, id_faixa, mesAnoPagamento, totalBaseReceberInss)
                    ' Adicionando valores de férias encargo
                    AddRelEncargosINSS_Ferias(idColaborador, MesAno, ValorTotalFerias, TetoINSS, 0, 0, 0, ValorTotalInssFerias, id_faixa, mesAnoPagamento)

                Else

                    ' Without férias, both bases go to the report as the INSS step left them.
                    AddRelEncargosINSS(idColaborador, MesAno, totalBaseINSS, baseDaFolhaINSS, SalarioFamilia, 0, perc_inss, ValorRefINSS, id_faixa, mesAnoPagamento, 0)

                End If

                ' ValorIRRF is 0 here when the tax was 10 or less.
                AddRelIRPF(idColaborador, MesAno, mesPagamento, totalRendimentos, ValorRefINSS, qtdDependentesIRRF, ValorEventoDependentesIRRF, IRPFRef, valorDeducao, ValorIRRF, mesAnoPagamento, dataPagamento, TotalRefPensao)

                ' adicionando valores do pagamento Liquido do Colaborador
                AddRelLiquido(idColaborador, MesAno, strBuscaMes, mesAnoPagamento, LiquidoReceber)

                ' Adicionando os evento Pis Abono do Colaborador
                AddRelPIS(idColaborador, MesAno, mesAnoPagamento, totalBasePIS)

                ' The 13º and férias provisions use different salaries: salarioProvisao13 keeps
                ' the salary as first read, while valorSalario is 0 for an employee on INSS leave.
                prepararProvissao13Salario(idColaborador, strMes, strAno, DataAdimissao, mesAnoPagamento, salarioProvisao13)

                ' preparando o Cáculo de Ferias
                prepararProvissaoFerias(idColaborador, MesAno, valorSalario, TotalBaseFeriasCalculada, strMes, strAno, DataAdimissao, mesAnoPagamento)

                ' Company encargos use the FGTS base and amount together with the salário família
                ' paid.
                prepararEncargosEmpresa(idColaborador, MesAno, totalBaseFGTS, SalarioFamilia, RefTotalFgts, mesAnoPagamento)


                ' INSERINDO NA TABELA DE ESOCIAL
                Dim returnRS As New Recordset
                ' A pending eSocial row is added for each employee before the COMMIT.
                Dim newId As Integer = 0
                Dim strSQL As String = String.Empty
                Dim nameColaborador As String = String.Empty
                '>>>>>>>>>>busca ultimo ID<<<<<<<<<<<<
                strSQL = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
                ' The new id is the current maximum plus one, read again for each employee.
                Call classMySQL.Consultar(strSQL, returnRS, True, True)
                If returnRS.RecordCount > 0 Then
                    ' On an empty table Max returns NULL. Assigning that to an Integer throws, and
                    ' the Catch sets newId to 0, so the first row gets id 1.
                    Try
                        newId = returnRS.Fields("id").Value
                    Catch ex As Exception
                        newId = 0
                    End Try
                End If
                ' Closed whether or not a row was read.
                If Not returnRS Is Nothing Then
                    returnRS.Close()
                End If
                'Busca o nome do colaborador
                Try
                    ' The name only labels the eSocial event; a missing or null name leaves it
                    ' empty.
                    strSQL = "Select * from colaborador where id = '" & idColaborador & "' "
                    If classMySQL.Consultar(strSQL, REGRecordsetConfig, True, True) Then
                        If REGRecordsetConfig.RecordCount > 0 Then nameColaborador = IIf(IsDBNull(REGRecordsetConfig.Fields("nome").Value), "", REGRecordsetConfig.Fields("nome").Value)
                    End If
                    If Not REGRecordsetConfig Is Nothing Then REGRecordsetConfig.Close()
                    '>>>>>>>>>>>inserindo novo evento na table >>>>>>>>>>>>>
                    newId = newId + 1
                    strSQL = "insert into eventosEsocial ("
                    strSQL &= "id, evento, status, data, id_empresa, pkey, identificador, info_complementar) Values ("
                    strSQL = strSQL & newId & ", "
                    ' Single quotes in the name are doubled so they stay inside the SQL string
                    ' literal.
                    strSQL = strSQL & "'S-1200 - Remuneração de Trabalhador vinculado ao Regime Geral de Previd. Social - " & Replace(nameColaborador, "'", "''") & "', "
                    ' status comes from ModPrincipal.eSocialPendenteEnvio, pkey from a new GUID
                    ' and identificador from the employee id as a whole number; info_complementar
                    ' is always 'MENSAL'.
                    strSQL = strSQL & "'" & ModPrincipal.eSocialPendenteEnvio & "', "
                    strSQL = strSQL & "'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    strSQL = strSQL & ModPrincipal.getEmpresa() & ", "
                    strSQL = strSQL & "'" & ModPrincipal.GetGUID() & "', "
                    strSQL = strSQL & "'" & CLng(idColaborador) & "', "
                    strSQL &= "'MENSAL') "
                    ' Any exception in the name lookup or the insert is caught and dropped, and
                    ' the loop moves on to the next employee.
                    classMySQL.Executar(strSQL, True, True, 0)
                Catch ex As Exception
                End Try

            Next

            ' Reached only after every checked employee has gone through without an Exit Sub.
            strInsert = "COMMIT;"
            classMySQL.Executar(strInsert, True, True, 0)
            transacaoConcluida = True
            Finally
                ' Also runs when an exception is thrown; the exception continues to the caller
                ' after the rollback.
                If Not transacaoConcluida Then
                    If REGRecordsetConfig.State = ObjectStateEnum.adStateOpen Then REGRecordsetConfig.Close()
                    classMySQL.Executar("ROLLBACK", True, True, 0)
                End If
            End Try

            ' Runs only after a committed run. An Exit Sub inside the Try leaves before these
            ' lines, and an exception skips them.
            prepararResumo(MesAno, mesAnoPagamento)

            atualizaTabelaOrdensCurso()

            modLocal.GravaRastreamentoFolha("Calculo Folha - Geração dos Recibos referente ao mês :  " & MesAno, mesAnoPagamento, MesAno)

        Else
            ' Only the validation message is shown; no transaction was opened.
            MsgBox(msg, MsgBoxStyle.Exclamation, "Calculo Folha")
        End If

    End Sub
#End Region


End Class
