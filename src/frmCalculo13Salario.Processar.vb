' Runs the thirteenth-salary calculation for each employee checked in lvColaborador, for one
' instalment: first, second or single. Each employee gets its own database transaction. Inside it,
' earlier rows for the same keys are deleted and salary, averages and allowances are gathered from
' helper lookups. A header row is written to decimoTerceiro, and earning and deduction events are
' added through AddEvento, with formula text through salvaMemoriaFormula. INSS, IRRF, pension,
' FGTS and the report tables are then filled before COMMIT. The rbParcela radio buttons choose the
' calculation branch, while the parcela argument keys every row; after commit an eSocial row is
' inserted, and one tracking entry closes the run.
#Region "Imports"
Imports System.Data.OleDb
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Modulos.FuncoesGlobais
Imports Apoio
#End Region

Partial Public Class frmCalculo13Salario
    Inherits System.Windows.Forms.Form

#Region "13 Salário "
    ''' <summary>
    ''' parcela goes into every key and event. The branch below is chosen by rbParcela1, rbParcela2
    ''' and rbParcelaUnica, so callers should pass the value that matches the checked button. The
    ''' closing message reads 1 as first, 2 as second and any other value as single.
    ''' </summary>
    Private Sub Processar(parcela As Integer)

        ' The form is disabled while the wait window is open. Every exit path below re-enables it
        ' and closes the wait window; an Exit Sub that skipped those two steps would leave the
        ' form locked.
        Dim Form As New Apoio.UI.frmAguarde
        Me.Enabled = False
        Form.Show(Me)

        Dim sDTPagto, sCompetencia As String
        Dim sArredondamento As String

        Dim limiteINSS, totalReceitas As Double
        Dim anoMes As Integer
        Dim mes As String

        ' sDTPagto is the ISO text written into dtPagto and comes from the picker Value, while
        ' anoMes below parses the control Text.
        sDTPagto = Format(txtDataPagamento.Value, "yyyy-MM-dd")
        Dim anoCompetencia As Integer
        ' The competence year must parse as an integer, otherwise the run stops before any
        ' database work. The parsed number is turned back into text so it can be concatenated into
        ' SQL and passed to helpers.
        If Not Integer.TryParse(txtCompetencia.Text.Trim(), anoCompetencia) Then
            MsgBox("Competência inválida.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Me.Enabled = True
            Form.Close()
            Exit Sub
        End If
        sCompetencia = CStr(anoCompetencia)
        ' Read once per run; only the exact value "S" later enables the rounding event.
        sArredondamento = GetConfig("calcular.arredondamento")

        ' anoMes is the payment year followed by the zero-padded month, read as an integer, so
        ' month 3 yields year * 100 + 3. It keys the memoria tables and the report rows, and mes
        ' keeps the two-digit month for the closing message.
        anoMes = CInt(Year(CDate(txtDataPagamento.Text)) & Format(Month(CDate(txtDataPagamento.Text)), "00"))
        mes = Format(Month(CDate(txtDataPagamento.Text)), "00")

        '**************************************************************
        'buscaTetoINSS
        '************************************************************'
        buscaTetoINSS(limiteINSS)

        ' limiteINSS was passed to buscaTetoINSS once, before the loop. Inside the loop it caps
        ' basePrev in the second-instalment branch and is sent to AddRelEncargosINSS for every
        ' instalment.
        Dim idColaborador As Double
        Dim sSQL, formulaCalculo, formulaCalculoValor, mesAno As String
        Dim rs As ADODB.Recordset
        Dim dataAdmissao As Date

        ' Each checked employee is handled in its own transaction. Column 0 of the row holds the
        ' employee id, which is concatenated as a number into every SQL statement below and
        ' converted with CInt where a helper expects an Integer.
        For Each Item As ListViewItem In lvColaborador.CheckedItems
            idColaborador = CDbl(Item.SubItems(0).Text)
            Dim posicao As Integer = Item.SubItems(7).Text

            Dim salarioPago As Double = 0
            Dim vl_pago_primeira_parcela As Double = 0

            '************************************************************************************
            'Limpar os dados antigos
            '***********************************************************************************
            rs = New ADODB.Recordset
            ' totalReceitas is declared outside the loop, so it must be reset here. Accumulators
            ' declared inside the loop with an initializer restart at zero on each pass.
            totalReceitas = 0
            '********************************************************************************************************
            'INICIANDO TRANSAÇÃO
            '*********************************************************************************************************
            sSQL = "START TRANSACTION;"
            ' Everything from here to the COMMIT near the end of the loop belongs to one employee.
            ' Only a failed header insert triggers ROLLBACK, and that also ends the whole run,
            ' leaving employees committed earlier as they are.
            Executar(sSQL)

            ' These deletes make a rerun replace the same employee, year and instalment. They run
            ' inside the transaction, so the ROLLBACK below brings the rows back.
            sSQL = "DELETE FROM `decimoTerceiro` WHERE `id_colaborador`=" & idColaborador & " AND `ano`=" & sCompetencia & " AND `parcela`=" & parcela
            Executar(sSQL)

            sSQL = "DELETE FROM `decimoTerceiro_det` WHERE `id_colaborador`=" & idColaborador & " AND `ano`=" & sCompetencia & " AND `parcela`=" & parcela
            Executar(sSQL)

            ' The two memoria tables are keyed by anoMes, the payment year and month, rather than
            ' by the competence year used in the two deletes above.
            sSQL = "DELETE FROM `memoria_13_salario` WHERE `id_colaborador`=" & idColaborador & " AND `ano_mes`=" & anoMes & " AND `parcela`=" & parcela
            Executar(sSQL)

            sSQL = "DELETE FROM `memoria_formula_13_salario` WHERE `id_colaborador`=" & idColaborador & " AND `ano_mes`=" & anoMes & " AND `parcela`=" & parcela
            Executar(sSQL)

            'Verifica a data de Admissão
            Dim salario As Double = 0
            ' media feeds the on-call average computed below; both values are filled by
            ' BuscaSalario together with the salary and admission date.
            Dim media As Double = 0
            Dim mediaFeriasFracao As Double = 0
            'Traz o Salário 
            BuscaSalario(idColaborador, salario, media, mediaFeriasFracao, dataAdmissao)
            ' Captured before BuscarVantagens receives salario. It is the base of the proportional
            ' figure shown in the formula memory for partial years.
            Dim salarioArredondado As Double = Math.Round(salario, 2)

            '*******************************************************'
            'Traz as Médias de Horar Extra,Adic.Noturno,Sobre Aviso'
            '*******************************************************'
            Dim mediaHrExtra50 As Double = 0
            Dim mediaHrExtra100 As Double = 0
            Dim mediaAdicNoturno As Double = 0
            Dim mediaSobreAviso As Double = 0
            ' Averages arrive per category. The three hour-based ones are turned into money below,
            ' and any that stays zero skips its event entirely.
            BuscarMedias(idColaborador, mediaHrExtra50, mediaHrExtra100, mediaAdicNoturno, mediaSobreAviso)

            '*******************************************************************************************************************
            'Buscar as porcentagens de Periculosidade, Insalubridade ou Anuênio
            '*******************************************************************************************************************
            Dim porcentagemPericulosidade As Double = 0
            Dim porcentagemAnuenio As Double = 0
            Dim baseVantagem As Double
            Dim baseHora As Double

            BuscarVantagens(idColaborador, porcentagemPericulosidade, porcentagemAnuenio, salario)
            ' The two allowance values are added to the salary as amounts, not applied as rates.
            ' baseHora divides that sum by 219.999, so a base of 2200 gives about 10.00005 per
            ' hour.
            baseVantagem = salario + porcentagemPericulosidade + porcentagemAnuenio
            baseHora = baseVantagem / 219.999

            '*******************************************************************************************************************
            'Calcula o valor das médias sobre o valor da hora
            '*******************************************************************************************************************
            Dim valorMedia As Double
            ' Each positive average is replaced by its money value, rounded to two places, in the
            ' same variable. With baseHora about 10.00005 and 10 average hours, the 50% line gives
            ' 10.00005 * 10 * 1.5 = 150.0007, stored as 150.00.
            If mediaHrExtra50 > 0 Then
                valorMedia = baseHora * mediaHrExtra50 * 1.5
                mediaHrExtra50 = Math.Round(valorMedia, 2)
            End If

            If mediaHrExtra100 > 0 Then
                valorMedia = baseHora * mediaHrExtra100 * 2
                mediaHrExtra100 = Math.Round(valorMedia, 2)
            End If

            ' The night premium multiplies hours by 0.2 of the hourly base: 5 hours at about
            ' 10.00005 give 10.00.
            If mediaAdicNoturno > 0 Then
                valorMedia = baseHora * mediaAdicNoturno * 0.2
                mediaAdicNoturno = Math.Round(valorMedia, 2)
            End If

            ' Unlike the three above, this one multiplies the media value from BuscaSalario, not
            ' the hourly base, by 0.333333 and the average.
            If mediaSobreAviso > 0 Then
                valorMedia = media * 0.333333 * mediaSobreAviso
                mediaSobreAviso = Math.Round(valorMedia, 2)
            End If

            '****************************************************************************************************************
            'salvar todos os eventos
            ''**************************************************************************************************************
            Dim valorEventos As Double
            Dim percentual As Double = 0
            Dim resultadoPercentual As Double
            Dim qtd_meses As Integer

            ' The percentage source depends on the radio button. The first instalment calls
            ' verificarPorcentagem with no employee arguments, and any other button asks
            ' parcela2Porcentagem for a per-employee, per-year value. percentual is stored in the
            ' header row and scales every first-instalment amount; the later branch never reads
            ' it.
            If rbParcela1.Checked Then
                verificarPorcentagem(percentual)
            Else
                parcela2Porcentagem(percentual, CInt(idColaborador), CInt(sCompetencia))
            End If

            '**************************************************************************************************
            'Inseriro todo o colaborador 
            'Sem qualquer cálculo
            '*************************************************************************************************

            sSQL = "INSERT INTO `decimoTerceiro` SET "
            ' The header row copies identity fields from colaborador through subqueries and writes
            ' zero in every tax and FGTS column. The atualizarDecimoTerceiro helpers called later
            ' receive the computed bases and values for the same employee, year and instalment.
            sSQL &= "`ano`=" & sCompetencia & ","
            sSQL &= "`ano_mes`=" & anoMes & ","
            sSQL &= "`id_colaborador`=" & idColaborador & ","

            sSQL &= "`nome`=(SELECT `nome` FROM `colaborador` WHERE `id`=" & idColaborador & "),"
            sSQL &= "`cpf`=(SELECT `cpf` FROM `colaborador` WHERE `id`=" & idColaborador & "),"
            sSQL &= "`rg`=(SELECT `rg` FROM `colaborador` WHERE `id`=" & idColaborador & "),"
            sSQL &= "`id_cbo`=(SELECT `id_cbo` FROM `colaborador` WHERE `id`=" & idColaborador & "),"
            sSQL &= "`descricao_cbo`=(SELECT `descricao_cbo` FROM `colaborador` WHERE `id`=" & idColaborador & "),"

            sSQL &= "`parcela`=" & parcela & ","
            sSQL &= "`dtPagto`='" & sDTPagto & "',"
            ' A Double converted to text follows the current culture, which may use a comma as the
            ' decimal separator. Replacing it gives SQL a dot, so 1500,5 becomes 1500.5.
            sSQL &= "`valor_salario_base`=" & Replace(salario, ",", ".") & ","

            sSQL &= "`porcentagem`=" & Replace(percentual, ",", ".") & ","
            sSQL &= "`base_inss`= 0, "
            sSQL &= "`valor_inss`= 0, "
            sSQL &= "`base_fgts`= 0, "
            sSQL &= "`valor_fgts`= 0, "
            sSQL &= "`base_irpf`= 0, "
            sSQL &= "`valor_irpf`= 0, "

            sSQL &= "`id_usuario`=" & usuario.id & ","
            sSQL &= "`data_hora_usuario`='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'"

            ' Only this insert is checked. A failure rolls back this employee's deletes and stops
            ' the run.
            If Not Executar(sSQL) Then
                MsgBox("Problemas ao processar o cálculo do decimo terceiro.", MsgBoxStyle.Exclamation, "Processo cancelado")
                sSQL = "ROLLBACK;"
                Executar(sSQL)
                Me.Enabled = True
                Form.Close()
                Exit Sub
            End If

            '************************************************************************************************
            ' EVENTOS INSS, IRPF, PENSÃO, FGTS, PIS >>>>LANÇADOS NA FOLHA INTEGRAL E INSERIDOS NO DÉCIMO TERCEIRO
            '***********************************************************************************************
            Dim anoMesPagto As Integer, anoMesCalculosAnteriores As String
            anoMesPagto = CInt(Year(txtDataPagamento.Value) & Month(txtDataPagamento.Value))
            Dim valorINSS As Double = 0
            Dim valorIRPF As Double = 0
            Dim ValorFgtsMensal As Double = 0
            Dim baseFgtsMensal As Double = 0
            Dim basePrev As Double = 0
            Dim baseFGTS As Double = 0
            Dim percIRPF As Double = 0
            Dim totalBaseFgts As Double = 0
            Dim totalDescontos As Double = 0
            Dim qtdDependentes As Integer
            Dim ValorDesconPensao, valorPensaoJudicialSemIrpf, valorBaseSemIrpf As Double
            Dim percFGTS, valorFGTSMaternidade As Double

            'criado para não influenciar no valor da verba do indice do reajuste 
            Dim proporcional As Boolean = False
            Dim salarioFeriasFracao As Double = 0
            ' qtd_meses starts at 12 and is handed to buscarValorProporcional with the admission
            ' date, and any other value afterwards is treated below as a partial year. When
            ' proporcional comes back true, salario becomes the rounded salarioFeriasFracao, and
            ' every later event receives that value as its salary argument.
            qtd_meses = 12
            buscarValorProporcional(sCompetencia, salario, proporcional, salarioFeriasFracao, dataAdmissao, qtd_meses)
            If proporcional Then salario = Math.Round(salarioFeriasFracao, 2)

            Dim valorParcela As Double = 0
            Dim valorHoraExtra50 As Double = 0
            Dim valorHoraExtra100 As Double = 0
            Dim valorHoraExtra20 As Double = 0
            Dim valorHoraExtra70 As Double = 0
            Dim valorMediaHoraExtra As Double = 0
            Dim valorMediaRepouso As Double = 0
            Dim valorAdicNoturno As Double = 0
            Dim valorSobreAviso As Double = 0
            Dim valorPericulosidade As Double = 0
            Dim valorAnuenio As Double = 0
            Dim salarioProporcional As Double = 0

            ' Label shared by the FGTS and INSS report rows at the end. It stays empty if no
            ' instalment button is checked.
            Dim tipo_evento_rel_eventos_13_salario As String = ""

            ' The buttons choose this branch, not parcela. If none of the three is checked, no
            ' earnings are added and the FGTS and report steps below run on zero bases.
            If rbParcela1.Checked Then
                ''********************************************************************************
                ' PRIMEIRA PARCELA DÉCIMO TERCEIRO
                ''********************************************************************************
                sSQL = "DELETE FROM `rel_pis` WHERE `ano_mes`=" & anoMes & " AND `id_colaborador` = " & idColaborador & " AND `tipo` = 3"
                Executar(sSQL)

                sSQL = "DELETE FROM `rel_encargos_inss` WHERE `ano_mes`=" & anoMes & " AND `id_colaborador` = " & idColaborador & " AND tipo = '13º - 1ª Parcela'"
                Executar(sSQL)

                sSQL = "DELETE FROM `rel_fgts` WHERE `ano_mes`=" & anoMes & " AND `id_colaborador` = " & idColaborador & " AND `id_tipo` = 3"
                Executar(sSQL)
                tipo_evento_rel_eventos_13_salario = "13º - 1ª Parcela"

                ' For a partial year the proportional amount only feeds the formula memory. With
                ' 3000.00 and 6 months it shows (3000 / 12) * 6 = 1500.
                If qtd_meses <> 12 Then
                    ' se o funcionario não trabalhou os 12 meses
                    ' calcula o salário proporcional
                    salarioProporcional = (salarioArredondado / 12) * qtd_meses

                    formulaCalculo = "       - Fórmula Cálculo : ( salario base / 1 ano) * meses Trabalho = salario ano " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(salario, "Standard") & " / 12 ) * " & Format(qtd_meses, "Standard") & " = " & Format(salarioProporcional, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_REPOUSO, formulaCalculo, formulaCalculoValor, parcela)
                    ' The charged salary is set back to salarioFeriasFracao, so the instalment
                    ' below is a percentage of that value and not of the displayed proportional
                    ' figure.
                    salario = Math.Round(salarioFeriasFracao, 2)
                End If

                ' The instalment is salary times percentual over 100, rounded: 3000.00 at 50 gives
                ' 1500.00.
                valorParcela = Math.Round((salario * percentual) / 100, 2)


                formulaCalculo = "       - Fórmula Cálculo : ( salário base * Porcentagem ) / 100 = média Salário " & vbCrLf
                formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(salario, "Standard") & " * " & Format(percentual, "Standard") & " / 100 = " & Format(valorParcela, "Standard") & vbCrLf
                salvaMemoriaFormula(anoMes, idColaborador, modEventos.PARCELA_01_DECIMO_TERCEIRO, formulaCalculo, formulaCalculoValor, parcela)

                ' Earning events pass the month count as quantity, flags 1,1,1,1 and type "P".
                ' Deductions further down pass 0,0,0,0 and "D".
                AddEvento(modEventos.PARCELA_01_DECIMO_TERCEIRO, "1ª Parcela 13º", qtd_meses, valorParcela, 1, 1, 1, 1, "1ª Parcela 13º", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))

                ' There are four running totals. baseFgtsMensal feeds the FGTS charge,
                ' totalBaseFgts goes to rounding and provision, totalReceitas becomes the net
                ' value, and salarioPago is the gross sent to AddRelPIS.
                baseFgtsMensal = baseFgtsMensal + valorParcela
                totalBaseFgts = totalBaseFgts + valorParcela
                totalReceitas = totalReceitas + valorParcela
                salarioPago = salarioPago + valorParcela


                '****************************************************************************
                'Calculando as médias 
                '**************************************************************************
                If mediaHrExtra50 > 0 Or mediaHrExtra100 > 0 Then

                    If mediaHrExtra50 > 0 Then
                        valorHoraExtra50 = (mediaHrExtra50 * percentual) / 100
                        valorHoraExtra50 = Math.Round(valorHoraExtra50, 2)

                        formulaCalculo = "       - Fórmula Cálculo : ( hora extra 50% * Porcentagem ) / 100 = média hora extra 50% " & vbCrLf
                        formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(mediaHrExtra50, "Standard") & " * " & Format(percentual, "Standard") & " / 100 = " & Format(valorHoraExtra50, "Standard") & vbCrLf
                        salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_EXTRA, formulaCalculo, formulaCalculoValor, parcela)

                    End If

                    If mediaHrExtra100 > 0 Then
                        valorHoraExtra100 = (mediaHrExtra100 * percentual) / 100
                        valorHoraExtra100 = Math.Round(valorHoraExtra100, 2)

                        formulaCalculo = "       - Fórmula Cálculo : ( hora extra 100% * Porcentagem ) / 100 = média hora extra 100% " & vbCrLf
                        formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(mediaHrExtra100, "Standard") & " * " & Format(percentual, "Standard") & " / 100 = " & Format(valorHoraExtra100, "Standard") & vbCrLf
                        salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_EXTRA, formulaCalculo, formulaCalculoValor, parcela)

                    End If

                    'As médias não estavam sendo incluídas no 13, então devemos incluir tb a média hora extra
                    valorMediaHoraExtra = valorHoraExtra50 + valorHoraExtra100
                    valorMediaHoraExtra = Math.Round(valorMediaHoraExtra, 2)

                    formulaCalculo = "       - Fórmula Cálculo : ( hora extra 50% + hora extra 100% ) = média hora extra " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(mediaHrExtra50, "Standard") & " + " & Format(mediaHrExtra100, "Standard") & " ) = " & Format(valorMediaHoraExtra, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_EXTRA, formulaCalculo, formulaCalculoValor, parcela)


                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_EXTRA, "13º - Média Hora Extra", qtd_meses, valorMediaHoraExtra, 1, 1, 1, 1, "13º - Média Hora Extra", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    baseFgtsMensal = baseFgtsMensal + valorMediaHoraExtra
                    totalBaseFgts = totalBaseFgts + valorMediaHoraExtra
                    totalReceitas = totalReceitas + valorMediaHoraExtra
                    salarioPago = salarioPago + valorMediaHoraExtra
                End If

                ' Same pattern for the night premium: the money average times percentual over 100,
                ' rounded, then added to all four totals.
                If mediaAdicNoturno > 0 Then

                    valorAdicNoturno = (mediaAdicNoturno * percentual) / 100
                    valorAdicNoturno = Math.Round(valorAdicNoturno, 2)

                    formulaCalculo = "       - Fórmula Cálculo : ( hora AD Noturno * Porcentagem ) / 100 = média Ad Noturno " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(mediaAdicNoturno, "Standard") & " * " & Format(percentual, "Standard") & " / 100 = " & Format(valorAdicNoturno, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_ADICIONAL_NOTURNO, formulaCalculo, formulaCalculoValor, parcela)

                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_ADICIONAL_NOTURNO, "13º - Média Adicional Noturno", qtd_meses, valorAdicNoturno, 1, 1, 1, 1, "13º - Média Adicional Noturno", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    baseFgtsMensal = baseFgtsMensal + valorAdicNoturno
                    totalBaseFgts = totalBaseFgts + valorAdicNoturno
                    totalReceitas = totalReceitas + valorAdicNoturno
                    salarioPago = salarioPago + valorAdicNoturno
                End If

                ' The on-call average is scaled the same way. A zero average skips both its
                ' formula memory and its event.
                If mediaSobreAviso > 0 Then

                    valorSobreAviso = (mediaSobreAviso * percentual) / 100
                    valorSobreAviso = Math.Round(valorSobreAviso, 2)

                    formulaCalculo = "       - Fórmula Cálculo : ( hora SobreAviso * Porcentagem ) / 100 = média sobreAviso " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(mediaSobreAviso, "Standard") & " * " & Format(percentual, "Standard") & " / 100 = " & Format(valorSobreAviso, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_SOBRE_AVISO, formulaCalculo, formulaCalculoValor, parcela)


                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_SOBRE_AVISO, "13º - Média SobreAviso", qtd_meses, valorSobreAviso, 1, 1, 1, 1, "13º - Média SobreAviso", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    baseFgtsMensal = baseFgtsMensal + valorSobreAviso
                    totalBaseFgts = totalBaseFgts + valorSobreAviso
                    totalReceitas = totalReceitas + valorSobreAviso
                    salarioPago = salarioPago + valorSobreAviso

                End If

                ' porcentagemPericulosidade is handled as an amount, as in baseVantagem above, so
                ' 600.00 at 50 gives a 300.00 event.
                If porcentagemPericulosidade > 0 Then
                    'Calcular Media de Periculosidad

                    valorPericulosidade = (porcentagemPericulosidade * percentual) / 100
                    valorPericulosidade = Math.Round(valorPericulosidade, 2)

                    formulaCalculo = "       - Fórmula Cálculo : ( periculosidade * Porcentagem ) / 100 = média periculosidade " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(porcentagemPericulosidade, "Standard") & " * " & Format(percentual, "Standard") & " / 100 = " & Format(valorPericulosidade, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_PERICULOSIDADE, formulaCalculo, formulaCalculoValor, parcela)


                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_PERICULOSIDADE, "13º - Vantagem Periculosidade", qtd_meses, valorPericulosidade, 1, 1, 1, 1, "13º - Média Periculosidade", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    baseFgtsMensal = baseFgtsMensal + valorPericulosidade
                    totalBaseFgts = totalBaseFgts + valorPericulosidade
                    totalReceitas = totalReceitas + valorPericulosidade
                    salarioPago = salarioPago + valorPericulosidade
                End If

                ' The anuênio amount follows the same rule: 200.00 at 50 gives 100.00.
                If porcentagemAnuenio > 0 Then
                    'Calcular Media de Anuenio

                    valorAnuenio = (porcentagemAnuenio * percentual) / 100
                    valorAnuenio = Math.Round(valorAnuenio, 2)

                    formulaCalculo = "       - Fórmula Cálculo : ( anuenio * Porcentagem ) / 100 = média anuenio " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(porcentagemAnuenio, "Standard") & " * " & Format(percentual, "Standard") & " / 100 = " & Format(valorAnuenio, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_ANUENIO, formulaCalculo, formulaCalculoValor, parcela)

                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_ANUENIO, "13º - Vantagem Anuenio", qtd_meses, valorAnuenio, 1, 1, 1, 1, "13º - Média Anuenio", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))

                    baseFgtsMensal = baseFgtsMensal + valorAnuenio
                    totalBaseFgts = totalBaseFgts + valorAnuenio
                    totalReceitas = totalReceitas + valorAnuenio
                    salarioPago = salarioPago + valorAnuenio

                End If

            ElseIf rbParcela2.Checked Or rbParcelaUnica.Checked Then

                ''********************************************************************************
                ' SEGUNDA PARCELA DÉCIMO TERCEIRO
                ''********************************************************************************
                sSQL = "DELETE FROM `rel_fgts` WHERE `ano_mes`=" & anoMes & " AND `id_colaborador` = " & idColaborador & " AND `id_tipo` = 4"
                ' Second and single instalments also clear the IRRF report row, because only this
                ' branch writes one through AddRelIRPF.
                Executar(sSQL)

                sSQL = "DELETE FROM `rel_pis` WHERE `ano_mes`=" & anoMes & " AND `id_colaborador` = " & idColaborador & " AND `tipo` = 4"
                Executar(sSQL)

                sSQL = "DELETE FROM `rel_encargos_inss` WHERE `ano_mes`=" & anoMes & " AND `id_colaborador` = " & idColaborador & " AND tipo = '13º - 2ª Parcela'"
                Executar(sSQL)

                sSQL = "DELETE FROM `rel_irrf` WHERE `ano_mes`=" & anoMes & " AND `id_colaborador` = " & idColaborador & " AND tipo = '13º Salário'"
                Executar(sSQL)

                tipo_evento_rel_eventos_13_salario = "13º - 2ª Parcela"

                ' These receive what was recorded for the first instalment (the literal 1) of the
                ' same competence year. Their sum becomes valorEventos, which is deducted later so
                ' that this payment covers only the remainder.
                Dim pagoFTS1aParcelaMov4 As Double = 0
                Dim pago13Movimento5 As Double = 0
                Dim pagoPensao1aParcela As Double = 0
                Dim pagoFGTS13 As Double = 0
                Dim pagoIRPF13 As Double = 0
                Dim pagoEncargosINSS As Double = 0
                Dim pagoRelPIS As Double = 0
                buscaValoresPagoParcela1(idColaborador, sCompetencia, 1, pagoFTS1aParcelaMov4, pago13Movimento5, pagoPensao1aParcela, pagoFGTS13, pagoIRPF13, pagoEncargosINSS, pagoRelPIS)

                ' As in the first branch, the proportional figure only feeds the formula memory,
                ' here rounded first. With 3000.00 and 8 months it shows 2000.00.
                If qtd_meses <> 12 Then
                    ' se o funcionario não trabalhou os 12 meses
                    ' calcula o salário proporcional
                    salarioProporcional = (salarioArredondado / 12) * qtd_meses
                    salarioProporcional = Math.Round(salarioProporcional, 2)
                    formulaCalculo = "       - Fórmula Cálculo : ( salario base / ano) * meses Trabalho = salario ano " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(salario, "Standard") & " / 12 ) * " & Format(qtd_meses, "Standard") & " = " & Format(salarioProporcional, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_REPOUSO, formulaCalculo, formulaCalculoValor, parcela)
                    salario = Math.Round(salarioFeriasFracao, 2)
                End If

                ' The final-instalment event carries the whole salary. This branch also builds
                ' basePrev and baseFGTS, which stay zero in the first branch.
                AddEvento(modEventos.PARCELA_FINAL_DECIMO_TERCEIRO, "Parcela Final 13º", qtd_meses, salario, 1, 1, 1, 1, "Parcela Final 13º", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))

                baseFgtsMensal = baseFgtsMensal + salario
                basePrev = basePrev + salario
                baseFGTS = baseFGTS + salario
                totalBaseFgts = totalBaseFgts + salario
                totalReceitas = totalReceitas + salario
                salarioPago = salarioPago + salario

                '
                ' SOMAR AS MÉDIAS E ENCAMINHAR PARA A PARCELA ÚNICA
                '
                If mediaHrExtra50 > 0 Or mediaHrExtra100 > 0 Then

                    valorMediaHoraExtra = mediaHrExtra100 + mediaHrExtra50
                    valorMediaHoraExtra = Math.Round(valorMediaHoraExtra, 2)

                    formulaCalculo = "       - Fórmula Cálculo : ( hora extra 50% + hora extra 100% + hora extra 20% + hora extra 70% ) = média hora extra " & vbCrLf
                    formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(mediaHrExtra50, "Standard") & " + " & Format(mediaHrExtra100, "Standard") & " ) = " & Format(valorMediaHoraExtra, "Standard") & vbCrLf
                    salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_EXTRA, formulaCalculo, formulaCalculoValor, parcela)


                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_EXTRA, "13º - Média Hora Extra", qtd_meses, valorMediaHoraExtra, 1, 1, 1, 1, "13º - Média Hora Extra", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))

                    baseFgtsMensal = baseFgtsMensal + valorMediaHoraExtra
                    totalBaseFgts = totalBaseFgts + valorMediaHoraExtra
                    basePrev = basePrev + valorMediaHoraExtra
                    baseFGTS = baseFGTS + valorMediaHoraExtra
                    totalReceitas = totalReceitas + valorMediaHoraExtra
                    salarioPago = salarioPago + valorMediaHoraExtra

                End If

                ' Night and on-call averages go straight into events with their full money values,
                ' with no formula memory.
                If mediaAdicNoturno > 0 Then
                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_ADICIONAL_NOTURNO, "13º - Média Adicional Noturno", qtd_meses, mediaAdicNoturno, 1, 1, 1, 1, "13º - Média Adicional Noturno", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    baseFgtsMensal = baseFgtsMensal + mediaAdicNoturno
                    totalBaseFgts = totalBaseFgts + mediaAdicNoturno
                    basePrev = basePrev + mediaAdicNoturno
                    baseFGTS = baseFGTS + mediaAdicNoturno
                    totalReceitas = totalReceitas + mediaAdicNoturno
                    salarioPago = salarioPago + mediaAdicNoturno
                End If

                If mediaSobreAviso > 0 Then
                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_SOBRE_AVISO, "13º - Média SobreAviso", qtd_meses, mediaSobreAviso, 1, 1, 1, 1, "13º - Média SobreAviso", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))

                    baseFgtsMensal = baseFgtsMensal + mediaSobreAviso
                    totalBaseFgts = totalBaseFgts + mediaSobreAviso
                    basePrev = basePrev + mediaSobreAviso
                    baseFGTS = baseFGTS + mediaSobreAviso
                    totalReceitas = totalReceitas + mediaSobreAviso
                    salarioPago = salarioPago + mediaSobreAviso

                End If

                ' Periculosidade is prorated only when the year is partial. 900.00 over 8 months
                ' gives 900 / 12 * 8 = 600.00, while a full year keeps the whole amount.
                If porcentagemPericulosidade > 0 Then

                    resultadoPercentual = porcentagemPericulosidade

                    If Not qtd_meses = 12 Then
                        resultadoPercentual = porcentagemPericulosidade / 12 * qtd_meses
                        resultadoPercentual = Math.Round(resultadoPercentual, 2)

                        formulaCalculo = "       - Fórmula Cálculo : ( Periculosidade / 1 ano) * meses Trabalho = periculosidade ano " & vbCrLf
                        formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(porcentagemPericulosidade, "Standard") & " / 12 ) * " & Format(qtd_meses, "Standard") & " = " & Format(resultadoPercentual, "Standard") & vbCrLf
                        salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_PERICULOSIDADE, formulaCalculo, formulaCalculoValor, parcela)

                    End If


                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_PERICULOSIDADE, "13º - Vantagem Periculosidade", qtd_meses, resultadoPercentual, 1, 1, 1, 1, "13º - Média Periculosidade", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    baseFgtsMensal = baseFgtsMensal + resultadoPercentual
                    totalBaseFgts = totalBaseFgts + resultadoPercentual
                    basePrev = basePrev + resultadoPercentual
                    baseFGTS = baseFGTS + resultadoPercentual
                    totalReceitas = totalReceitas + resultadoPercentual
                    salarioPago = salarioPago + resultadoPercentual

                End If

                ' Anuênio follows the same proration, so 300.00 over 4 months gives 100.00.
                If porcentagemAnuenio > 0 Then


                    resultadoPercentual = porcentagemAnuenio

                    If Not qtd_meses = 12 Then
                        resultadoPercentual = porcentagemAnuenio / 12 * qtd_meses
                        resultadoPercentual = Math.Round(resultadoPercentual, 2)

                        formulaCalculo = "       - Fórmula Cálculo : ( Anuenio / 1 ano) * meses Trabalho = anuenio ano " & vbCrLf
                        formulaCalculoValor = "       - Fórmula Cálculo : ( " & Format(porcentagemAnuenio, "Standard") & " / 12 ) * " & Format(qtd_meses, "Standard") & " = " & Format(resultadoPercentual, "Standard") & vbCrLf
                        salvaMemoriaFormula(anoMes, idColaborador, modEventos.DECIMO_TERCEIRO_MEDIA_ANUENIO, formulaCalculo, formulaCalculoValor, parcela)
                    End If

                    AddEvento(modEventos.DECIMO_TERCEIRO_MEDIA_ANUENIO, "13º - Vantagem Anuenio", qtd_meses, resultadoPercentual, 1, 1, 1, 1, "13º - Média Anuenio", "V", "EI", "P", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    baseFgtsMensal = baseFgtsMensal + resultadoPercentual
                    totalBaseFgts = totalBaseFgts + resultadoPercentual
                    basePrev = basePrev + resultadoPercentual
                    baseFGTS = baseFGTS + resultadoPercentual
                    totalReceitas = totalReceitas + resultadoPercentual
                    salarioPago = salarioPago + resultadoPercentual

                End If

                '******************************************************************************************************************************
                ' INSS
                '*******************************************************************************************************************************
                valorEventos = 0
                ' Adds the seven amounts found for the first instalment. The rounded sum is
                ' deducted further down as the 1ª Parcela discount.
                valorEventos = pagoFTS1aParcelaMov4 + pago13Movimento5 + pagoPensao1aParcela + pagoFGTS13 + pagoIRPF13 + pagoEncargosINSS + pagoRelPIS
                valorEventos = Math.Round(valorEventos, 2)

                ' Same year-and-padded-month text as anoMes, kept as a string for BuscaINSS and
                ' for the IRRF and pension formula memory.
                anoMesCalculosAnteriores = CStr(Year(CDate(txtDataPagamento.Text))) & Format(Month(CDate(txtDataPagamento.Text)), "00")
                Dim baseRelEncargosCR As Double
                ' Snapshot of the gross base before INSS is taken off; AddRelIRPF reports this
                ' value.
                baseRelEncargosCR = baseFGTS

                'COLOCADO PARA MOSTRAR O LIMITE DO INSS NA PARTE DOS ENCARGOS *
                If basePrev > limiteINSS Then basePrev = limiteINSS

                ' basePrev was capped at limiteINSS just above, so a base of 10000 with a limit of
                ' 7000 is passed as 7000. The capped value is also what
                ' atualizarDecimoTerceiroINSS, the pension base and AddRelEncargosINSS receive.
                valorINSS = BuscaINSS(Math.Round(basePrev, 2), anoMesCalculosAnteriores, CInt(idColaborador))
                valorINSS = Math.Round(valorINSS, 2)

                ' baseFGTS now becomes the IRRF base: gross minus INSS. The INSS event passes
                ' perc_inss as its quantity, not a month count.
                baseFGTS = baseFGTS - valorINSS
                AddEvento(modEventos.INSS_DECIMO_TERCEIRO, "INSS - 13º", perc_inss, valorINSS, 0, 0, 0, 0, "INSS - 13º", "V", "EI", "D", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                totalDescontos = totalDescontos + valorINSS
                totalReceitas = totalReceitas - valorINSS
                Call atualizarDecimoTerceiroINSS(CInt(idColaborador), sCompetencia, parcela, basePrev, valorINSS)


                '*****************************************************************************************************************************
                ' IRRF
                '***********************************************************************************************************************
                Dim percentualPensao As Double
                Dim pensionista As Boolean = False
                ' VerificaPensao fills the percentage and the pensioner flag. qtdDependentes and
                ' ValorDesconPensao are declared inside the loop without an initializer, so VB
                ' would otherwise carry over the previous employee's values; resetting them here
                ' prevents that.
                percentualPensao = 0
                qtdDependentes = 0
                ValorDesconPensao = 0

                VerificaPensao(CInt(idColaborador), percentualPensao, pensionista)
                Dim baseIR As Double

                ' Non-pensioners use BuscaIRPF, which also receives dependants and the pension
                ' discount. Pensioners get a first estimate from BuscaIRPF_comPensao; no event is
                ' recorded for it, but it enters the pension base below.
                If pensionista = False Then

                    baseIR = Math.Round(baseFGTS, 2)
                    percIRPF = BuscaIRPF(baseFGTS, CInt(idColaborador), pensionista, anoMes, qtdDependentes, ValorDesconPensao)

                Else
                    baseIR = Math.Round(baseFGTS, 2)
                    percIRPF = BuscaIRPF_comPensao(baseIR, idColaborador, True)
                End If

                ' IRRF is the base times the rate over 100, minus valorDeducao: 5000.00 at 27.5
                ' with a deduction of 800.00 gives 575.00. A zero rate or a non-positive base
                ' skips all of this.
                If percIRPF > 0 And baseFGTS > 0 Then

                    valorIRPF = baseFGTS * (percIRPF / 100) - valorDeducao
                    valorIRPF = Math.Round(valorIRPF, 2)

                    If Not pensionista Then

                        formulaCalculo = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "
                        formulaCalculoValor = "   - Fórmula Cálculo : (( " & Format(baseFGTS, "Standard") & " * ( " & Format(percIRPF, "Standard") & " / 100)) - " & Format(valorDeducao, "Standard") & "  = " & Format(valorIRPF, "Standard")
                        salvaMemoriaFormula(anoMesCalculosAnteriores, idColaborador, modEventos.IRPF_DECIMO_TERCEIRO, formulaCalculo, formulaCalculoValor, parcela)

                        ' Only values above 10 are withheld and recorded. A result of 10.00 or
                        ' less leaves no event, although the formula memory above is already
                        ' saved.
                        If valorIRPF > 10 Then

                            AddEvento(modEventos.IRPF_DECIMO_TERCEIRO, "IRRF - 13º", percIRPF, valorIRPF, 0, 0, 0, 0, "IRPF - 13º", "V", "EI", "D", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                            ' Only non-pensioners get this IRRF event at this point; pensioners
                            ' get theirs after the pension is deducted.
                            Call atualizarDecimoTerceiroIRPF(CInt(idColaborador), sCompetencia, parcela, baseFGTS, valorIRPF)
                            totalDescontos = totalDescontos + valorIRPF
                            totalReceitas = totalReceitas - valorIRPF

                        End If

                    End If
                End If

                '*****************************************************************************************************
                ' PENSÃO JUDICIAL OPÇÃO 1
                '*****************************************************************************************************
                valorPensaoJudicialSemIrpf = 0
                ' For pensioners, the pension base is the capped basePrev minus INSS. It is also
                ' reduced by the first IRRF estimate when that estimate exceeded 10.
                If pensionista = True Then

                    ' Calcula o IRRF sem a retenção da pensão
                    If valorIRPF > 10 Then
                        valorBaseSemIrpf = basePrev - (valorIRPF + valorINSS)
                        formulaCalculo = "   - Fórmula Base Cálculo : total Receita - ( IRPF + INSS ) "
                        formulaCalculoValor = "   - Fórmula Base Cálculo : " & Format(basePrev, "Standard") & " ( " & Format(valorIRPF, "Standard") & " + " & Format(valorINSS, "Standard") & " ) = " & Format(valorBaseSemIrpf, "Standard")
                        salvaMemoriaFormula(anoMesCalculosAnteriores, idColaborador, modEventos.PENSAO_DECIMO_TERCEIRO, formulaCalculo, formulaCalculoValor, parcela)
                    Else
                        valorBaseSemIrpf = basePrev - valorINSS
                        formulaCalculo = "   - Fórmula Base Cálculo : total Receita - INSS "
                        formulaCalculoValor = "   - Fórmula Base Cálculo : " & Format(basePrev, "Standard") & " - " & Format(valorINSS, "Standard") & " = " & Format(valorBaseSemIrpf, "Standard")
                        salvaMemoriaFormula(anoMesCalculosAnteriores, idColaborador, modEventos.PENSAO_DECIMO_TERCEIRO, formulaCalculo, formulaCalculoValor, parcela)
                    End If

                    ' Base and percentage are each rounded before multiplying: 3400.00 at 30 gives
                    ' 1020.00.
                    valorPensaoJudicialSemIrpf = Math.Round(valorBaseSemIrpf, 2) * Math.Round(percentualPensao, 2) / 100
                    valorPensaoJudicialSemIrpf = Math.Round(valorPensaoJudicialSemIrpf, 2)

                    formulaCalculo = "   - Fórmula Cálculo : ( Base *  % Pensão ) / 100 "
                    formulaCalculoValor = "   - Fórmula Cálculo : ( " & Format(valorBaseSemIrpf, "Standard") & " * " & Format(percentualPensao, "Standard") & " ) / 100 = " & Format(valorPensaoJudicialSemIrpf, "Standard")
                    salvaMemoriaFormula(anoMesCalculosAnteriores, idColaborador, modEventos.PENSAO_DECIMO_TERCEIRO, formulaCalculo, formulaCalculoValor, parcela)

                    ' The pension is taken from the net total and then from baseFGTS, so the IRRF
                    ' recomputed next sees a base already net of it.
                    AddEvento(modEventos.PENSAO_DECIMO_TERCEIRO, "PENSÃO - 13º", percentualPensao, valorPensaoJudicialSemIrpf, 0, 0, 0, 0, "PENSÃO - 13º", "V", "EI", "D", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))

                    totalDescontos = totalDescontos + valorPensaoJudicialSemIrpf
                    totalReceitas = totalReceitas - valorPensaoJudicialSemIrpf
                    ' Atualizado porcentagem e valor da pensão para relatório rel_irrf
                    baseFGTS = baseFGTS - valorPensaoJudicialSemIrpf
                    ' IRRF is recomputed with the pensioner flag off. For pensioners, only this
                    ' second figure produces an event and an update.
                    percIRPF = BuscaIRPF(baseFGTS, CInt(idColaborador), False, anoMes, qtdDependentes, ValorDesconPensao)

                    If percIRPF > 0 And baseFGTS > 0 Then

                        valorIRPF = baseFGTS * (percIRPF / 100) - valorDeducao
                        valorIRPF = Math.Round(valorIRPF, 2)

                        If valorIRPF > 10 Then

                            formulaCalculo = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "
                            formulaCalculoValor = "   - Fórmula Cálculo : (( " & Format(baseFGTS, "Standard") & " * ( " & Format(percIRPF, "Standard") & " / 100)) - " & Format(valorDeducao, "Standard") & "  = " & Format(valorIRPF, "Standard")
                            salvaMemoriaFormula(anoMesCalculosAnteriores, idColaborador, modEventos.IRPF_DECIMO_TERCEIRO, formulaCalculo, formulaCalculoValor, parcela)

                            AddEvento(modEventos.IRPF_DECIMO_TERCEIRO, "IRRF - 13º", percIRPF, valorIRPF, 0, 0, 0, 0, "IRPF - 13º", "V", "EI", "D", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                            Call atualizarDecimoTerceiroIRPF(CInt(idColaborador), sCompetencia, parcela, baseFGTS, valorIRPF)
                            totalDescontos = totalDescontos + valorIRPF
                            totalReceitas = totalReceitas - valorIRPF
                        End If
                    End If
                End If

                '***********************************************
                'PRIMEIRA PARCELA INTEGRAL
                '***********************************************

                If valorEventos > 0 Then
                    'vl_proporcionalidade vinha 0 dando erro documentado em EA 566  (1199 divisão por zero)
                    AddEvento(modEventos.PARCELA_01_DECIMO_TERCEIRO, "1ª Parcela 13º", 1, valorEventos, 0, 0, 0, 0, "1ª Parcela 13º", "V", "EI", "D", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
                    ' The first-instalment amount lowers the FGTS base as well as the net total,
                    ' so FGTS here is charged only on the remainder.
                    baseFgtsMensal = baseFgtsMensal - valorEventos
                    totalDescontos = totalDescontos + valorEventos
                    totalReceitas = totalReceitas - valorEventos
                    vl_pago_primeira_parcela = vl_pago_primeira_parcela + valorEventos
                End If

                ' Written only by this branch. The reported IR base is the gross snapshot taken
                ' before INSS.
                AddRelIRPF(idColaborador, CStr(anoMes), sDTPagto, baseRelEncargosCR, valorINSS, qtdDependentes, ValorDesconPensao, percIRPF, valorDeducao, valorIRPF, valorPensaoJudicialSemIrpf)

            End If

            '*****************************************************************************************************************************
            'FGTS DO DECIMO TERCEIRO
            '******************************************************************************************************************************
            percFGTS = 8 'novo campo
            ' FGTS is 8 percent of baseFgtsMensal. In the second branch, 3000.00 plus 190.00 of
            ' averages minus a 1500.00 first instalment gives 1690.00, so FGTS is 135.20. The
            ' memory text writes the rate as 8,00.
            ValorFgtsMensal = baseFgtsMensal * 8 / 100 'novo campo
            ValorFgtsMensal = Math.Round(ValorFgtsMensal, 2)

            formulaCalculo = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) "
            formulaCalculoValor = "   - Fórmula Cálculo : (( " & Format(baseFgtsMensal, "Standard") & " * 8,00 ) / 100)   = " & Format(ValorFgtsMensal, "Standard")
            salvaMemoriaFormula(anoMes, idColaborador, modEventos.FGTS_DECIMO_TERCEIRO, formulaCalculo, formulaCalculoValor, parcela)

            ' The FGTS event uses "P" and "N" instead of the earning and deduction markers, and it
            ' is not added to or taken from totalReceitas.
            AddEvento(modEventos.FGTS_DECIMO_TERCEIRO, "FGTS - 13º", percFGTS, ValorFgtsMensal, 0, 0, 0, 0, "FGTS - 13º", "P", "EI", "N", idColaborador, sCompetencia, salario, parcela, CStr(anoMes))
            Call atualizarDecimoTerceiroFGTS(CInt(idColaborador), sCompetencia, parcela, baseFgtsMensal, ValorFgtsMensal)

            'efetua o tratamento para evento de arredondamento caso o sistema grave o evento de arredondamento
            valorFGTSMaternidade = totalBaseFgts
            ' Unlike baseFgtsMensal, totalBaseFgts is not reduced by the first instalment;
            ' valorFGTSMaternidade, set just above, copies it for the provision update.
            If sArredondamento = "S" Then salvarEventoArredondamento(totalBaseFgts, totalDescontos, CInt(idColaborador), anoMes, sCompetencia, salario, parcela, totalReceitas)

            ' Stores the net value: earnings minus INSS, IRRF, pension and the first instalment,
            ' as each applies.
            Call atualizarDecimoTerceiro(CInt(idColaborador), sCompetencia, parcela, totalReceitas)

            Dim vlAntigoMovimeto13Fgts, vlAntigoMovimeto13INSS, vlAntigoMovimeto13Pensao, vlAntigoMovimeto13IRRF, vlAntigoMovimeto13SN As Double
            vlAntigoMovimeto13Fgts = 0
            vlAntigoMovimeto13INSS = 0
            vlAntigoMovimeto13Pensao = 0
            vlAntigoMovimeto13IRRF = 0
            vlAntigoMovimeto13SN = 0


            ' Earlier provision values are read before atualizarProvisao13 runs, because that call
            ' receives them next to the new FGTS base.
            Call capturaValorAnterior(idColaborador, sCompetencia, vlAntigoMovimeto13Fgts, vlAntigoMovimeto13INSS, vlAntigoMovimeto13Pensao, vlAntigoMovimeto13IRRF, vlAntigoMovimeto13SN)

            AddRelFGTS(percFGTS, baseFgtsMensal, ValorFgtsMensal, idColaborador, anoMes, tipo_evento_rel_eventos_13_salario, parcela)

            Call atualizarProvisao13(idColaborador, sCompetencia, vlAntigoMovimeto13Fgts, valorFGTSMaternidade, vlAntigoMovimeto13INSS, vlAntigoMovimeto13Pensao, vlAntigoMovimeto13IRRF, vlAntigoMovimeto13SN)
            ' In the first-instalment branch basePrev and valorINSS stay zero, so this report row
            ' carries a zero base and zero INSS.
            AddRelEncargosINSS(idColaborador, basePrev, limiteINSS, 0, 0, perc_inss, valorINSS, 0, anoMes, 0, tipo_evento_rel_eventos_13_salario)

            ' Sends the gross paid and the first-instalment deduction; the deduction is zero for
            ' the first instalment.
            AddRelPIS(idColaborador, anoMes, salarioPago, vl_pago_primeira_parcela, parcela)

            ' Commits this employee's work. The eSocial insert below runs outside that
            ' transaction.
            sSQL = "COMMIT;"
            Call Executar(sSQL)

            Dim xxx As Integer
            Dim rsEventos As ADODB.Recordset
            rsEventos = New ADODB.Recordset
            xxx = 0

            sSQL = String.Empty
            Dim nomeColaborador As String
            nomeColaborador = String.Empty

            ' The next id is the current maximum plus one. A value that cannot be converted, such
            ' as a null maximum, leaves 0, so the new id is 1.
            sSQL = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
            Consultar(sSQL, rsEventos)
            If rsEventos.RecordCount > 0 Then
                Try
                    xxx = rsEventos.Fields("id").Value
                Catch ex As Exception
                    xxx = 0
                End Try
            End If
            If Not rsEventos Is Nothing Then rsEventos.Close()

            ' Any exception in this block is caught and ignored, and the loop moves on to the next
            ' employee without the eSocial row.
            Try
                ' Reuses rs to read the employee name, which stays empty when the row is missing
                ' or the name is null. Single quotes in the name are doubled before it is embedded
                ' in the event text.
                sSQL = "Select * from colaborador where id = '" & idColaborador & "' "
                If Consultar(sSQL, rs) Then
                    If rs.RecordCount > 0 Then
                        nomeColaborador = IIf(IsDBNull(rs("nome").Value), "", rs("nome").Value)
                    End If
                End If
                If Not rs Is Nothing Then rs.Close()

                xxx = xxx + 1

                ' Inserts one S-1200 row per employee with status eSocialPendenteEnvio, a new GUID
                ' as pkey, the employee id as identificador and ANUAL as complementary info.
                sSQL = "insert into eventosEsocial ("
                sSQL &= "id, evento, status, data, id_empresa, pkey, identificador, info_complementar) Values ("
                sSQL &= xxx & ", "
                sSQL &= "'S-1200 - Remuneração de Trabalhador vinculado ao Regime Geral de Previd. Social - 13" & Replace(nomeColaborador, "'", "''") & "', "
                sSQL &= "'" & eSocialPendenteEnvio & "', "
                sSQL &= "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                sSQL &= getEmpresa() & ", "
                sSQL &= "'" & GetGUID() & "', "
                sSQL &= "'" & CLng(idColaborador) & "', "
                sSQL &= "'ANUAL') "

                Call Executar(sSQL)

            Catch ex As Exception

            End Try

        Next


        ' Tracking uses December of the competence year, unless parcela is 1. In that case it
        ' takes the payment month, so year Y with payment month 11 gives Y11 and 11/Y.
        anoMes = CInt(sCompetencia & "12")
        mesAno = "12/" & sCompetencia

        Dim msgParcela As String
        If parcela = 1 Then
            msgParcela = "1ª Parcela"
            anoMes = CInt(sCompetencia & mes)
            mesAno = mes & "/" & sCompetencia
        ElseIf parcela = 2 Then
            msgParcela = "2ª Parcela"
        Else
            msgParcela = "Parcela Única"
        End If

        ' One tracking entry is written for the whole run, after all employees.
        GravaRastreamentoFolha("Calculo 13º Salário - Geração dos Recibos referente :  " & msgParcela, anoMes, mesAno)

        ' Normal completion re-enables the form and closes the wait window, as the two early exits
        ' also do before leaving.
        Me.Enabled = True
        Form.Close()

    End Sub
#End Region


End Class
