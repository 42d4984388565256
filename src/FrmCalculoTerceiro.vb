Imports Modulos

Partial Public Class FrmCalculoTerceiro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calculates pay for every checked provider inside one transaction opened below and committed
    ''' after the loop. Each provider's events, memory rows, totals, reports and reporting event are
    ''' written in sequence. The first helper that returns blnOk = False ends the whole method at
    ''' once: the remaining providers, the COMMIT, the monthly summary and the audit trail entry are
    ''' all skipped.
    ''' </summary>
    Private Sub ProcessarTerceiros()

        ' Only empty text is rejected here. Shorter or non-numeric text makes CInt throw at the
        ' next conversion.
        If txtMesAno.Text.Length <= 0 Then
            ' The message is modal, so nothing below runs until the user closes it. The START
            ' TRANSACTION has not been issued yet, so returning here leaves nothing to roll back.
            MsgBox("Mês/Ano é obrigatório.", MsgBoxStyle.Exclamation, "Calculo Terceiro")
            Exit Sub
        End If
        ' One recordset serves two queries for each provider: first the colaborador_evento rows,
        ' then the colaborador name lookup for the reporting event. It is closed after each use so
        ' the next Consultar can reopen it.
        Dim Rst As New ADODB.Recordset

        ' The text is read as MMYYYY. aMes becomes the integer YYYYMM used as the month key
        ' everywhere below, and aMesExt becomes "MM/YYYY" for display.
        Dim aMes As Integer = CInt(Mid$(txtMesAno.Text, 3, 4) & Mid$(txtMesAno.Text, 1, 2))
        ' For the input 032024, aMes becomes CInt("2024" & "03") = 202403 and aMesExt becomes
        ' "03/2024". Both keep these values for every provider in the run.
        Dim aMesExt As String = CStr(Mid$(txtMesAno.Text, 1, 2) & "/" & Mid$(txtMesAno.Text, 3, 4))

        ' Declared outside the provider loop. Each calculated provider sets it back to empty
        ' before the loop moves on, so every salary event is posted with an empty mes_referencia.
        Dim vMesRef As String = ""

        ' Holds the SQL text for the provider's event query, built in three pieces further down.
        Dim vComando As String

        ' Declared outside the loop, so all providers share the same value. It is passed to
        ' buscarValorArquivoS1220 and then to every AddEvento call.
        Dim vTipoColaborador As Integer

        ' Shared success flag. Every save helper below receives it, and each call is followed by a
        ' check that leaves the method. Its starting False is overwritten by the first helper
        ' call, SalvaDadosPrincipaisFolha.
        Dim blnOk As Boolean = False

        ' One transaction covers every checked provider, so the COMMIT after the loop is the only
        ' commit of this run.
        Call classMySQL.Executar("START TRANSACTION;", True, True, 0)

        ' Set to True only after the For Each finishes without an Exit Sub or an exception. The
        ' Finally reads it to decide whether to issue ROLLBACK.
        Dim blnConcluido As Boolean = False
        ' An Exit Sub inside this Try still runs the Finally. A helper that reports blnOk = False
        ' therefore rolls back the rows written for every earlier provider in this run. An
        ' exception also triggers the ROLLBACK and then propagates out of the method, so the
        ' COMMIT below is skipped in both cases.
        Try

        ' Only checked rows are processed. The sub-item positions 0, 6, 7, 8 and 9 must match the
        ' list's column layout.
        For Each LstItem As ListViewItem In lvColaborador.CheckedItems
            ' The id is kept as a Double. It is converted with CInt wherever an Integer is
            ' expected (memory, folha and report helpers), while AddEvento and the lookups receive
            ' the Double. A non-numeric cell throws here, and the Finally rolls the run back.
            Dim vIdColaborador As Double = CDbl(LstItem.SubItems(0).Text)
            Dim vNomeColaborador As String = LstItem.SubItems(6).Text
            Dim vRotinaEvento As Integer = CInt(LstItem.SubItems(7).Text)
            ' Only the value 1 changes the path below. Every other value, including 0, takes the
            ' BuscarSalario path with PRO_LABORE as the salary event. An empty cell makes CInt
            ' throw.
            Dim vTipoTributo As Integer = CInt(LstItem.SubItems(8).Text)
            ' This text is passed twice in the salary AddEvento calls: in the description position
            ' and in the base_calculo position.
            Dim vTipoReferencia As String = LstItem.SubItems(9).Text

            ' Variables declared here with an initializer start over for every provider. In Visual
            ' Basic, a local declared in a loop body without an initializer keeps the value it had
            ' at the end of the previous pass until it is assigned again. vMediaDSR and
            ' vRefTetoHoraExtra are examples.
            Dim vRefAdicionalInsalubridade As Double = 0
            Dim vTotalRepouso As Double = 0
            Dim vTotalProventoEventos As Double = 0
            Dim vMostrarDependenciaFormula As Double = 0
            Dim vMostrarReferenciaFormula As Double = 0
            Dim vMostrarDeducaoFormula As Double = 0
            ' Stays 0 when the provider has no PERICULOSIDADE row. A falta day is then simply the
            ' base divided by 30.
            Dim vValorTablePericulosidade As Double = 0
            Dim vRefProLaboreINSS As Double = 0
            Dim vSeparada As Double = 0
            Dim vRefSalarioNormal As Double
            ' Stays 0 without an ATRASO row, so addFolhaTotal then receives 0 as the atraso
            ' amount.
            Dim vValorDescontoAtraso As Double = 0
            Dim vRefTotalDiario As Double = 0
            ' Holds the hours figure behind the abono and periculosidade percentage factors. It is
            ' set to 220 before each use, and 220 leaves the amount unchanged.
            Dim vMediaDSR As Double
            Dim vRefTetoHoraExtra As Double
            Dim vBaseIrrfSalarioMaternidade As Boolean = False
            Dim vSe_TotalVencimento As Double = 0
            Dim vSe_TotalDiasTrabalhados As Double = 0

            Dim vIdEventoAtraso As Integer = 0
            Dim vDescricaoAtraso As String = ""
            Dim vRefAtrasoQuantidade As Double = 0
            Dim vBaseAtraso As String = ""
            Dim vTipoCalculoAtraso As String = ""
            Dim vTipoAtraso As String = ""
            ' Besides triggering the atraso block after the loop, this flag tells the
            ' periculosidade hours calculation to subtract vRefAtrasoQuantidade from the hours
            ' worked.
            Dim bExecutouAtraso As Boolean = False
            Dim vReferenciaTipoAtrasoINSS As Boolean = False
            Dim vReferenciaTipoAtrasoFGTS As Boolean = False
            Dim vReferenciaTipoAtrasoIRRF As Boolean = False
            Dim vReferenciaTipoAtrasoRepouso As Boolean = False
            Dim vCalcularAtraso As Boolean = False

            Dim vIdEventoValeTransporte As Integer = 0
            Dim vDescricaoValeTransporte As String = ""
            Dim vRefValeTransporteQuantidade As Double = 0
            Dim vBaseValeTransporte As String = ""
            Dim vTipoCalculoValeTransporte As String = ""
            Dim vTipoValeTransporte As String = ""
            ' Set only when a VALE_TRANSPORTE row is found. Without one, nothing is posted for
            ' vale transporte and no limpaMemoria call is made for it.
            Dim vLancaValeTransporte As Boolean = False
            Dim vReferenciaTipoValeTransporteINSS As Boolean = False
            Dim vReferenciaTipoValeTransporteFGTS As Boolean = False
            Dim vReferenciaTipoValeTransporteIRRF As Boolean = False
            Dim vReferenciaTipoValeTransporteRepouso As Boolean = False
            Dim vSalBaseInss As Double = 0
            Dim vReferenciaTipoValeTransportePericulosidade As Boolean = False

            Dim vIdEventoSalarioMensalistaAfastadoPago As Integer = 0
            Dim vDescricaoSalarioMensalistaAfastadoPago As String = ""
            Dim vRefSalarioMensalistaAfastadoPagoQuantidade As Double = 0
            Dim vBaseSalarioMensalistaAfastadoPago As String = ""
            Dim vTipoCalculoSalarioMensalistaAfastadoPago As String = ""
            Dim vTipoSalarioMensalistaAfastadoPago As String = ""
            ' Triggers the paid-leave block after the loop. Without such a row, no paid-leave
            ' memory is written or cleared.
            Dim vCalculosalarioAfastadoMensalistaPago As Boolean = False
            Dim vReferenciaTipoSalarioMensalistaAfastadoPagoINSS As Boolean = False
            Dim vReferenciaTipoSalarioMensalistaAfastadoPagoFGTS As Boolean = False
            Dim vReferenciaTipoSalarioMensalistaAfastadoPagoIRRF As Boolean = False
            Dim vReferenciaTipoSalarioMensalistaAfastadoPagoRepouso As Boolean = False
            Dim vCalcularReferenciaSalarioAfastadoMensalistaPago As Boolean = False

            Dim vIdEventoHoraFalta As Integer = 0
            Dim vDescricaoHoraFalta As String = ""
            Dim vRefHoraFaltaQuantidade As Double = 0
            Dim vBaseHoraFalta As String = ""
            Dim vTipoCalculoHoraFalta As String = ""
            Dim vRefHoraFaltaValor As Double = 0
            Dim vTipoHoraFalta As String = ""
            ' Triggers the falta block, which runs after periculosidade so that the daily value
            ' can include it.
            Dim vLancaHoraFalta As Boolean = False
            Dim vReferenciaTipoHoraFaltaINSS As Boolean = False
            Dim vReferenciaTipoHoraFaltaFGTS As Boolean = False
            Dim vReferenciaTipoHoraFaltaIRRF As Boolean = False
            Dim vCalcularHoraFalta As Boolean = False

            Dim vIdEventoPensaoAlimenticia As Integer = 0
            Dim vDescricaoPensaoAlimenticia As String = ""
            Dim vRefPensaoAlimenticiaQuantidade As Double = 0
            Dim vBasePensaoAlimenticia As String = ""
            Dim vTipoCalculoPensaoAlimenticia As String = ""
            ' The row's valor column, used as the pensão percentage of the pensão base. For
            ' example, 30 means 30%.
            Dim vValorPensaoAlimenticia As Double = 0
            Dim vTipoPensaoAlimenticia As String = ""
            ' Chooses between two withholding paths: a single pass without pensão, or a first pass
            ' that sizes the pensão followed by a second pass on the reduced base.
            Dim vLancaPensaoAlimenticia As Boolean = False

            Dim vIdEventoPericulosidade As Integer = 0
            Dim vDescricaoPericulosidade As String = ""
            Dim vRefPericulosidadeQuantidade As Double = 0
            Dim vBasePericulosidade As String = ""
            Dim vTipoCalculoPericulosidade As String = ""
            ' The row's valor, used as the percentage applied to vSe_TotalDiasTrabalhados. It is
            ' also the quantity posted with the periculosidade event.
            Dim vValorPericulosidade As Double = 0
            Dim vTipoPericulosidade As String = ""
            Dim vLancaPericulosidade As Boolean = False
            Dim vReferenciaTipoPericulosidadeINSS As Boolean = False
            Dim vReferenciaTipoPericulosidadeFGTS As Boolean = False
            Dim vReferenciaTipoPericulosidadeIRRF As Boolean = False
            Dim vCalcularPericulosidade As Boolean = False

            Dim vIdEventoHoraNoturno As Integer = 0
            Dim vDescricaoHoraNoturno As String = ""
            Dim vRefHoraNoturnoQuantidade As Double = 0
            Dim vBaseHoraNoturno As String = ""
            Dim vTipoCalculoHoraNoturno As String = ""
            ' The row's valor, handed to calcularAdicionalNoturno together with the hours and the
            ' night base.
            Dim vValorHoraNoturnoEvento As Double = 0
            Dim vTipoHoraNoturno As String = ""
            Dim bExecutouHoraNoturno As Boolean = False
            Dim vReferenciaTipoHoraNoturnoINSS As Boolean = False
            Dim vReferenciaTipoHoraNoturnoFGTS As Boolean = False
            Dim vReferenciaTipoHoraNoturnoIRRF As Boolean = False
            Dim vCalcularHoraNoturno As Boolean = False

            Dim vIdEventoHora50 As Integer = 0
            Dim vDescricaoHora50 As String = ""
            Dim vRefHora50Quantidade As Double = 0
            Dim vBaseHora50 As String = ""
            Dim vTipoCalculoHora50 As String = ""
            Dim vTipoHora50 As String = ""
            ' Triggers the 50% overtime block. Without a HORA_EXTRA_50 row, limpaMemoria is called
            ' for HORA_EXTRA_50 instead.
            Dim vCalcularHoraExtra50 As Boolean = False
            Dim vCalcularHoraExtra50INSS As Boolean = False
            Dim vCalcularHoraExtra50FGTS As Boolean = False
            Dim vCalcularHoraExtra50IRRF As Boolean = False
            Dim vCalcularHoraExtra50Referencia As Boolean = False

            Dim vIdEventoHora100 As Integer = 0
            Dim vDescricaoHora100 As String = ""
            Dim vRefHora100Quantidade As Double = 0
            Dim vBaseHora100 As String = ""
            Dim vTipoCalculoHora100 As String = ""
            Dim vTipoHora100 As String = ""
            Dim vCalcularHoraExtra100 As Boolean = False
            Dim vCalcularHoraExtra100INSS As Boolean = False
            Dim vCalcularHoraExtra100FGTS As Boolean = False
            Dim vCalcularHoraExtra100IRRF As Boolean = False
            Dim vCalcularHoraExtra100Referencia As Boolean = False

            Dim vIdEventoAbono As Integer = 0
            Dim vDescricaoAbono As String = ""
            Dim vRefAbonoQuantidade As Double = 0
            ' Only a non-NULL valor changes this. It is posted as the abono whenever
            ' configuracaoAbono is not 1.
            Dim vValorAbonoFixo As Double = 0
            Dim vBaseAbono As String = ""
            Dim vTipoCalculoAbono As String = ""
            Dim vTipoAbono As String = ""
            Dim bExecutouAbono As Boolean = False
            Dim vReferenciaTipoAbonoINSS As Boolean = False
            Dim vReferenciaTipoAbonoFGTS As Boolean = False
            Dim vReferenciaTipoAbonoIRRF As Boolean = False
            Dim vReferenciaTipoAbonoRepouso As Boolean = False
            Dim vCalcularReferenciaAbonoInss As Boolean = False
            ' Assigned on both branches when an ABONO row is read, and only read when
            ' bExecutouAbono is True, so a value carried over from an earlier provider is never
            ' used.
            Dim vSE_ListaEventoHorasAbono As Integer

            ' The salary base is taken from the BuscarSalario or BuscarSalarioRPA call below.
            ' After rounding it drives the salary event and every total seeded from it.
            Dim vBaseReferencia As Double = 0
            Dim vValorRefHoraINSS As Double = 0
            Dim vRefCargaHorario As Double = 0
            Dim vdataReferencia As Date
            ' Becomes the salary quantity only for a "DIA" source. The RPA path sets it to 1.
            Dim iDiasMesRHA As Integer
            ' The RPA path never assigns this, so it stays empty and an RPA provider always takes
            ' the non-"DIA" salary branch and the hours-based periculosidade proportion.
            Dim vTipoOrigemReferencia As String = ""
            Dim vTotalComissao As Double = 0
            ' The event id under which the salary and its memory rows are stored. The "DIA" branch
            ' posts PRO_LABORE directly instead of using this.
            Dim vIdEventoSalario As Integer
            Dim vPodeCalcularRPA As Boolean = False
            ' Starts True, so every provider with a tax type other than 1 is always calculated.
            ' Only the RPA check can turn it off.
            Dim vCalculaRPA As Boolean = True

            ' Tax type 1 uses the RPA path. The hours and days are set to 1, so the salary is
            ' posted as one unit of the whole amount. vValorRefHoraINSS stays 0, so every
            ' hour-based amount below (sobreaviso, hour-based "P" events, paid leave, atraso)
            ' comes out as 0.
            If vTipoTributo = 1 Then

                ' Unlike BuscarSalario, this lookup receives the month key aMes. vPodeCalcularRPA
                ' is read right after the call to decide whether the provider is calculated at
                ' all.
                BuscarSalarioRPA(vIdColaborador, aMes, vBaseReferencia, vPodeCalcularRPA)
                vRefCargaHorario = 1
                iDiasMesRHA = 1
                ' SERVICO_AUTONOMO replaces PRO_LABORE for the salary event and its four memory
                ' rows. Because vTipoOrigemReferencia stays empty on this path, the "DIA" branch
                ' that posts PRO_LABORE directly is never taken.
                vIdEventoSalario = SERVICO_AUTONOMO
                ' From here on the name is "RPA". That is what reaches BuscaQtdeDependentes and
                ' AddRelIRPF. The reporting event further down reads the real name from the
                ' colaborador table instead.
                vNomeColaborador = "RPA"

                ' When BuscarSalarioRPA reports that the provider cannot be calculated, the whole
                ' provider is skipped. Nothing is cleared or written for them, and the loop moves
                ' on.
                If vPodeCalcularRPA = False Then
                    vCalculaRPA = False
                End If
            Else
                ' For non-RPA providers, every hour-based figure comes from this single call: the
                ' hourly value, the monthly hours and the days. Sobreaviso, hour-based "P" events,
                ' paid leave and atraso are all priced with the hourly value it returns.
                BuscarSalario(vIdColaborador, vBaseReferencia, vValorRefHoraINSS, vRefCargaHorario, vdataReferencia, iDiasMesRHA, vTipoOrigemReferencia)
                ' The salary of a non-RPA provider is always posted and stored under PRO_LABORE,
                ' on both the "DIA" and the hours branch.
                vIdEventoSalario = PRO_LABORE
            End If

            ' When this is False, none of the calls below run for the provider, including the
            ' clearing calls and the reporting event, and the loop simply moves on.
            If vCalculaRPA = True Then

                ' These run before anything is saved for the provider, so any clearing is done
                ' before the new rows are written.
                buscarValorArquivoS1220(aMes, vTipoColaborador, CInt(vIdColaborador))

                limparRegistrosRelatorios(aMes, CInt(vIdColaborador))

                ' Despite the name, this is the payment date as yyyy-MM-dd. It is passed as the
                ' date argument of every AddEvento call for this provider.
                Dim sAnoMes As String = Format(txtDataPagamento.Value, "yyyy-MM-dd")

                ' The folha header receives the base before the two-decimal rounding below.
                SalvaDadosPrincipaisFolha(aMes, CInt(vIdColaborador), sAnoMes, vBaseReferencia, blnOk)

                If blnOk = False Then
                    ' This is the exit pattern repeated after every helper below. Leaving here
                    ' goes through the Finally, which rolls back every provider already written in
                    ' this run. prepararResumo and GravaRastreamentoFolha are skipped.
                    Exit Sub
                End If

                ' After rounding, the base seeds five running totals that later steps depend on.
                ' vSalBaseInss feeds vale transporte. vRefTetoHoraExtra feeds percentage abono.
                ' vRefTotalDiario feeds the overtime hourly value. vSe_TotalVencimento feeds the
                ' night premium. vSe_TotalDiasTrabalhados feeds periculosidade.
                vBaseReferencia = System.Math.Round(vBaseReferencia, 2)
                ' For example, a base of 2999.996 rounds to 3000.00. All five totals then start
                ' from 3000.00 because the two vSe_ totals were 0 for this provider.
                vSalBaseInss = vBaseReferencia

                vRefTetoHoraExtra = vBaseReferencia

                vRefTotalDiario = vBaseReferencia

                vSe_TotalVencimento = vSe_TotalVencimento + vBaseReferencia

                vSe_TotalDiasTrabalhados = vSe_TotalDiasTrabalhados + vBaseReferencia

                ' Sum of everything paid. It feeds the pensão base, addFolhaTotal, AddRelIRPF and
                ' the net pay.
                Dim vTotalProventos As Double = 0
                ' Sum of everything withheld. Net pay is vTotalProventos minus this value.
                Dim vTotalDescontos As Double = 0
                Dim vValorRefHoraINSSRelatorio As Double = 0
                ' The INSS base before the ceiling. Events flagged for INSS add to it, while
                ' atraso and falta subtract from it.
                Dim vRefVencimento As Double = 0
                ' The withholding base. It is reduced by the INSS contribution and, in the pensão
                ' case, by the pensão before the rate is looked up.
                Dim vRefDeducao As Double = 0

                ' Each salvaMemoriaFormula call stores a pair: LinhaFormula holds the formula in
                ' words, and FormulaLetra holds the same formula with this provider's numbers.
                Dim LinhaFormula As String
                Dim FormulaLetra As String

                ' A "DIA" source posts PRO_LABORE with the number of days as quantity and stores
                ' no formula line. Every other source posts the salary event with the hours and
                ' the hours * hourly value formula.
                If vTipoOrigemReferencia = "DIA" Then

                    ' The argument order matches the event rows: three base flags (INSS, FGTS,
                    ' IRRF), two DSR flags, then the base and calculation texts. The salary gets
                    ' 1, 1, 1 and a first DSR flag of 1, with all three formula flags at 0.
                    AddEvento(PRO_LABORE, vTipoReferencia, iDiasMesRHA, vBaseReferencia, 1, 1, 1, 1, 0, vTipoReferencia, "V", "EI", "P", vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, 0, 0, 0, sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                Else

                    ' On the hours branch the quantity is the monthly hours. An RPA provider gets
                    ' 1 here, posted under SERVICO_AUTONOMO.
                    AddEvento(vIdEventoSalario, vTipoReferencia, vRefCargaHorario, vBaseReferencia, 1, 1, 1, 1, 0, vTipoReferencia, "V", "EI", "P", vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, 0, 0, 0, sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    LinhaFormula = "   - Fórmula Cálculo : (Horas Lançadas * Valor Hora)"
                    ' The hourly value is truncated to 5 decimals only for the text shown. The
                    ' posted value is vBaseReferencia itself.
                    FormulaLetra = "   - Fórmula Cálculo : " & vRefCargaHorario & " * " & Truncate(vValorRefHoraINSS, 5) & " = " & Format(vBaseReferencia, "Standard")

                    ' The formula pair is stored under the same event id as the salary, so it sits
                    ' next to the posted salary in the memory.
                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoSalario, LinhaFormula, FormulaLetra, blnOk)

                    If blnOk = False Then
                        Exit Sub
                    End If
                End If

                ' Each running total has a memory code that must stay in step with it. Code 2 goes
                ' with vRefVencimento (the INSS base), 3 with vRefDeducao (the withholding base),
                ' 5 with vTotalComissao (used for the salário família lookup), and 917 with
                ' vTotalProventos. The salary always goes into all four.
                vRefVencimento = vRefVencimento + vBaseReferencia

                ' Each memory row records how much one event added to one running total, keyed by
                ' that total's code. The salary writes the first row of each of the four totals.
                salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalario, INSS, vBaseReferencia, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                vRefDeducao = vRefDeducao + vBaseReferencia

                salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalario, IRRF, vBaseReferencia, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                vTotalComissao = vTotalComissao + vBaseReferencia

                salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalario, SALARIO_FAMILIA, vBaseReferencia, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                vTotalProventos = vTotalProventos + vBaseReferencia

                salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalario, PENSAO_ALIMENTICIA, vBaseReferencia, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                vValorRefHoraINSSRelatorio = vValorRefHoraINSSRelatorio + vBaseReferencia / vRefCargaHorario

                vComando = "SELECT `id_evento`,`valor`,`descricao`,`quantidade`,`tipo`,`base_calculo`,`tipo_calculo`,`valor_empresa`, "

                ' Every column read by name in the loop below must appear in this list: id_evento,
                ' valor, descricao, quantidade, tipo, base_calculo, tipo_calculo, valor_empresa,
                ' mes_referencia and configuracaoAbono. Otherwise the Fields lookup fails.
                vComando = vComando & "`mes_referencia`,`configuracaoAbono` FROM `colaborador_evento` WHERE `id_colaborador`= " & vIdColaborador

                ' Selects fixed events, which apply every month, plus events entered for this
                ' month only (ano_mes equal to YYYYMM). If the same event is both fixed and
                ' entered for the month, both rows come back. The special events below then keep
                ' only the last row's values.
                vComando = vComando & " AND IF(`fixo`=1 OR `ano_mes`=" & aMes & ",TRUE,FALSE) ORDER BY `id_evento` "
                ' If Consultar returns False, no event rows are read and every special event stays
                ' off. The provider is then taxed on the salary alone, and the recordset is not
                ' closed here.
                If classMySQL.Consultar(vComando, Rst, True, True) Then

                    If Rst.RecordCount > 0 Then

                        ' Every branch of the chain below must fall through to the MoveNext at the
                        ' bottom. A path that skipped it would read the same row forever.
                        Do Until Rst.EOF

                            ' These seven flags are declared with initializers inside the row
                            ' loop, so each row starts with all of them False before
                            ' BuscaBaseEvento sets them.
                            Dim vCalcularVencimentoReferencia As Boolean = False
                            Dim vCalcularDeducaoReferencia As Boolean = False
                            Dim vRefReferencia As Boolean = False
                            Dim vCalcularRefDsrRvENCSR As Boolean = False
                            Dim vCalcularRefDsrENCSR As Boolean = False
                            Dim vCalcularBasePericulosidade As Boolean = False
                            Dim vCalcularRepouso As Boolean = False

                            Dim vIdEvento As Double = CDbl(Rst.Fields("id_evento").Value)

                            ' The three formula flags carry over from the previous event row into
                            ' BuscaBaseEvento, and the results are written back. Rows are read in
                            ' id_evento order, so that order decides what each row starts with.
                            ' The first row of each provider starts from 0.
                            Dim vBaseFixa As Boolean = vMostrarDependenciaFormula <> 0
                            Dim vBasePercentual As Boolean = vMostrarReferenciaFormula <> 0
                            Dim vBaseCustom As Boolean = vMostrarDeducaoFormula <> 0

                            ' As the branches below use them, the seven flags mean: INSS base,
                            ' FGTS, a DSR flag for each of the two DSR positions, withholding
                            ' base, periculosidade base and repouso. The three formula flags
                            ' follow at the end, after the DSR and periculosidade arguments in the
                            ' order shown.
                            BuscaBaseEvento(vIdEvento, vCalcularVencimentoReferencia, vRefReferencia, vCalcularDeducaoReferencia, vCalcularRefDsrRvENCSR, vCalcularRefDsrENCSR, vCalcularBasePericulosidade, vCalcularRepouso, vBaseFixa, vBasePercentual, vBaseCustom)

                            ' CInt(True) is -1 in Visual Basic, so these hold -1 or 0. Every later
                            ' AddEvento call receives that -1 or 0 through CInt, including the
                            ' events posted after the loop, which reuse whatever the last row
                            ' left.
                            vMostrarDeducaoFormula = CInt(vBaseCustom)
                            vMostrarReferenciaFormula = CInt(vBasePercentual)
                            vMostrarDependenciaFormula = CInt(vBaseFixa)

                            ' The special events in this chain are only captured here and
                            ' calculated after the loop. This lets them see totals built from
                            ' every row, such as the full periculosidade base or the full base for
                            ' the overtime hourly value. Only sobreaviso and the generic Else
                            ' branch are posted inside the loop.
                            If Rst.Fields("id_evento").Value = ADICIONAL_NOTURNO_20 Then

                                bExecutouHoraNoturno = True
                                vIdEventoHoraNoturno = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoHoraNoturno = CStr(Rst.Fields("descricao").Value)
                                ' These CDbl and CStr conversions throw on a NULL column. The
                                ' exception leaves the loop, and the Finally rolls back the run.
                                ' Only the abono branch guards valor and configuracaoAbono against
                                ' NULL.
                                vRefHoraNoturnoQuantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBaseHoraNoturno = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoHoraNoturno = CStr(Rst.Fields("tipo_calculo").Value)
                                vValorHoraNoturnoEvento = CDbl(Rst.Fields("valor").Value)
                                vTipoHoraNoturno = CStr(Rst.Fields("tipo").Value)

                                ' Each special event copies the row's flags into its own
                                ' variables, because the shared flag variables are overwritten by
                                ' the next row before the event is calculated after the loop.
                                vReferenciaTipoHoraNoturnoINSS = vCalcularVencimentoReferencia
                                vReferenciaTipoHoraNoturnoFGTS = vRefReferencia
                                vReferenciaTipoHoraNoturnoIRRF = vCalcularDeducaoReferencia
                                vCalcularHoraNoturno = vCalcularVencimentoReferencia

                            ElseIf Rst.Fields("id_evento").Value = ATRASO Then

                                bExecutouAtraso = True
                                vIdEventoAtraso = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoAtraso = CStr(Rst.Fields("descricao").Value)
                                vRefAtrasoQuantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBaseAtraso = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoAtraso = CStr(Rst.Fields("tipo_calculo").Value)
                                vTipoAtraso = CStr(Rst.Fields("tipo").Value)

                                vReferenciaTipoAtrasoINSS = vCalcularVencimentoReferencia
                                vReferenciaTipoAtrasoFGTS = vRefReferencia
                                vReferenciaTipoAtrasoIRRF = vCalcularDeducaoReferencia
                                ' The repouso flag matters only for atraso, which subtracts its
                                ' amount from vTotalRepouso instead of adding it.
                                vReferenciaTipoAtrasoRepouso = vCalcularRepouso
                                vCalcularAtraso = vCalcularVencimentoReferencia

                            ElseIf Rst.Fields("id_evento").Value = VALE_TRANSPORTE Then

                                vIdEventoValeTransporte = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoValeTransporte = CStr(Rst.Fields("descricao").Value)
                                vRefValeTransporteQuantidade = 6
                                vBaseValeTransporte = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoValeTransporte = CStr(Rst.Fields("tipo_calculo").Value)
                                vTipoValeTransporte = CStr(Rst.Fields("tipo").Value)

                                ' Only the flags and descriptive columns are kept. The row's valor
                                ' plays no part in the amount, which is computed from vSalBaseInss
                                ' after the loop.
                                vLancaValeTransporte = True
                                vReferenciaTipoValeTransporteINSS = vCalcularVencimentoReferencia
                                vReferenciaTipoValeTransporteFGTS = vRefReferencia
                                vReferenciaTipoValeTransporteIRRF = vCalcularDeducaoReferencia
                                vReferenciaTipoValeTransporteRepouso = vCalcularRepouso
                                vReferenciaTipoValeTransportePericulosidade = vCalcularBasePericulosidade

                            ElseIf Rst.Fields("id_evento").Value = ABONO Then

                                bExecutouAbono = True
                                vIdEventoAbono = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoAbono = CStr(Rst.Fields("descricao").Value)
                                vRefAbonoQuantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBaseAbono = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoAbono = CStr(Rst.Fields("tipo_calculo").Value)
                                vTipoAbono = CStr(Rst.Fields("tipo").Value)
                                ' A NULL valor leaves vValorAbonoFixo at 0, or at the value taken
                                ' from an earlier ABONO row of the same provider.
                                If Not IsDBNull(Rst.Fields("valor").Value) Then
                                    vValorAbonoFixo = CDbl(Rst.Fields("valor").Value)
                                End If
                                vReferenciaTipoAbonoINSS = vCalcularVencimentoReferencia
                                vReferenciaTipoAbonoFGTS = vRefReferencia
                                vReferenciaTipoAbonoIRRF = vCalcularDeducaoReferencia
                                vReferenciaTipoAbonoRepouso = vCalcularRepouso
                                vCalcularReferenciaAbonoInss = vCalcularVencimentoReferencia
                                If Not IsDBNull(Rst.Fields("configuracaoAbono").Value) Then
                                    ' Only the value 1 selects the service-time calculation after
                                    ' the loop. 0 and any other number fall back to the fixed
                                    ' amount.
                                    vSE_ListaEventoHorasAbono = CInt(Rst.Fields("configuracaoAbono").Value)
                                Else
                                    vSE_ListaEventoHorasAbono = 0
                                End If

                            ElseIf Rst.Fields("id_evento").Value = FALTA Then

                                vLancaHoraFalta = True
                                vIdEventoHoraFalta = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoHoraFalta = CStr(Rst.Fields("descricao").Value)
                                vRefHoraFaltaQuantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBaseHoraFalta = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoHoraFalta = CStr(Rst.Fields("tipo_calculo").Value)
                                ' The falta row's valor is read but the discount is computed from
                                ' the base and periculosidade, not from this value.
                                vRefHoraFaltaValor = CDbl(Rst.Fields("valor").Value)
                                vTipoHoraFalta = CStr(Rst.Fields("tipo").Value)
                                vReferenciaTipoHoraFaltaINSS = vCalcularVencimentoReferencia
                                vReferenciaTipoHoraFaltaFGTS = vRefReferencia
                                vReferenciaTipoHoraFaltaIRRF = vCalcularDeducaoReferencia
                                vCalcularHoraFalta = vCalcularVencimentoReferencia

                            ElseIf Rst.Fields("id_evento").Value = PENSAO_ALIMENTICIA Then

                                ' PENSAO_ALIMENTICIA also serves as the memory code for the
                                ' proventos total. A pensão row is therefore only captured here
                                ' and is never added to any total inside the loop.
                                vLancaPensaoAlimenticia = True
                                vIdEventoPensaoAlimenticia = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoPensaoAlimenticia = CStr(Rst.Fields("descricao").Value)
                                vRefPensaoAlimenticiaQuantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBasePensaoAlimenticia = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoPensaoAlimenticia = CStr(Rst.Fields("tipo_calculo").Value)
                                vValorPensaoAlimenticia = CDbl(Rst.Fields("valor").Value)
                                vTipoPensaoAlimenticia = CStr(Rst.Fields("tipo").Value)

                            ElseIf Rst.Fields("id_evento").Value = PERICULOSIDADE Then

                                vLancaPericulosidade = True
                                vIdEventoPericulosidade = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoPericulosidade = CStr(Rst.Fields("descricao").Value)
                                vRefPericulosidadeQuantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBasePericulosidade = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoPericulosidade = CStr(Rst.Fields("tipo_calculo").Value)
                                ' Kept as a percentage and applied to vSe_TotalDiasTrabalhados
                                ' only after the loop, once every flagged sobreaviso and generic
                                ' amount has been added to that base.
                                vValorPericulosidade = CDbl(Rst.Fields("valor").Value)
                                vTipoPericulosidade = CStr(Rst.Fields("tipo").Value)
                                vReferenciaTipoPericulosidadeINSS = vCalcularVencimentoReferencia
                                vReferenciaTipoPericulosidadeFGTS = vRefReferencia
                                vReferenciaTipoPericulosidadeIRRF = vCalcularDeducaoReferencia
                                vCalcularPericulosidade = vCalcularVencimentoReferencia

                            ElseIf Rst.Fields("id_evento").Value = SALARIO_MENSALISTA_AFASTADO_PAGO Then

                                vIdEventoSalarioMensalistaAfastadoPago = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoSalarioMensalistaAfastadoPago = CStr(Rst.Fields("descricao").Value)
                                vRefSalarioMensalistaAfastadoPagoQuantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBaseSalarioMensalistaAfastadoPago = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoSalarioMensalistaAfastadoPago = CStr(Rst.Fields("tipo_calculo").Value)
                                vTipoSalarioMensalistaAfastadoPago = CStr(Rst.Fields("tipo").Value)
                                ' The paid-leave amount is computed once after the loop from the
                                ' last matching row's hours.
                                vCalculosalarioAfastadoMensalistaPago = True
                                vReferenciaTipoSalarioMensalistaAfastadoPagoINSS = vCalcularVencimentoReferencia
                                vReferenciaTipoSalarioMensalistaAfastadoPagoFGTS = vRefReferencia
                                vReferenciaTipoSalarioMensalistaAfastadoPagoIRRF = vCalcularDeducaoReferencia
                                vReferenciaTipoSalarioMensalistaAfastadoPagoRepouso = vCalcularRepouso
                                vCalcularReferenciaSalarioAfastadoMensalistaPago = vCalcularBasePericulosidade

                            ElseIf Rst.Fields("id_evento").Value = HORA_EXTRA_50 Then

                                vCalcularHoraExtra50 = True
                                vIdEventoHora50 = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoHora50 = CStr(Rst.Fields("descricao").Value)
                                vRefHora50Quantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBaseHora50 = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoHora50 = CStr(Rst.Fields("tipo_calculo").Value)
                                vTipoHora50 = CStr(Rst.Fields("tipo").Value)

                                vCalcularHoraExtra50INSS = vCalcularVencimentoReferencia
                                vCalcularHoraExtra50FGTS = vRefReferencia
                                vCalcularHoraExtra50IRRF = vCalcularDeducaoReferencia
                                vCalcularHoraExtra50Referencia = vCalcularVencimentoReferencia

                            ElseIf Rst.Fields("id_evento").Value = HORA_EXTRA_100 Then

                                vCalcularHoraExtra100 = True
                                vIdEventoHora100 = CInt(Rst.Fields("id_evento").Value)
                                vDescricaoHora100 = CStr(Rst.Fields("descricao").Value)
                                vRefHora100Quantidade = CDbl(Rst.Fields("quantidade").Value)
                                vBaseHora100 = CStr(Rst.Fields("base_calculo").Value)
                                vTipoCalculoHora100 = CStr(Rst.Fields("tipo_calculo").Value)
                                vTipoHora100 = CStr(Rst.Fields("tipo").Value)
                                vCalcularHoraExtra100INSS = vCalcularVencimentoReferencia
                                vCalcularHoraExtra100FGTS = vRefReferencia
                                vCalcularHoraExtra100IRRF = vCalcularDeducaoReferencia
                                vCalcularHoraExtra100Referencia = vCalcularVencimentoReferencia

                            ElseIf Rst.Fields("id_evento").Value = SOBREAVISO Then

                                Dim vValorTableSobreAviso As Double
                                ' Sobreaviso = hourly value * 0.333333 * hours. For example, 10.00
                                ' * 0.333333 * 12 = 39.99996, which rounds to 40.00. The text
                                ' shows the same factor as 33.3333 / 100.
                                vValorTableSobreAviso = CDbl(vValorRefHoraINSS * 0.333333 * Rst.Fields("quantidade").Value)
                                vValorTableSobreAviso = Math.Round(vValorTableSobreAviso, 2)

                                LinhaFormula = "   - Fórmula Cálculo : (Valor Hora * ( Valor SobreAviso / 100 ) * Horas Lançadas)"
                                FormulaLetra = CStr("   - Fórmula Cálculo : " & Truncate(vValorRefHoraINSS, 5) & " * ( 33.3333 / 100 ) * " & Rst.Fields("quantidade").Value & " = " & Format(vValorTableSobreAviso, "Standard"))
                                ' Unlike generic events, sobreaviso stores its formula pair before
                                ' posting the event, and the base memory rows follow the event.
                                salvaMemoriaFormula(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), LinhaFormula, FormulaLetra, blnOk)

                                If blnOk = False Then
                                    Exit Sub
                                End If

                                ' "EF" marks events that come from colaborador_evento rows, while
                                ' "EI" marks the ones this calculation creates itself (salary,
                                ' salário família, INSS, IRRF, FGTS).
                                AddEvento(CDbl(Rst.Fields("id_evento").Value), CStr(Rst.Fields("descricao").Value), CDbl(Rst.Fields("quantidade").Value), vValorTableSobreAviso, CInt(vCalcularVencimentoReferencia), CInt(vRefReferencia), CInt(vCalcularDeducaoReferencia), CInt(vCalcularRefDsrRvENCSR), CInt(vCalcularRefDsrENCSR), CStr(Rst.Fields("base_calculo").Value), CStr(Rst.Fields("tipo_calculo").Value), "EF", CStr(Rst.Fields("tipo").Value), vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                                If blnOk = False Then
                                    Exit Sub
                                End If

                                ' Any sobreaviso flagged for INSS also joins vTotalComissao, so it
                                ' raises the total used for the salário família lookup.
                                If vCalcularVencimentoReferencia = True Then
                                    vRefVencimento = vRefVencimento + vValorTableSobreAviso
                                    vTotalComissao = vTotalComissao + vValorTableSobreAviso

                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), INSS, vValorTableSobreAviso, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), SALARIO_FAMILIA, vValorTableSobreAviso, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                End If

                                If vCalcularDeducaoReferencia = True Then
                                    vRefDeducao = vRefDeducao + vValorTableSobreAviso

                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), IRRF, vValorTableSobreAviso, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If
                                End If

                                ' Adding here raises the periculosidade calculated after the loop.
                                ' For example, a 3000.00 salary plus 40.00 of sobreaviso at 30%
                                ' gives 3040.00 * 30 / 100 = 912.00.
                                If vCalcularBasePericulosidade = True Then
                                    vSe_TotalDiasTrabalhados = vSe_TotalDiasTrabalhados + vValorTableSobreAviso
                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), PERICULOSIDADE, vValorTableSobreAviso, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                End If
                                ' vTotalRepouso only collects amounts here and has its own memory
                                ' code. It is not used in any payment total in this method.
                                If vCalcularRepouso = True Then

                                    vTotalRepouso = vTotalRepouso + vValorTableSobreAviso
                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), REPOUSO_REMUNERADO, vValorTableSobreAviso, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                End If

                                ' Sobreaviso always counts as a provento, whatever its tipo column
                                ' says.
                                vTotalProventos = vTotalProventos + vValorTableSobreAviso
                                salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), PENSAO_ALIMENTICIA, vValorTableSobreAviso, blnOk)
                                If blnOk = False Then
                                    Exit Sub
                                End If

                            Else

                                Dim baseCalculoHoraFixo As Double = 0
                                Dim baseCalculoHoraPercent As Double = 0
                                Dim vRefValor As Double = 0
                                Dim valorPercentSobreBase As Double = 0

                                ' base_calculo and tipo_calculo are matched against the exact
                                ' stored text, so differences in spelling or accents fall through
                                ' to no calculation.
                                If Rst.Fields("base_calculo").Value = "Salário Base" Then
                                    ' Only "Salário Base" and "Horas" are recognised. The value
                                    ' calculation below reads vBaseReferencia and
                                    ' vValorRefHoraINSS directly.
                                    baseCalculoHoraFixo = vBaseReferencia

                                ElseIf Rst.Fields("base_calculo").Value = "Horas" Then
                                    baseCalculoHoraFixo = vValorRefHoraINSS
                                End If

                                ' A "V" event takes its value, less the valor_empresa percentage
                                ' when the value is positive. For example, 200.00 with
                                ' valor_empresa 25 gives 200.00 - 50.00 = 150.00. A NULL
                                ' valor_empresa, or a value of zero or less, is taken as it
                                ' stands.
                                If Rst.Fields("tipo_calculo").Value = "V" Then
                                    Dim valorPercentSobreValor As Double = 0

                                    If Rst.Fields("valor").Value > 0 Then

                                        If Not IsDBNull(Rst.Fields("valor_empresa").Value) Then
                                            ' The company share is valor_empresa percent of the
                                            ' row's valor, worked out before the subtraction on
                                            ' the next line.
                                            valorPercentSobreValor = CDbl((Rst.Fields("valor_empresa").Value / 100) * Rst.Fields("valor").Value)
                                        End If

                                        vRefValor = CDbl(Rst.Fields("valor").Value - valorPercentSobreValor)

                                    Else
                                        vRefValor = CDbl(Rst.Fields("valor").Value)
                                    End If

                                ElseIf Rst.Fields("tipo_calculo").Value = "P" Then

                                    ' An hour-based "P" event is hourly value * quantity, and its
                                    ' valor column is not used. A "Salário Base" "P" event is base
                                    ' * valor% * quantity, for example 3000.00 * 10 / 100 * 1 =
                                    ' 300.00. Any other base_calculo text leaves 0.
                                    If Rst.Fields("base_calculo").Value = "Horas" Then
                                        ' For an RPA provider the hourly value is 0, so every
                                        ' hour-based "P" event posts 0.
                                        vRefValor = CDbl(vValorRefHoraINSS * Rst.Fields("quantidade").Value)

                                        ' Salário maternidade lowers the dependent count for
                                        ' salário família by one further down.
                                        If Rst.Fields("id_evento").Value = SALARIO_MATERNIDADE Then
                                            vBaseIrrfSalarioMaternidade = True
                                        End If

                                    ElseIf Rst.Fields("base_calculo").Value = "Salário Base" Then

                                        vRefValor = CDbl(vBaseReferencia * (Rst.Fields("valor").Value / 100) * Rst.Fields("quantidade").Value)

                                    End If

                                End If

                                ' vMesRef set by a generic row is also carried by every later
                                ' AddEvento, including sobreaviso rows later in the loop and the
                                ' special events after it, until it is reset further down.
                                If Not IsDBNull(Rst.Fields("mes_referencia").Value) Then
                                    ' The date is formatted as yyyy-MM-dd before being passed
                                    ' along to AddEvento as the event's reference month.
                                    vMesRef = Format(Rst.Fields("mes_referencia").Value, "yyyy-MM-dd")
                                Else
                                    vMesRef = ""
                                End If
                                ' Values are rounded before being added to the totals, so the sums
                                ' match the memory rows written with them.
                                vRefValor = System.Math.Round(vRefValor, 2)

                                ' The base flags add the value to the INSS and withholding bases
                                ' whatever its tipo is, so a discount flagged for a base increases
                                ' that base.
                                If vCalcularDeducaoReferencia = True Then
                                    ' Example: a generic 200.00 event flagged for the withholding
                                    ' base adds 200.00 to vRefDeducao and writes an IRRF memory
                                    ' row of 200.00.
                                    vRefDeducao = vRefDeducao + vRefValor

                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), IRRF, vRefValor, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If
                                End If

                                ' An event flagged for INSS raises both the INSS base and
                                ' vTotalComissao, so it can change the salário família bracket as
                                ' well as the contribution.
                                If vCalcularVencimentoReferencia = True Then
                                    vRefVencimento = vRefVencimento + vRefValor

                                    vTotalComissao = vTotalComissao + vRefValor
                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), INSS, vRefValor, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), SALARIO_FAMILIA, vRefValor, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                End If

                                ' This is how a generic event enters the periculosidade base.
                                ' Unflagged events leave periculosidade unchanged.
                                If vCalcularBasePericulosidade = True Then
                                    vSe_TotalDiasTrabalhados = vSe_TotalDiasTrabalhados + vRefValor
                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), PERICULOSIDADE, vRefValor, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If
                                End If

                                If vCalcularRepouso = True Then

                                    vTotalRepouso = vTotalRepouso + vRefValor

                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), REPOUSO_REMUNERADO, vRefValor, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                End If

                                ' Only tipo "P" is a provento and goes into memory 917. Any other
                                ' tipo is summed as a discount and lowers net pay.
                                If Rst.Fields("tipo").Value = "P" Then
                                    ' A "P" event raises both provento totals. Only
                                    ' vTotalProventos is used for the pensão base, the folha total
                                    ' and the net pay.
                                    vTotalProventoEventos = vTotalProventoEventos + vRefValor

                                    vTotalProventos = vTotalProventos + vRefValor

                                    salvaMemoria(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), PENSAO_ALIMENTICIA, vRefValor, blnOk)
                                    If blnOk = False Then
                                        Exit Sub
                                    End If

                                Else
                                    ' Example: a "D" event of 150.00 lowers net pay by 150.00 and
                                    ' writes no memory row under the proventos code.
                                    vTotalDescontos = vTotalDescontos + vRefValor

                                End If

                                ' The generic event is posted after its memory rows. It carries
                                ' the formula flags just returned by BuscaBaseEvento for this row.
                                AddEvento(CDbl(Rst.Fields("id_evento").Value), CStr(Rst.Fields("descricao").Value), CDbl(Rst.Fields("quantidade").Value), vRefValor, CInt(vCalcularVencimentoReferencia), CInt(vRefReferencia), CInt(vCalcularDeducaoReferencia), CInt(vCalcularRefDsrRvENCSR), CInt(vCalcularRefDsrENCSR), CStr(Rst.Fields("base_calculo").Value), CStr(Rst.Fields("tipo_calculo").Value), "EF", CStr(Rst.Fields("tipo").Value), vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                                If blnOk = False Then
                                    Exit Sub
                                End If

                                LinhaFormula = "   - Evento Lançado na Folha"
                                FormulaLetra = "   Evento Lançado na Folha : " & Format(vRefValor, "Standard")
                                ' Every generic row gets this fixed "launched on the folha" text,
                                ' whatever its calculation type.
                                salvaMemoriaFormula(aMes, CInt(vIdColaborador), CInt(Rst.Fields("id_evento").Value), LinhaFormula, FormulaLetra, blnOk)

                                If blnOk = False Then
                                    Exit Sub
                                End If

                                If baseCalculoHoraPercent > 0 Then

                                    vValorRefHoraINSS = baseCalculoHoraPercent

                                End If

                            End If

                            Rst.MoveNext()

                        Loop

                    End If

                    ' Closing here is required because the same recordset is reopened for the
                    ' colaborador name lookup near the end of the provider.
                    Rst.Close()

                End If

                ' Runs once, with the hours and flags of the last SALARIO_MENSALISTA_AFASTADO_PAGO
                ' row read.
                If vCalculosalarioAfastadoMensalistaPago = True Then
                    Dim vValorSalarioAfastado As Double
                    ' Paid leave = hourly value * hours. Its hours also go into vRefSalarioNormal,
                    ' which decides the periculosidade proportion further down.
                    vValorSalarioAfastado = vValorRefHoraINSS * vRefSalarioMensalistaAfastadoPagoQuantidade
                    ' For example, 8 hours at 15.50 = 124.00.
                    vValorSalarioAfastado = Math.Round(vValorSalarioAfastado, 2)

                    LinhaFormula = "   - Fórmula Cálculo : (Horas Lançadas * Valor Hora)"
                    FormulaLetra = "   - Fórmula Cálculo : " & vRefSalarioMensalistaAfastadoPagoQuantidade & " * " & Truncate(vValorRefHoraINSS, 5) & " = " & Format(vValorSalarioAfastado, "Standard")

                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoSalarioMensalistaAfastadoPago, LinhaFormula, FormulaLetra, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    vRefSalarioNormal = vRefSalarioNormal + vRefSalarioMensalistaAfastadoPagoQuantidade

                    ' Paid leave is posted with both DSR flags at 0, as are all special events
                    ' posted after the loop.
                    AddEvento(vIdEventoSalarioMensalistaAfastadoPago, vDescricaoSalarioMensalistaAfastadoPago, vRefSalarioMensalistaAfastadoPagoQuantidade, vValorSalarioAfastado, CInt(vReferenciaTipoSalarioMensalistaAfastadoPagoINSS), CInt(vReferenciaTipoSalarioMensalistaAfastadoPagoFGTS), CInt(vReferenciaTipoSalarioMensalistaAfastadoPagoIRRF), 0, 0, vBaseSalarioMensalistaAfastadoPago, vTipoCalculoSalarioMensalistaAfastadoPago, "EF", vTipoSalarioMensalistaAfastadoPago, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    If vReferenciaTipoSalarioMensalistaAfastadoPagoINSS = True Then
                        vRefVencimento = vRefVencimento + vValorSalarioAfastado

                        vTotalComissao = vTotalComissao + vValorSalarioAfastado

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalarioMensalistaAfastadoPago, INSS, vValorSalarioAfastado, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalarioMensalistaAfastadoPago, SALARIO_FAMILIA, vValorSalarioAfastado, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vReferenciaTipoSalarioMensalistaAfastadoPagoIRRF = True Then
                        vRefDeducao = vRefDeducao + vValorSalarioAfastado

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalarioMensalistaAfastadoPago, IRRF, vValorSalarioAfastado, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If
                    If vReferenciaTipoSalarioMensalistaAfastadoPagoRepouso = True Then

                        vTotalRepouso = vTotalRepouso + vValorSalarioAfastado

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalarioMensalistaAfastadoPago, REPOUSO_REMUNERADO, vValorSalarioAfastado, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    ' Paid leave always counts as a provento, whatever its tipo column says.
                    vTotalProventos = vTotalProventos + vValorSalarioAfastado

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoSalarioMensalistaAfastadoPago, PENSAO_ALIMENTICIA, vValorSalarioAfastado, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                End If

                If vLancaValeTransporte = True Then

                    ' Vale transporte is always 6% of the rounded base, whatever the row holds,
                    ' and its quantity was set to 6 when the row was read. For example, 2500.00 *
                    ' 6 / 100 = 150.00. It counts as a discount, yet its flags can still add it to
                    ' the INSS and withholding bases.
                    Dim vValorTableValeTransporte As Double = vSalBaseInss * 6 / 100

                    ' Rounded before the formula text and the memory rows, so the shown value and
                    ' the stored value agree.
                    vValorTableValeTransporte = Math.Round(vValorTableValeTransporte, 2)

                    LinhaFormula = "   - Fórmula Cálculo : (Sálario Base * % Vale Transporte) / 100"
                    FormulaLetra = "   Fórmula Cálculo : " & Format(vSalBaseInss, "Standard") & " * ( 6 / 100 ) = " & Format(vValorTableValeTransporte, "Standard")

                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoValeTransporte, LinhaFormula, FormulaLetra, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If
                    ' The quantity posted is the fixed 6 set when the row was read, matching the
                    ' 6% in the formula text.
                    AddEvento(vIdEventoValeTransporte, vDescricaoValeTransporte, vRefValeTransporteQuantidade, vValorTableValeTransporte, CInt(vReferenciaTipoValeTransporteINSS), CInt(vReferenciaTipoValeTransporteFGTS), CInt(vReferenciaTipoValeTransporteIRRF), 0, 0, vBaseValeTransporte, vTipoCalculoValeTransporte, "EF", vTipoValeTransporte, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    If vReferenciaTipoValeTransporteINSS = True Then
                        vRefVencimento = vRefVencimento + vValorTableValeTransporte

                        vTotalComissao = vTotalComissao + vValorTableValeTransporte

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoValeTransporte, INSS, vValorTableValeTransporte, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoValeTransporte, SALARIO_FAMILIA, vValorTableValeTransporte, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vReferenciaTipoValeTransporteIRRF = True Then
                        vRefDeducao = vRefDeducao + vValorTableValeTransporte

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoValeTransporte, IRRF, vValorTableValeTransporte, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    ' When flagged, vale transporte raises the periculosidade base even though it
                    ' is summed as a discount.
                    If vReferenciaTipoValeTransportePericulosidade = True Then

                        vSe_TotalDiasTrabalhados = vSe_TotalDiasTrabalhados + vValorTableValeTransporte
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoValeTransporte, PERICULOSIDADE, vValorTableValeTransporte, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                    End If

                    If vReferenciaTipoValeTransporteRepouso = True Then

                        vTotalRepouso = vTotalRepouso + vValorTableValeTransporte
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoValeTransporte, REPOUSO_REMUNERADO, vValorTableValeTransporte, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                    End If

                    ' Vale transporte always counts as a discount, whatever its tipo column says.
                    vTotalDescontos = vTotalDescontos + vValorTableValeTransporte

                End If
                If bExecutouAtraso = True Then
                    ' Atraso = hourly value * hours. For example, 3 hours at 15.50 = 46.50. When
                    ' flagged, it is subtracted from the INSS, withholding and repouso totals, and
                    ' it is passed to addFolhaTotal as the atraso amount.
                    vValorDescontoAtraso = vValorRefHoraINSS * vRefAtrasoQuantidade
                    vValorDescontoAtraso = Math.Round(vValorDescontoAtraso, 2)

                    LinhaFormula = "   - Fórmula Cálculo : (Horas Lançadas * Valor Hora)"
                    FormulaLetra = "   - Fórmula Cálculo : " & Format(vRefAtrasoQuantidade, "Standard") & " * " & Truncate(vValorRefHoraINSS, 5) & " = " & Format(vValorDescontoAtraso, "Standard")
                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoAtraso, LinhaFormula, FormulaLetra, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' Atraso is posted before its memory rows, with the quantity in hours and the
                    ' amount already rounded.
                    AddEvento(vIdEventoAtraso, vDescricaoAtraso, vRefAtrasoQuantidade, vValorDescontoAtraso, CInt(vReferenciaTipoAtrasoINSS), CInt(vReferenciaTipoAtrasoFGTS), CInt(vReferenciaTipoAtrasoIRRF), 0, 0, vBaseAtraso, vTipoCalculoAtraso, "EF", vTipoAtraso, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    vTotalDescontos = vTotalDescontos + vValorDescontoAtraso

                    If vReferenciaTipoAtrasoINSS = True Then

                        ' Unlike a generic discount, a flagged atraso lowers the INSS base and
                        ' vTotalComissao instead of raising them.
                        vRefVencimento = vRefVencimento - vValorDescontoAtraso
                        vTotalComissao = vTotalComissao - vValorDescontoAtraso

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAtraso, INSS, vValorDescontoAtraso, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAtraso, SALARIO_FAMILIA, vValorDescontoAtraso, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vReferenciaTipoAtrasoIRRF = True Then

                        vRefDeducao = vRefDeducao - vValorDescontoAtraso
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAtraso, IRRF, vValorDescontoAtraso, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vReferenciaTipoAtrasoRepouso = True Then

                        vTotalRepouso = vTotalRepouso - vValorDescontoAtraso
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAtraso, REPOUSO_REMUNERADO, vValorDescontoAtraso, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    ' These two memory rows are written for every atraso, whatever its flags are.
                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAtraso, PERICULOSIDADE, vValorDescontoAtraso, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAtraso, ABONO, vValorDescontoAtraso, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                End If

                If bExecutouAbono = True Then

                    Dim vReferenciaAbono As String = ""
                    Dim baseCalculoAbono As Double = 0
                    Dim tipoContagemAbono As String = ""
                    Dim considerarTempoServicoAbono As Boolean = False
                    Dim valorAbono As Double
                    Dim anosTrabalhoEmpresaPrestador As Integer
                    Dim vValorTableAbono As Double

                    ' configuracaoAbono = 1 selects the service-time abono. A NULL or any other
                    ' value skips this block and posts the fixed amount instead.
                    If vSE_ListaEventoHorasAbono = 1 Then
                        considerarTempoServicoAbono = True
                        ' The reference, configured value, cap and counting type all come from
                        ' this lookup. The same configuration applies to every provider in the
                        ' run.
                        BuscaConfiguracaoAbono(vReferenciaAbono, valorAbono, baseCalculoAbono, tipoContagemAbono)
                        ' The raw MMYYYY text is passed, so the years of service are counted
                        ' against the month being calculated.
                        calcularTempoServico(CInt(vIdColaborador), anosTrabalhoEmpresaPrestador, txtMesAno.Text)

                        ' years * configured value. With counting type "S" and a "P" abono, this
                        ' is a percentage of the base. For example, 4 years * 2 = 8, and 3000.00 *
                        ' 8 / 100 = 240.00. A positive cap limits the result, so with a cap of
                        ' 200.00 the amount is 200.00. Other counting types take the configured
                        ' value as it stands.
                        Dim valorAbonoCalculado As Double = anosTrabalhoEmpresaPrestador * valorAbono
                        Dim valorAbonoDesconsiderandoImposto As Double

                        ' Only counting type "S" multiplies by the years and applies the cap. For
                        ' example, with type "N" and a configured value of 150.00, the abono is
                        ' 150.00 however many years were served.
                        If tipoContagemAbono = "S" Then

                            If vTipoAbono = "P" Then
                                valorAbonoDesconsiderandoImposto = vRefTetoHoraExtra * valorAbonoCalculado / 100
                            Else
                                valorAbonoDesconsiderandoImposto = valorAbonoCalculado
                            End If

                            If baseCalculoAbono > 0 Then
                                If valorAbonoDesconsiderandoImposto > baseCalculoAbono Then
                                    vValorTableAbono = baseCalculoAbono
                                Else
                                    vValorTableAbono = valorAbonoDesconsiderandoImposto
                                End If
                            Else
                                vValorTableAbono = valorAbonoDesconsiderandoImposto
                            End If
                        Else

                            vValorTableAbono = valorAbono
                        End If

                        ' The abono joins the overtime and night bases at this point, so both must
                        ' be calculated after it.
                        vRefTotalDiario = vRefTotalDiario + vValorTableAbono
                        ' These rows record the abono's share of the overtime base, so the hourly
                        ' value shown for overtime can be traced back to it.
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAbono, HORA_EXTRA_50, vValorTableAbono, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAbono, HORA_EXTRA_100, vValorTableAbono, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        ' With 220 here, the factor below is 220 * 100 / 220 = 100, so the abono
                        ' leaves the next two lines unchanged.
                        vMediaDSR = 220

                        ' The abono also joins the night-premium base here, so
                        ' calcularAdicionalNoturno later receives it.
                        vSe_TotalVencimento = vSe_TotalVencimento + vValorTableAbono

                        Dim vRefAbonoPorcentHora50 As Double = vMediaDSR * 100 / 220

                        vValorTableAbono = vValorTableAbono * vRefAbonoPorcentHora50 / 100

                        LinhaFormula = "   - Fórmula Cálculo : (( Total Base * (anos empresa * % configurada)) / 100"
                        ' The text always shows the base and years * value, even when the amount
                        ' came from a cap or from a non-"S" counting type.
                        FormulaLetra = "   - Fórmula Cálculo : (( " & Format(vRefTetoHoraExtra, "Standard") & " * (" & anosTrabalhoEmpresaPrestador & " * " & valorAbono & " )) / 100  = " & Format(vValorTableAbono, "Standard")
                        salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoAbono, LinhaFormula, FormulaLetra, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    ' A fixed abono is posted without being added to vRefTotalDiario or
                    ' vSe_TotalVencimento, so it raises neither the overtime value nor the night
                    ' premium.
                    If considerarTempoServicoAbono = False Then
                        vValorTableAbono = vValorAbonoFixo
                    End If

                    ' The abono is posted before its provento and base memory rows. The
                    ' service-time branch has already stored its formula pair and overtime-base
                    ' rows.
                    AddEvento(vIdEventoAbono, vDescricaoAbono, vRefAbonoQuantidade, vValorTableAbono, CInt(vReferenciaTipoAbonoINSS), CInt(vReferenciaTipoAbonoFGTS), CInt(vReferenciaTipoAbonoIRRF), 0, 0, vBaseAbono, vTipoCalculoAbono, "EF", vTipoAbono, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' The abono always counts as a provento and is only added to the bases its
                    ' flags allow.
                    vTotalProventos = vTotalProventos + vValorTableAbono

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAbono, PENSAO_ALIMENTICIA, vValorTableAbono, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    If vReferenciaTipoAbonoINSS = True Then
                        vRefVencimento = vRefVencimento + vValorTableAbono
                        vTotalComissao = vTotalComissao + vValorTableAbono
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAbono, INSS, vValorTableAbono, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAbono, SALARIO_FAMILIA, vValorTableAbono, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                    End If

                    If vReferenciaTipoAbonoIRRF = True Then
                        vRefDeducao = vRefDeducao + vValorTableAbono
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAbono, IRRF, vValorTableAbono, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                    End If
                    If vReferenciaTipoAbonoRepouso = True Then
                        vTotalRepouso = vTotalRepouso + vValorTableAbono
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoAbono, REPOUSO_REMUNERADO, vValorTableAbono, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                    End If

                Else
                    ' Only the abono, periculosidade, night premium, the two overtime events and
                    ' salário família call limpaMemoria when absent. Vale transporte, paid leave,
                    ' atraso, falta and pensão have no such call.
                    limpaMemoria(aMes, CInt(vIdColaborador), ABONO)
                End If

                ' Events posted from here on carry an empty mes_referencia.
                vMesRef = ""

                ' Periculosidade is a percentage of vSe_TotalDiasTrabalhados. That total is the
                ' salary plus every amount flagged for the periculosidade base (sobreaviso,
                ' generic events, vale transporte). For example, 3000.00 * 30 / 100 = 900.00. It
                ' is added to the overtime and night bases at its full value, before the hours
                ' proportion below reduces the posted amount.
                If vLancaPericulosidade = True Then

                    ' The amount is not rounded here. It is reduced later by the hours proportion
                    ' and posted as computed.
                    vValorTablePericulosidade = vSe_TotalDiasTrabalhados * vValorPericulosidade / 100

                    vRefTotalDiario = vRefTotalDiario + vValorTablePericulosidade

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, HORA_EXTRA_50, vValorTablePericulosidade, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, HORA_EXTRA_100, vValorTablePericulosidade, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    vSe_TotalVencimento = vSe_TotalVencimento + vValorTablePericulosidade

                    ' This row records periculosidade's share of the night-premium base, next to
                    ' the abono's share.
                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, ADICIONAL_NOTURNO_20, vValorTablePericulosidade, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' Set again here so the proportion does not depend on what the abono block or
                    ' an earlier provider left in vMediaDSR.
                    vMediaDSR = 220

                    ' For sources other than "DIA", the hours worked come from vRefSalarioNormal,
                    ' which only the paid-leave event adds to, minus any atraso hours. While it is
                    ' still 0, 220 is used instead. A "DIA" source always keeps 220 and gets the
                    ' full percentage.
                    If vTipoOrigemReferencia <> "DIA" Then

                        If vRefSalarioNormal <> 220 And vRefSalarioNormal <> 0 Then
                            If bExecutouAtraso = True Then
                                vMediaDSR = vRefSalarioNormal - vRefAtrasoQuantidade
                            Else
                                vMediaDSR = vRefSalarioNormal
                            End If

                        Else
                            If bExecutouAtraso = True Then
                                ' For example, with no paid-leave hours and 4 atraso hours,
                                ' vMediaDSR is 216, so 216 * 100 / 220 = 98.18% of the
                                ' periculosidade is posted.
                                vMediaDSR = 220 - vRefAtrasoQuantidade
                            End If

                        End If

                    End If
                    ' Any hours figure other than 220 scales the amount. For example, 176 hours
                    ' minus 4 atraso hours = 172, and 172 * 100 / 220 = 78.18%, so 900.00 * 78.18
                    ' / 100 = 703.64. At exactly 220 the full value stands and the simpler formula
                    ' text is stored.
                    If vMediaDSR <> 220 Then
                        Dim valorPericulosidadeAbonoPorcent As Double = vMediaDSR * 100 / 220

                        LinhaFormula = "   - Fórmula Cálculo : ( Horas Trabalhadas * 100) / 220"
                        FormulaLetra = "   - Fórmula Cálculo : ( " & Format(vMediaDSR, "Standard") & " * 100 ) / 220 = " & Format(valorPericulosidadeAbonoPorcent, "Standard")
                        ' When the amount is proportioned, two formula pairs are stored: this
                        ' percentage line first, then the reduced-amount line saved after the If.
                        salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, LinhaFormula, FormulaLetra, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        Dim vValorPericulosidadeMenor220Porcentagem As Double = vValorTablePericulosidade * valorPericulosidadeAbonoPorcent / 100

                        LinhaFormula = "   - Fórmula Cálculo : ( Valor Periculosidade 220 Horas * % Horas Menor (Qualquer Tipo de Desconto no mês) / 100"
                        FormulaLetra = "   - Fórmula Cálculo : ( " & Format(vValorTablePericulosidade, "Standard") & " * " & Format(valorPericulosidadeAbonoPorcent, "Standard") & " ) / 100 = " & Format(vValorPericulosidadeMenor220Porcentagem, "Standard")

                        ' From here on, the proportioned amount is used for the event, the INSS
                        ' and withholding bases, the proventos and the falta day value.
                        vValorTablePericulosidade = vValorPericulosidadeMenor220Porcentagem
                    Else
                        LinhaFormula = "   - Fórmula Cálculo : ( Total Base * Valor Periculosidade) / 100"
                        FormulaLetra = "   - Fórmula Cálculo : ( " & Format(vSe_TotalDiasTrabalhados, "Standard") & " * " & Format(vValorPericulosidade, "Standard") & " ) / 100  = " & Format(vValorTablePericulosidade, "Standard")
                    End If

                    ' Stores whichever pair the If above left: the reduced-amount pair, or the
                    ' full-percentage pair when vMediaDSR is 220.
                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, LinhaFormula, FormulaLetra, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' The quantity posted for periculosidade is the configured percentage, not a
                    ' number of hours.
                    AddEvento(vIdEventoPericulosidade, vDescricaoPericulosidade, vValorPericulosidade, vValorTablePericulosidade, CInt(vReferenciaTipoPericulosidadeINSS), CInt(vReferenciaTipoPericulosidadeFGTS), CInt(vReferenciaTipoPericulosidadeIRRF), 0, 0, vBasePericulosidade, vTipoCalculoPericulosidade, "EF", vTipoPericulosidade, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    If vReferenciaTipoPericulosidadeINSS = True Then
                        vRefVencimento = vRefVencimento + vValorTablePericulosidade

                        vTotalComissao = vTotalComissao + vValorTablePericulosidade
                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, INSS, vValorTablePericulosidade, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, SALARIO_FAMILIA, vValorTablePericulosidade, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vReferenciaTipoPericulosidadeIRRF = True Then
                        vRefDeducao = vRefDeducao + vValorTablePericulosidade

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, IRRF, vValorTablePericulosidade, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    ' Periculosidade always counts as a provento and is added at its proportioned
                    ' value.
                    vTotalProventos = vTotalProventos + vValorTablePericulosidade

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoPericulosidade, PENSAO_ALIMENTICIA, vValorTablePericulosidade, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                Else
                    ' Without a PERICULOSIDADE row, the memory for that code is cleared, and
                    ' vValorTablePericulosidade stays 0 for the falta calculation.
                    limpaMemoria(aMes, CInt(vIdColaborador), PERICULOSIDADE)

                End If

                ' A day of absence is (periculosidade + base) / 30. The periculosidade used is the
                ' already proportioned amount, so this block must stay after periculosidade. For
                ' example, (900.00 + 3000.00) / 30 = 130.00 per day, and 2 days = 260.00.
                If vLancaHoraFalta = True Then
                    Dim vValorDescontoFalta As Double = 0
                    Dim vValorDiaFalta As Double = (vValorTablePericulosidade + vBaseReferencia) / 30
                    ' The product is not rounded before it is summed and posted. For example, a
                    ' 1000.00 base with 1 day gives 33.333....
                    vValorDescontoFalta = vValorDiaFalta * vRefHoraFaltaQuantidade

                    ' A flagged falta lowers the INSS base and vTotalComissao, as atraso does.
                    ' Unlike atraso, it writes no periculosidade or abono memory rows.
                    If vReferenciaTipoHoraFaltaINSS = True Then
                        vRefVencimento = vRefVencimento - vValorDescontoFalta

                        vTotalComissao = vTotalComissao - vValorDescontoFalta

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHoraFalta, INSS, vValorDescontoFalta, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHoraFalta, SALARIO_FAMILIA, vValorDescontoFalta, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vReferenciaTipoHoraFaltaIRRF = True Then
                        vRefDeducao = vRefDeducao - vValorDescontoFalta

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHoraFalta, IRRF, vValorDescontoFalta, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    vTotalDescontos = vTotalDescontos + vValorDescontoFalta

                    ' Falta is posted after its base memory rows, with the number of days as the
                    ' quantity.
                    AddEvento(vIdEventoHoraFalta, vDescricaoHoraFalta, vRefHoraFaltaQuantidade, vValorDescontoFalta, CInt(vReferenciaTipoHoraFaltaINSS), CInt(vReferenciaTipoHoraFaltaFGTS), CInt(vReferenciaTipoHoraFaltaIRRF), 0, 0, vBaseHoraFalta, vTipoCalculoHoraFalta, "EF", vTipoHoraFalta, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                End If

                Dim vValorTableHoraNoturno As Double
                Dim vValorHoraNoturno As Double

                ' The night premium is based on vSe_TotalVencimento, which by now holds the
                ' salary, the abono and the full periculosidade. The hourly-value formula line is
                ' stored before the result line.
                If bExecutouHoraNoturno = True Then
                    Dim LinhaFormulaHora As String = ""
                    Dim FormulaLetraHora As String = ""
                    LinhaFormula = ""
                    FormulaLetra = ""

                    ' vSe_TotalVencimento is passed as the base. The amount comes back in
                    ' vValorTableHoraNoturno together with two formula pairs, one for the hourly
                    ' value and one for the result.
                    calcularAdicionalNoturno(vValorTableHoraNoturno, vSe_TotalVencimento, vRefHoraNoturnoQuantidade, vValorHoraNoturnoEvento, vValorHoraNoturno, LinhaFormula, FormulaLetra, LinhaFormulaHora, FormulaLetraHora)

                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoHoraNoturno, LinhaFormulaHora, FormulaLetraHora, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoHoraNoturno, LinhaFormula, FormulaLetra, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' The night premium is posted with its own copied flags and an empty
                    ' mes_referencia, like every event after vMesRef was cleared.
                    AddEvento(vIdEventoHoraNoturno, vDescricaoHoraNoturno, vRefHoraNoturnoQuantidade, vValorTableHoraNoturno, CInt(vReferenciaTipoHoraNoturnoINSS), CInt(vReferenciaTipoHoraNoturnoFGTS), CInt(vReferenciaTipoHoraNoturnoIRRF), 0, 0, vBaseHoraNoturno, vTipoCalculoHoraNoturno, "EF", vTipoHoraNoturno, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    If vReferenciaTipoHoraNoturnoINSS = True Then
                        vRefVencimento = vRefVencimento + vValorTableHoraNoturno

                        vTotalComissao = vTotalComissao + vValorTableHoraNoturno

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHoraNoturno, INSS, vValorTableHoraNoturno, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHoraNoturno, SALARIO_FAMILIA, vValorTableHoraNoturno, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vReferenciaTipoHoraNoturnoIRRF = True Then
                        vRefDeducao = vRefDeducao + vValorTableHoraNoturno

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHoraNoturno, IRRF, vValorTableHoraNoturno, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    ' The night premium always counts as a provento, whatever its tipo column
                    ' says.
                    vTotalProventos = vTotalProventos + vValorTableHoraNoturno

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHoraNoturno, PENSAO_ALIMENTICIA, vValorTableHoraNoturno, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                Else
                    ' Without an ADICIONAL_NOTURNO_20 row, the memory for that code is cleared.
                    ' The base rows written for it by abono and periculosidade are still saved
                    ' first.
                    limpaMemoria(aMes, CInt(vIdColaborador), ADICIONAL_NOTURNO_20)
                End If

                If vCalcularHoraExtra50 = True Then

                    Dim vValorHoraFaixaJornada As Double

                    ' Hourly value = overtime base / 219.999, which the text shows as 7.3333 * 30.
                    ' The base holds the salary, the abono and the full periculosidade. For
                    ' example, 3900.00 / 219.999 = 17.73, and 10 hours * 1.5 = 265.91.
                    vValorHoraFaixaJornada = vRefTotalDiario / 219.999
                    LinhaFormula = "       - Valor Hora : ( Base / (Hora Dia * Dias do Mês)) "
                    FormulaLetra = "       - Valor Hora : ( " & Format(vRefTotalDiario, "Standard") & " / ( 7.3333 * 30 )) = " & Format(vValorHoraFaixaJornada, "Standard")
                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoHora50, LinhaFormula, FormulaLetra, blnOk)

                    If blnOk = False Then
                        Exit Sub
                    End If

                    Dim vValorTableHoraExtra50 As Double
                    vValorTableHoraExtra50 = (vValorHoraFaixaJornada * vRefHora50Quantidade) * 1.5

                    LinhaFormula = "       - Fórmula Cálculo : ( Hora Adicional * Quantidade * ( Hora Extra 50% / 100 )) "
                    ' The text shows 150 / 100, which is the same factor as the 1.5 used in the
                    ' calculation.
                    FormulaLetra = "       - Fórmula Cálculo : (( " & Format(vValorHoraFaixaJornada, "Standard") & " * " & Format(vRefHora50Quantidade, "Standard") & " * ( 150 / 100)) = " & Format(vValorTableHoraExtra50, "Standard") & vbCrLf
                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoHora50, LinhaFormula, FormulaLetra, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' The overtime amount is posted unrounded, with the quantity in hours.
                    AddEvento(vIdEventoHora50, vDescricaoHora50, vRefHora50Quantidade, vValorTableHoraExtra50, CInt(vCalcularHoraExtra50INSS), CInt(vCalcularHoraExtra50FGTS), CInt(vCalcularHoraExtra50IRRF), 0, 0, vBaseHora50, vTipoCalculoHora50, "EF", vTipoHora50, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    If vCalcularHoraExtra50INSS = True Then

                        vRefVencimento = vRefVencimento + vValorTableHoraExtra50
                        vTotalComissao = vTotalComissao + vValorTableHoraExtra50

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora50, INSS, vValorTableHoraExtra50, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora50, SALARIO_FAMILIA, vValorTableHoraExtra50, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                    End If

                    If vCalcularHoraExtra50IRRF = True Then
                        vRefDeducao = vRefDeducao + vValorTableHoraExtra50

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora50, IRRF, vValorTableHoraExtra50, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If
                    End If

                    ' 50% overtime always counts as a provento, whatever its tipo column says.
                    vTotalProventos = vTotalProventos + vValorTableHoraExtra50
                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora50, PENSAO_ALIMENTICIA, vValorTableHoraExtra50, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                Else
                    limpaMemoria(aMes, CInt(vIdColaborador), HORA_EXTRA_50)
                End If

                If vCalcularHoraExtra100 = True Then

                    Dim vValorHoraFaixaJornada As Double

                    ' Both overtime events divide the same vRefTotalDiario, so the abono and
                    ' periculosidade raise them equally.
                    vValorHoraFaixaJornada = vRefTotalDiario / 219.999
                    LinhaFormula = "       - Valor Hora : ( Base / (Hora Dia * Dias do Mês)) "
                    FormulaLetra = "       - Valor Hora : ( " & Format(vRefTotalDiario, "Standard") & " / ( 7.3333 * 30 )) = " & Format(vValorHoraFaixaJornada, "Standard")
                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoHora100, LinhaFormula, FormulaLetra, blnOk)

                    If blnOk = False Then
                        Exit Sub
                    End If

                    Dim vValorTableHoraExtra100 As Double
                    ' Same hourly value, doubled. For example, 17.73 per hour * 10 hours * 2 =
                    ' 354.55.
                    vValorTableHoraExtra100 = (vValorHoraFaixaJornada * vRefHora100Quantidade) * 2

                    LinhaFormula = "       - Fórmula Cálculo : ( Hora Adicional * Quantidade * ( Hora Extra 100% / 100 )) "
                    FormulaLetra = "       - Fórmula Cálculo : (( " & Format(vValorHoraFaixaJornada, "Standard") & " * " & Format(vRefHora100Quantidade, "Standard") & " * ( 200 / 100)) = " & Format(vValorTableHoraExtra100, "Standard") & vbCrLf

                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), vIdEventoHora100, LinhaFormula, FormulaLetra, blnOk)

                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' Posted unrounded, like 50% overtime, with its own copied flags.
                    AddEvento(vIdEventoHora100, vDescricaoHora100, vRefHora100Quantidade, vValorTableHoraExtra100, CInt(vCalcularHoraExtra100INSS), CInt(vCalcularHoraExtra100FGTS), CInt(vCalcularHoraExtra100IRRF), 0, 0, vBaseHora100, vTipoCalculoHora100, "EF", vTipoHora100, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                    If vCalcularHoraExtra100INSS = True Then
                        vRefVencimento = vRefVencimento + vValorTableHoraExtra100

                        vTotalComissao = vTotalComissao + vValorTableHoraExtra100

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora100, INSS, vValorTableHoraExtra100, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora100, SALARIO_FAMILIA, vValorTableHoraExtra100, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    If vCalcularHoraExtra100IRRF = True Then

                        vRefDeducao = vRefDeducao + vValorTableHoraExtra100

                        salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora100, IRRF, vValorTableHoraExtra100, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    vTotalProventos = vTotalProventos + vValorTableHoraExtra100

                    salvaMemoria(aMes, CInt(vIdColaborador), vIdEventoHora100, PENSAO_ALIMENTICIA, vValorTableHoraExtra100, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If

                Else
                    ' Without a HORA_EXTRA_100 row, the memory for that code is cleared, even
                    ' though abono and periculosidade wrote rows for it earlier.
                    limpaMemoria(aMes, CInt(vIdColaborador), HORA_EXTRA_100)
                End If

                ' Stays 0 when there are no dependents or the lookup returns nothing. The encargos
                ' report and prepararEncargosEmpresa then receive 0.
                Dim vSalarioFamilia As Double = 0
                Dim qtdeDependentesSalarioFamilia As Integer = 0
                ' The dependent count is looked up with the name held at this point, which is
                ' "RPA" for tax type 1.
                qtdeDependentesSalarioFamilia = CInt(BuscaQtdeDependentes(vIdColaborador, vNomeColaborador))
                If vBaseIrrfSalarioMaternidade = True Then
                    ' With 1 dependent and salário maternidade the count becomes 0, and with none
                    ' it becomes -1. Both take the Else branch and clear the memory.
                    qtdeDependentesSalarioFamilia = qtdeDependentesSalarioFamilia - 1
                End If
                If qtdeDependentesSalarioFamilia > 0 Then
                    ' The per-dependent amount is looked up from vTotalComissao, the total kept
                    ' alongside memory code 5. For example, 2 dependents * 50.00 = 100.00. Nothing
                    ' is posted when the lookup returns 0.
                    vSalarioFamilia = BuscaSalarioFamilia(vTotalComissao)

                    If vSalarioFamilia > 0 Then
                        ' For example, 3 dependents * 45.00 = 135.00, posted with the dependent
                        ' count as the quantity.
                        Dim vValorSalarioFamilia As Double = qtdeDependentesSalarioFamilia * vSalarioFamilia

                        LinhaFormula = "       - Fórmula Cálculo : ( Nº Dependentes * Valor Dependente ) " & vbCrLf
                        FormulaLetra = "       - Fórmula Cálculo : ( " & qtdeDependentesSalarioFamilia & " * " & Format(vSalarioFamilia, "Standard") & " = " & Format(vValorSalarioFamilia, "Standard") & vbCrLf
                        salvaMemoriaFormula(aMes, CInt(vIdColaborador), SALARIO_FAMILIA, LinhaFormula, FormulaLetra, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        ' Salário família is posted with every base flag at 0, so it never enters
                        ' the INSS or withholding base. It counts only as a provento.
                        AddEvento(SALARIO_FAMILIA, "Salário Família", qtdeDependentesSalarioFamilia, vValorSalarioFamilia, 0, 0, 0, 0, 0, "Salário Base", "V", "EI", "P", vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, 0, 0, 0, sAnoMes, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        vTotalProventos = vTotalProventos + vValorSalarioFamilia

                        salvaMemoria(aMes, CInt(vIdColaborador), SALARIO_FAMILIA, PENSAO_ALIMENTICIA, vValorSalarioFamilia, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                Else

                    limpaMemoria(aMes, CInt(vIdColaborador), SALARIO_FAMILIA)

                End If

                Dim vValorTableTetoInss As Double
                ' The ceiling is looked up again for each provider.
                buscaTetoINSS(vValorTableTetoInss)

                vValorTableTetoInss = Math.Round(vValorTableTetoInss, 2)

                ' The base is rounded before the ceiling check, so the pre-cap value kept on the
                ' next line is the rounded one.
                vRefVencimento = Math.Round(vRefVencimento, 2)
                Dim valorDeducaoBase As Double = 0
                Dim vRefVencimentoSemTeto As Double = vRefVencimento

                ' The INSS base is capped at the ceiling from buscaTetoINSS, and the pre-cap value
                ' is kept for the encargos report. For example, with a ceiling of 5000.00, a base
                ' of 6200.00 becomes 5000.00 and the contribution is 5000.00 * 11 / 100 = 550.00.
                If vRefVencimento > vValorTableTetoInss Then
                    vRefVencimento = vValorTableTetoInss
                End If
                ' The folha header receives the capped base, not the pre-cap value.
                atualizarFolhaINSS(CInt(vIdColaborador), aMes, vRefVencimento)

                ' The rate is fixed at 11%. For example, a base of 3000.00 gives 330.00, rounded
                ' on the next line.
                valorDeducaoBase = vRefVencimento * 11 / 100

                valorDeducaoBase = Math.Round(valorDeducaoBase, 2)
                LinhaFormula = "       - Fórmula Cálculo : ( Base INSS * 11) / 100 " & vbCrLf

                FormulaLetra = "       - Fórmula Cálculo : ( " & Format(vRefVencimento, "Standard") & " * 11 ) / 100  = " & Format(valorDeducaoBase, "Standard") & vbCrLf

                salvaMemoriaFormula(aMes, CInt(vIdColaborador), INSS, LinhaFormula, FormulaLetra, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                ' The INSS contribution is subtracted from the withholding base before BuscaIRPF,
                ' so this must stay ahead of the IRRF step.
                vRefDeducao = vRefDeducao - valorDeducaoBase
                ' Rounded before both BuscaIRPF calls, so the rate is chosen on a two-decimal
                ' base.
                vRefDeducao = Math.Round(vRefDeducao, 2)

                ' The INSS event carries 11 as the quantity and a withholding flag of 1, and it is
                ' posted as a discount ("D").
                AddEvento(INSS, "INSS", 11, valorDeducaoBase, 0, 0, 1, 0, 0, "Pró-Labore", "P", "EI", "D", vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, 0, 0, 0, sAnoMes, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                ' INSS always counts as a discount and is also subtracted from the pensão base.
                vTotalDescontos = vTotalDescontos + valorDeducaoBase

                Dim valorDeducaoFixoIRRF As Double = 0
                Dim valorIrrfPercentual As Double = 0
                Dim valorDeducaoIrrf As Double = 0
                Dim vBaseSeparadaTributosOnus As Double = 0
                Dim vBaseSeparadaTributosIrrf As Double = 0
                Dim valorDescontoIRRF As Double = 0
                Dim vBaseIrrf As Double = 0
                ' This and vTaxBaseIrpf are passed to both BuscaIRPF calls, and whatever they hold
                ' afterwards goes to AddRelIRPF.
                Dim vScheduleId As Integer = 0
                Dim vTaxBaseIrpf As Double = 0

                ' BuscaIRPF returns the rate as a percentage for the given base. The fixed
                ' deduction is read from valorDeducao right after the call, and that same value is
                ' reported again in AddRelIRPF. Each recalculation must therefore read
                ' valorDeducao only after calling BuscaIRPF.
                valorDeducaoIrrf = BuscaIRPF(vRefDeducao, CInt(vIdColaborador), False, vTaxBaseIrpf, vScheduleId)
                ' The clipped value is what reaches the folha header and addFolhaTotal. A negative
                ' base is stored as 0.
                vBaseIrrf = Math.Round(vRefDeducao, 2)

                If vBaseIrrf < 0 Then
                    vBaseIrrf = 0
                End If
                valorDeducaoFixoIRRF = valorDeducao

                ' Withholding = base * rate / 100 - fixed deduction. For example, 4000.00 * 15 /
                ' 100 - 300.00 = 300.00. The unclipped vRefDeducao is used here, while vBaseIrrf,
                ' clipped at 0, is what gets stored.
                valorDescontoIRRF = vRefDeducao * (valorDeducaoIrrf / 100) - valorDeducaoFixoIRRF

                ' The first result is rounded. In the pensão case it decides which of the two
                ' pensão base formulas is used.
                valorDescontoIRRF = Math.Round(valorDescontoIRRF, 2)

                ' Without pensão this first result is final and is posted only when above 10. With
                ' pensão it is only used to size the pensão base, and the withholding is worked
                ' out again after the pensão is deducted.
                If vLancaPensaoAlimenticia = False Then

                    ' Without pensão, the folha receives the clipped base from the first pass.
                    atualizarFolhaIrpf(CInt(vIdColaborador), aMes, vBaseIrrf)

                    ' For example, 9.99 is neither posted nor counted as a discount, and it is
                    ' stored as 0 in the folha totals, while 10.01 is posted.
                    If valorDescontoIRRF > 10 Then

                        LinhaFormula = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "
                        FormulaLetra = "   - Fórmula Cálculo : (( " & Format(vRefDeducao, "Standard") & " * ( " & Format(valorDeducaoIrrf, "Standard") & " / 100)) - " & Format(valorDeducaoFixoIRRF, "Standard") & "  = " & Format(valorDescontoIRRF, "Standard")

                        salvaMemoriaFormula(aMes, CInt(vIdColaborador), IRRF, LinhaFormula, FormulaLetra, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        ' The IRRF event carries the rate percentage as its quantity.
                        AddEvento(IRRF, "IRRF", valorDeducaoIrrf, valorDescontoIRRF, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "D", vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, 0, 0, 0, sAnoMes, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                        vTotalDescontos = vTotalDescontos + valorDescontoIRRF
                    End If
                End If

                If vLancaPensaoAlimenticia = True Then
                    Dim valorDescontoDiasTrabalhadosSeparada As Double
                    Dim valorDeducaoBaseQuinzenaSeparada As Double = 0

                    ' The same 10 threshold decides whether the first-pass withholding is part of
                    ' the pensão base.
                    If valorDescontoIRRF > 10 Then
                        ' The pensão base is total proventos minus withholding, INSS and
                        ' vSeparada. The withholding counts only when it passed the 10 threshold.
                        ' For example, 4000.00 - (300.00 + 440.00 + 0) = 3260.00, and at 30% the
                        ' pensão is 978.00.
                        valorDescontoDiasTrabalhadosSeparada = vTotalProventos - (valorDescontoIRRF + valorDeducaoBase + vSeparada)

                        LinhaFormula = "   - Fórmula Base Cálculo : total Receita - ( IRPF + INSS + Adiantamento ) "
                        FormulaLetra = "   - Fórmula Base Cálculo : " & Format(vTotalProventos, "Standard") & " ( " & Format(valorDescontoIRRF, "Standard") & " + " & Format(valorDeducaoBase, "Standard") & " + " & Format(vSeparada, "Standard") & " ) = " & Format(valorDescontoDiasTrabalhadosSeparada, "Standard")
                        salvaMemoriaFormula(aMes, CInt(vIdColaborador), PENSAO_ALIMENTICIA, LinhaFormula, FormulaLetra, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    Else
                        ' For example, 4000.00 - (440.00 + 0) = 3560.00, and at 30% the pensão is
                        ' 1068.00.
                        valorDescontoDiasTrabalhadosSeparada = vTotalProventos - (valorDeducaoBase + vSeparada)

                        LinhaFormula = "   - Fórmula Base Cálculo : total Receita - ( INSS + Adiantamento ) "
                        FormulaLetra = "   - Fórmula Base Cálculo : " & Format(vTotalProventos, "Standard") & " ( " & Format(valorDeducaoBase, "Standard") & " + " & Format(vSeparada, "Standard") & " ) = " & Format(valorDescontoDiasTrabalhadosSeparada, "Standard")
                        salvaMemoriaFormula(aMes, CInt(vIdColaborador), PENSAO_ALIMENTICIA, LinhaFormula, FormulaLetra, blnOk)
                        If blnOk = False Then
                            Exit Sub
                        End If

                    End If

                    ' The pensão amount is not rounded before it is posted and subtracted.
                    valorDeducaoBaseQuinzenaSeparada = valorDescontoDiasTrabalhadosSeparada * vValorPensaoAlimenticia / 100
                    LinhaFormula = "   - Fórmula Cálculo : ( Base *  % Pensão ) / 100 "
                    FormulaLetra = "   - Fórmula Cálculo : ( " & Format(valorDescontoDiasTrabalhadosSeparada, "Standard") & " * " & Format(vValorPensaoAlimenticia, "Standard") & " ) / 100 = " & Format(valorDeducaoBaseQuinzenaSeparada, "Standard")
                    salvaMemoriaFormula(aMes, CInt(vIdColaborador), PENSAO_ALIMENTICIA, LinhaFormula, FormulaLetra, blnOk)

                    If blnOk = False Then
                        Exit Sub
                    End If

                    ' The pensão is posted with every base flag at 0. It is summed as a discount
                    ' and subtracts from the withholding base.
                    AddEvento(vIdEventoPensaoAlimenticia, vDescricaoPensaoAlimenticia, vRefPensaoAlimenticiaQuantidade, valorDeducaoBaseQuinzenaSeparada, 0, 0, 0, 0, 0, vBasePensaoAlimenticia, vTipoCalculoPensaoAlimenticia, "EF", vTipoPensaoAlimenticia, vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, CInt(vMostrarDependenciaFormula), CInt(vMostrarReferenciaFormula), CInt(vMostrarDeducaoFormula), sAnoMes, blnOk)
                    If blnOk = False Then
                        Exit Sub
                    End If
                    vTotalDescontos = vTotalDescontos + valorDeducaoBaseQuinzenaSeparada

                    ' The pensão reduces the withholding base before the rate is looked up again.
                    ' Only this second result is posted as IRRF in the pensão case.
                    vRefDeducao = vRefDeducao - valorDeducaoBaseQuinzenaSeparada

                    ' The second lookup passes True where the first passed False. The rate and
                    ' valorDeducao are both refreshed for the reduced base.
                    valorDeducaoIrrf = BuscaIRPF(vRefDeducao, CInt(vIdColaborador), True, vTaxBaseIrpf, vScheduleId)

                    vBaseIrrf = Math.Round(vRefDeducao, 2)

                    If vBaseIrrf < 0 Then
                        vBaseIrrf = 0
                    End If

                    ' In the pensão case, the folha receives the post-pensão base, clipped at 0.
                    atualizarFolhaIrpf(CInt(vIdColaborador), aMes, vBaseIrrf)

                    valorDeducaoFixoIRRF = valorDeducao

                    ' The second withholding is posted only when both the rate and the reduced
                    ' base are positive and the result is above 10.
                    valorDescontoIRRF = 0
                    ' A zero rate or a base of zero or less leaves the withholding at 0, so it is
                    ' neither posted nor stored.
                    If valorDeducaoIrrf > 0 And vRefDeducao > 0 Then

                        ' Not rounded in this pass. For example, 3022.00 * 7.5 / 100 - 150.00 =
                        ' 76.65.
                        valorDescontoIRRF = vRefDeducao * (valorDeducaoIrrf / 100) - valorDeducaoFixoIRRF

                        If valorIrrfPercentual > 0 Then valorDeducaoIrrf = valorIrrfPercentual

                        If valorDescontoIRRF > 10 Then

                            LinhaFormula = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "

                            FormulaLetra = "   - Fórmula Cálculo : (( " & Format(vRefDeducao, "Standard") & " * ( " & Format(valorDeducaoIrrf, "Standard") & " / 100)) - " & Format(valorDeducaoFixoIRRF, "Standard") & "  = " & Format(valorDescontoIRRF, "Standard")
                            salvaMemoriaFormula(aMes, CInt(vIdColaborador), IRRF, LinhaFormula, FormulaLetra, blnOk)
                            If blnOk = False Then
                                Exit Sub
                            End If
                            ' As in the single-pass case, the rate is the quantity and the event
                            ' is a discount.
                            AddEvento(IRRF, "IRRF", valorDeducaoIrrf, valorDescontoIRRF, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "D", vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, 0, 0, 0, sAnoMes, blnOk)
                            If blnOk = False Then
                                Exit Sub
                            End If

                            vTotalDescontos = vTotalDescontos + valorDescontoIRRF

                        End If
                    End If
                End If

                ' FGTS is always posted at 0 with tipo "N", and the folha FGTS is set to 0, so it
                ' affects neither proventos nor discounts.
                AddEvento(FGTS, "FGTS", 0, 0, 0, 0, 0, 0, 0, "Salário Base", "P", "EI", "N", vIdColaborador, aMes, aMesExt, vTipoColaborador, vMesRef, 0, 0, 0, sAnoMes, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                ' The folha FGTS value is set to 0 for every provider.
                atualizarFolhaFgts(CInt(vIdColaborador), aMes, 0)

                ' Withholding of 10 or less is stored as 0 in the folha totals, matching the rule
                ' that such amounts are not posted as an IRRF event.
                If valorDescontoIRRF <= 10 Then
                    valorDescontoIRRF = 0
                End If
                ' Arguments in order: proventos, vSeparada, INSS contribution, withholding,
                ' withholding base, capped INSS base, two zeros, then the atraso amount.
                addFolhaTotal(CInt(vIdColaborador), aMes, vTotalProventos, vSeparada, valorDeducaoBase, valorDescontoIRRF, vBaseIrrf, vRefVencimento, 0, 0, vValorDescontoAtraso, blnOk)
                If blnOk = False Then
                    Exit Sub
                End If

                ' Net = every provento minus every discount: vale transporte, atraso, falta, INSS,
                ' the posted IRRF, pensão, and generic events other than "P".
                Dim vLiquidoReceber As Double = vTotalProventos - vTotalDescontos

                ' Rounded once here after all unrounded amounts (overtime, falta, pensão) have
                ' been summed.
                vLiquidoReceber = Math.Round(vLiquidoReceber, 2)
                atualizarFolhaLiquidoReceber(CInt(vIdColaborador), aMes, vLiquidoReceber)

                Dim vMesInt As Integer

                Dim vAnoInt As Integer

                Dim vMesFor As String

                vMesInt = CInt(Mid$(txtMesAno.Text, 1, 2))
                vAnoInt = CInt(Mid$(txtMesAno.Text, 3, 4))
                ' The month and year are parsed from the same MMYYYY text as aMes and passed
                ' separately to BuscaMes.
                vMesFor = BuscaMes(vMesInt, vAnoInt)

                AddRelLiquido(vIdColaborador, aMesExt, vMesFor, aMes, vLiquidoReceber)

                ' Receives the rate, the last valorDeducao and the withholding already zeroed when
                ' 10 or less, plus the name held at this point.
                AddRelIRPF(vIdColaborador, aMesExt, mesPagamento, vTotalProventos, valorDeducaoBase, vScheduleId, vTaxBaseIrpf, valorDeducaoIrrf, valorDeducao, valorDescontoIRRF, aMes, sAnoMes, vNomeColaborador)
                ' The encargos report receives both the capped INSS base and the pre-cap base,
                ' together with the 11% rate and the contribution.
                AddRelEncargosINSS(vIdColaborador, aMesExt, 2, vRefVencimento, vRefVencimentoSemTeto, vSalarioFamilia, 0, 11, valorDeducaoBase, 0, aMes)
                ' Company encargos receive the salário família amount and the month keys. The
                ' other figures are passed as 0.
                prepararEncargosEmpresa(CInt(vIdColaborador), aMesExt, 0, vSalarioFamilia, 0, aMes)

                Dim rstEventosEsocial As ADODB.Recordset = New ADODB.Recordset
                Dim idEventoEsocial As Integer = 0
                Dim sSqlEvento As String = String.Empty
                Dim nomeColaborador As String = String.Empty

                ' The new reporting-event id is the table's highest id plus one. With an empty
                ' table MAX returns NULL, CInt throws, and the catch turns it into 0, so the first
                ' id is 1.
                sSqlEvento = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "

                ' The Consultar result is not checked. The RecordCount test below decides whether
                ' the max id is read.
                classMySQL.Consultar(sSqlEvento, rstEventosEsocial, True, True)

                If rstEventosEsocial.RecordCount > 0 Then

                    Try
                        ' A NULL maximum makes CInt throw, and the catch turns it into 0.
                        idEventoEsocial = CInt(rstEventosEsocial.Fields("id").Value)
                    Catch ex As Exception
                        idEventoEsocial = 0
                    End Try

                End If

                If Not rstEventosEsocial Is Nothing Then rstEventosEsocial.Close()

                ' Any exception in the name lookup or the insert is swallowed, so the run goes on
                ' to the next provider and to the COMMIT without this row.
                Try

                    sSqlEvento = "Select * from colaborador where id = '" & vIdColaborador & "' "

                    ' Reuses the provider's recordset, which was closed after the event rows were
                    ' read.
                    If classMySQL.Consultar(sSqlEvento, Rst, True, True) Then

                        If Rst.RecordCount > 0 Then
                            ' A NULL name becomes empty, so the event text ends with the fixed
                            ' description alone.
                            nomeColaborador = CStr(IIf(IsDBNull(Rst.Fields("nome").Value), "", Rst.Fields("nome").Value))
                        End If

                    End If

                    If Not Rst Is Nothing Then Rst.Close()

                    ' The max is read again for each provider after the previous insert in the
                    ' same transaction, so ids rise by one per provider in a run.
                    idEventoEsocial += 1

                    sSqlEvento = "insert into eventosEsocial ("
                    sSqlEvento = sSqlEvento & "id, evento, status, data, id_empresa, pkey, identificador, info_complementar) Values ("
                    sSqlEvento = sSqlEvento & idEventoEsocial & ", "
                    ' Single quotes in the name are doubled so the name stays inside the SQL
                    ' string literal.
                    sSqlEvento = sSqlEvento & "'S-1200 - Remuneração de Trabalhador vinculado ao Regime Geral de Previd. Social - " & Replace(nomeColaborador, "'", "''") & "', "
                    ' The status column receives the eSocialPendenteEnvio value as text.
                    sSqlEvento = sSqlEvento & "'" & eSocialPendenteEnvio & "', "
                    ' The timestamp is the moment the row is built, not the payment date.
                    sSqlEvento = sSqlEvento & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    sSqlEvento = sSqlEvento & getEmpresa() & ", "
                    sSqlEvento = sSqlEvento & "'" & GetGUID() & "', "
                    ' The identifier is the provider id converted to Long and stored as text.
                    sSqlEvento = sSqlEvento & "'" & CLng(vIdColaborador) & "', "
                    sSqlEvento = sSqlEvento & "'MENSAL') "

                    Call classMySQL.Executar(sSqlEvento, True, True, 0)

                Catch ex As Exception

                End Try

            End If
        Next
            ' Reached only after the last checked provider, so the Finally leaves the transaction
            ' open for the COMMIT below.
            blnConcluido = True
        Finally
            If blnConcluido = False Then
                ' Undoes every event, memory row, total and reporting event written in this run
                ' for all providers, including the ones before the failing one.
                Call classMySQL.Executar("ROLLBACK;", True, True, 0)
            End If
        End Try

        ' Reached only when no helper reported a failure for any provider.
        Call classMySQL.Executar("COMMIT;", True, True, 0)

        ' The summary and the audit trail entry run once per month, after the commit, and only on
        ' a run that finished.
        prepararResumo(aMesExt, aMes)

        ' The audit text carries the month as MM/YYYY, and the month key is passed as text.
        GravaRastreamentoFolha("Calculo Folha Terceiros - Geração dos Recibos referente ao mês :  " & aMesExt, CStr(aMes), aMesExt)

    End Sub

End Class
