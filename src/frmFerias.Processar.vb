' Calculates holiday pay (férias) for one employee on frmFerias and records it as a draft inside a
' MySQL transaction that this method starts and does not commit. Processar reads the salary, the
' annual totals of variable pay and the rows listed in lv. It then inserts a ferias row and writes
' one event per earning or deduction through AddEvento, each keyed to the new id and to a yyyyMM
' period. When the holiday or abono period crosses a month boundary, each amount is turned into a
' per-day value and split into two events, one per month, using day counts from
' BuscarDiasSaidasRetorno. Running totals feed the INSS and IRRF steps, the optional rounding
' event and the final atualizarFerias update, after which abreFerias shows the result. The
' tem_ferias_para_efetivar flag links runs, so a draft left open by an earlier run is rolled back
' before a new one starts.
Imports Modulos

Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form is disabled and frmAguarde is shown before any work starts. Every exit path below
    ''' re-enables the form and closes the wait window, so any new early return must do both too.
    ''' </summary>
    Private Sub Processar()
        Dim frmWait As New Apoio.UI.frmAguarde

        'deshabilita form
        Me.Enabled = False

        'instancia o form
        frmWait.Show(Me)

        ' mens is filled by VerificarCamposFaltas or VerificarDatas and shown in the MsgBox when
        ' either validation fails.
        Dim mens As String = ""
        ' Doubles start at 0 in VB, so both totals begin empty and grow only through the += that
        ' follows each AddEvento call.
        Dim total_proventos, total_descontos As Double
        ' These are column indexes into the SubItems of each lv row: 0 code, 1 event name, 2
        ' value, 3 type, 4 Provento/Desconto, 5 variable kind, and 6 and 7 the loan method values.
        ' Both loops over lv and the loan update depend on this layout.
        Dim coluna_codigo As Integer = 0
        Dim coluna_evento As Integer = 1
        Dim coluna_valor As Integer = 2
        Dim coluna_tipo As Integer = 3
        Dim coluna_provento_desconto As Integer = 4
        Dim coluna_variavel As Integer = 5
        Dim coluna_metodo_antigo As Integer = 6
        Dim coluna_metodo_novo As Integer = 7

        ' valor_arredondado stays 0 unless the rounding step fills it. Either way it is passed on
        ' to atualizarFerias.
        Dim valor_arredondado As Double
        Dim salario As Double
        Dim valor_falta As Double
        Dim valorbase, salario_base As Double

        Dim valor_provento_desconto As Double
        Dim total_desconto_inss As Double
        Dim ferias_mes_atual As Boolean
        Dim abono_mes_atual As Boolean
        ' These hold year and month as one integer in yyyyMM form. The "atual" keys come from the
        ' end date and the others from the start date, and they tag the events of the second and
        ' first month respectively.
        Dim mes_ano_atual_periodo_ferias, mes_ano_periodo_ferias As Integer
        Dim mes_ano_atual_periodo_abono, mes_ano_periodo_abono As Integer
        Dim sql As String
        Dim id_ferias As Double
        Dim salario_periodo As Double

        Dim valor_media_hora_extra_50 As Double
        Dim valor_media_hora_extra_60 As Double
        Dim valor_media_hora_extra_80 As Double
        Dim valor_media_hora_extra_100 As Double
        Dim valor_media_intrajornada_50 As Double
        Dim valor_media_intrajornada_100 As Double
        Dim valor_media_repouso_remunerado As Double
        Dim valor_media_adicional_noturno As Double
        Dim valor_media_sobre_aviso As Double
        Dim total_rasc As Double
        Dim total_nova_base As Double
        Dim total_a_indenizar_ferias As Double
        Dim total_valor_ferias As Double
        ' dias_f1 and dias_f2 are the holiday days that fall in the first and second month. They
        ' are filled only when the holiday crosses months, and otherwise stay 0.
        Dim dias_f1, dias_f2 As Integer
        Dim media_50_base As Double
        Dim media_60_base As Double
        Dim media_80_base As Double
        Dim media_100_base As Double
        Dim media_intrajornada_50_base As Double
        Dim media_intrajornada_100_base As Double
        Dim media_horas_base As Double
        Dim media_repouso_remunerado_base As Double
        Dim media_adicional_noturno_base As Double
        Dim media_sobre_aviso_base As Double
        Dim media_outras_variaveis_base As Double
        Dim media_50_dias_ferias As Double
        Dim media_repouso_remunerado_dias_ferias As Double
        Dim media_adicional_noturno_dias_ferias As Double
        Dim media_sobre_aviso_dias_ferias As Double
        Dim media_outras_variaveis_dias_ferias As Double
        Dim base_1_3_ferias As Double

        'se já tiver calculado uma e não tiver efetivado, apagar
        If Me.tem_ferias_para_efetivar = True Then
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        End If
        Me.tem_ferias_para_efetivar = True

        'verificando campos
        If Me.VerificarCamposFaltas(mens) = False Then
            MsgBox(mens, vbExclamation, "Informação requerida")
            frmWait.Close()
            Me.Enabled = True
            Exit Sub
        End If

        If Me.VerificarDatas(mens) = False Then
            MsgBox(mens, vbExclamation, "Informação requerida")
            frmWait.Close()
            Me.Enabled = True
            Exit Sub
        End If

        'begin tabsaction
        classMySQL.Executar("START TRANSACTION;", True, True, 0)

        salario_base = 0
        valor_falta = 0
        salario = 0
        ' The three outputs are zeroed before the call and read after it. The salario_base it
        ' supplies drives the base, the percentage rows and the 13th-salary advance.
        BuscaSalario(Me.txtCodigoColaborador.Text, salario_base, valor_falta, salario)


        'calculando base para ferias
        valorbase = salario_base
        ' The nine averages are reset before BuscarAdicionalFeriasHoraExtra fills them. They are
        ' later treated as twelve-month totals and divided by 12.
        valor_media_hora_extra_50 = 0
        valor_media_hora_extra_60 = 0
        valor_media_hora_extra_80 = 0
        valor_media_hora_extra_100 = 0
        valor_media_intrajornada_50 = 0
        valor_media_intrajornada_100 = 0
        valor_media_repouso_remunerado = 0
        valor_media_adicional_noturno = 0
        valor_media_sobre_aviso = 0


        BuscarAdicionalFeriasHoraExtra(Me.txtCodigoColaborador.Text, valor_media_hora_extra_50, valor_media_hora_extra_60, valor_media_hora_extra_80, valor_media_hora_extra_100, valor_media_intrajornada_50, valor_media_intrajornada_100, valor_media_repouso_remunerado, valor_media_adicional_noturno, valor_media_sobre_aviso)

        ' Only rows marked "Base" change valorbase here. Percentages always apply to salario_base,
        ' not to the growing valorbase, so row order has no effect. Example: salario_base 2000
        ' with a 10% Provento row and a fixed 50 Desconto row gives 2000 + 200 - 50 = 2150.
        For w As Integer = 0 To Me.lv.Items.Count - 1
            'Proventos e descontos
            If Me.lv.Items(w).SubItems(coluna_variavel).Text = "Base" Then
                ' Any type text other than "Percentual (%)" is treated as a fixed amount. CDbl
                ' parses with the current culture, so the value text must use its decimal
                ' separator.
                If Me.lv.Items(w).SubItems(coluna_tipo).Text = "Percentual (%)" Then
                    valor_provento_desconto = (salario_base * (CDbl(Me.lv.Items(w).SubItems(coluna_valor).Text) / 100))
                Else
                    valor_provento_desconto = CDbl(Me.lv.Items(w).SubItems(coluna_valor).Text)
                End If

                ' Any text other than "Provento" counts as a deduction.
                If Me.lv.Items(w).SubItems(coluna_provento_desconto).Text = "Provento" Then
                    valorbase += valor_provento_desconto
                Else
                    valorbase -= valor_provento_desconto
                End If

            End If
        Next

        ferias_mes_atual = False
        abono_mes_atual = False

        ' The yyyyMM key is built as text and then converted with CInt: a date in March of year Y
        ' becomes the digits of Y followed by "03", that is Y*100+3. If the start and end keys are
        ' equal, the whole holiday falls in one calendar month.
        mes_ano_atual_periodo_ferias = CInt(CStr(Year(CDate(Me.dataPeriodoFeriasFinal.Text))) & Format(Month(CDate(Me.dataPeriodoFeriasFinal.Text)), "00"))
        mes_ano_periodo_ferias = CInt(CStr(Year(CDate(Me.dataPeriodoFeriasInicial.Text))) & Format(Month(CDate(Me.dataPeriodoFeriasInicial.Text)), "00"))

        If mes_ano_atual_periodo_ferias = mes_ano_periodo_ferias Then
            ferias_mes_atual = True
        End If

        Dim metodo_pagamento As Integer = 0

        ' The abono keys are built only when chkAbono is ticked; otherwise they stay 0 and
        ' abono_mes_atual stays False. This is harmless because every use of them is inside a
        ' chkAbono check. metodo_pagamento goes into the abono column as 1 or 0.
        If chkAbono.Checked = True Then
            mes_ano_atual_periodo_abono = CInt(CStr(Year(CDate(Me.dataPeriodoAbonoFinal.Text))) & Format(Month(CDate(Me.dataPeriodoAbonoFinal.Text)), "00"))
            mes_ano_periodo_abono = CInt(CStr(Year(CDate(Me.dataPeriodoAbonoInicial.Text))) & Format(Month(CDate(Me.dataPeriodoAbonoInicial.Text)), "00"))
            If mes_ano_periodo_abono = mes_ano_atual_periodo_abono Then
                abono_mes_atual = True
            End If
            metodo_pagamento = 1
        End If

        ' Builds a single MySQL INSERT ... SET statement. Doubles pass through Replace so that a
        ' comma decimal separator from the current culture becomes the dot MySQL expects. Dates
        ' are written as yyyy-MM-dd.
        sql = "insert into ferias Set "
        sql &= "id_colaborador=" & CLng(Me.txtCodigoColaborador.Text) & ","
        sql &= "periodo_aquisitivo_inicial='" & Format(Me.dataAquisicaoInicial.Value, "yyyy-MM-dd") & "',"
        sql &= "periodo_aquisitivo_final='" & Format(Me.dataAquisicaoFinal.Value, "yyyy-MM-dd") & "',"
        sql &= "periodo_ferias_inicial='" & Format(Me.dataPeriodoFeriasInicial.Value, "yyyy-MM-dd") & "',"
        sql &= "periodo_ferias_final='" & Format(Me.dataPeriodoFeriasFinal.Value, "yyyy-MM-dd") & "',"
        ' The abono dates are stored whether or not chkAbono is ticked.
        sql &= "periodo_abono_inicial='" & Format(Me.dataPeriodoAbonoInicial.Value, "yyyy-MM-dd") & "',"
        sql &= "periodo_abono_final='" & Format(Me.dataPeriodoAbonoFinal.Value, "yyyy-MM-dd") & "',"
        sql &= "base_calculo=" & Replace(valorbase, ",", ".") & ","
        sql &= "salario_base=" & Replace(salario_base, ",", ".") & ","
        ' Val returns 0 for empty or non-numeric text, so a blank absence field stores 0 faltas.
        sql &= "faltas=" & CLng(Val(Me.txtFalta.Text)) & ","
        sql &= "abono=" & metodo_pagamento & ","
        If chkAdiantamento13.Checked = True Then
            sql &= "adiantar_13=1,"
        Else
            sql &= "adiantar_13=0,"
        End If
        sql &= "retorno='" & Format(Me.dataRetorno.Value, "yyyy-MM-dd") & "',"
        sql &= "pagamento='" & Format(Me.dataPagamento.Value, "yyyy-MM-dd") & "',"
        ' valor_dias_ferias is a form member and the divisor of every per-day split below. If it
        ' is 0, a cross-month split yields infinite or NaN amounts rather than an error.
        sql &= "dias=" & CStr(valor_dias_ferias) & ","
        ' The three subqueries copy carteira_trabalho, serie and nome from the colaborador row at
        ' insert time, so the ferias row keeps the values of that moment.
        sql &= "carteira_trabalho=(select `carteira_trabalho` from `colaborador` where `id`=" & CLng(Me.txtCodigoColaborador.Text) & "),"
        sql &= "serie=(select `serie` from `colaborador` where `id`=" & CLng(Me.txtCodigoColaborador.Text) & "),"
        sql &= "nome=(select `nome` from `colaborador` where `id`=" & CLng(Me.txtCodigoColaborador.Text) & ")"
        ' If the insert fails, the method leaves before any event exists for this calculation.
        If classMySQL.Executar(sql, True, True, 0) = False Then
            MsgBox("Problemas ao processar o cálculo das ferias.", vbExclamation, "Processo cancelado")
            'caso tenha dado algum problema, fazer rollback
            classMySQL.Executar("ROLLBACK;", True, True, 0)
            Me.Enabled = True
            frmWait.Close()
            Exit Sub
        End If

        ' This id keys every AddEvento, updateMedias, updateINSS, updateIRPF and atualizarFerias
        ' call below. It is placed in txtIdFerias before AddAviso runs.
        id_ferias = getLastInsertID("ferias")
        Me.txtIdFerias.Text = id_ferias
        AddAviso()

        'adicionais de férias mês atual
        Dim adicional_ferias As Double
        adicional_ferias = 0
        ' adicional_ferias is zeroed and filled by BuscarOutrosAdicional. Its result is treated as
        ' an annual total and divided by 12 for the "outras variáveis" average.
        BuscarOutrosAdicional(Me.txtCodigoColaborador.Text, adicional_ferias)

        'valor férias
        If Me.valor_dias_ferias = 30 Then
            salario_periodo = valorbase
        ElseIf Me.valor_dias_ferias = 15 Then
            salario_periodo = (valorbase / 2)
        ElseIf Me.valor_dias_ferias = 10 Then
            salario_periodo = (valorbase / 3)
        ElseIf Me.valor_dias_ferias = 20 Then
            salario_periodo = (valorbase / 3)
            salario_periodo = salario_periodo * 2
        Else
            salario_periodo = (valorbase * Me.valor_dias_ferias) / 30
        End If

        ' Day counts per month are fetched only for a cross-month holiday; they come from the
        ' holiday's own start and end dates.
        If ferias_mes_atual = False Then
            BuscarDiasSaidasRetorno(dias_f1, dias_f2, Me.dataPeriodoFeriasInicial.Value, Me.dataPeriodoFeriasFinal.Value)
        End If

        total_rasc = 0
        total_a_indenizar_ferias = 0

        ' A single-month holiday gets one event for all days, tagged with the start month.
        ' Otherwise the amount is split between the two months.
        If ferias_mes_atual = True Then
            'salvando o evento de ferias
            AddEvento(id_ferias, modEventos.FERIAS, "Férias", Me.valor_dias_ferias, salario_periodo, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
            total_proventos += salario_periodo
        Else
            'caso as ferias seja em meses diferentes
            Dim valor_ferias_mensal, valor_mes1, valor_mes2 As Double

            ' Despite its name, this is a per-day value. Example: 3000 over 30 days, with 10 days
            ' in the first month and 20 in the second, gives 100 per day and events of 1000 and
            ' 2000. The parts add up to salario_periodo only when dias_f1 + dias_f2 equals
            ' valor_dias_ferias.
            valor_ferias_mensal = salario_periodo / Me.valor_dias_ferias

            valor_mes1 = valor_ferias_mensal * dias_f1
            'salvando o evento de ferias
            AddEvento(id_ferias, modEventos.FERIAS, "Férias", dias_f1, valor_mes1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
            total_proventos += valor_mes1

            valor_mes2 = valor_ferias_mensal * dias_f2
            'salvando o evento de ferias
            AddEvento(id_ferias, modEventos.FERIAS, "Férias", dias_f2, valor_mes2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
            total_proventos += valor_mes2

        End If

        ' total_rasc collects the holiday pay, the averages and the third, which later form the
        ' INSS base. total_a_indenizar_ferias mirrors it until it is recomputed after INSS.
        total_rasc += salario_periodo
        total_a_indenizar_ferias += salario_periodo

        'média de hora extra
        media_50_base = valor_media_hora_extra_50 / 12
        media_60_base = valor_media_hora_extra_60 / 12
        media_80_base = valor_media_hora_extra_80 / 12
        media_100_base = valor_media_hora_extra_100 / 12
        media_intrajornada_50_base = valor_media_intrajornada_50 / 12
        media_intrajornada_100_base = valor_media_intrajornada_100 / 12

        'médias férias hora extra
        media_horas_base = media_50_base + media_60_base + media_80_base + media_100_base + media_intrajornada_50_base + media_intrajornada_100_base
        If Me.valor_dias_ferias = 30 Then
            media_50_dias_ferias = media_horas_base
        ElseIf Me.valor_dias_ferias = 15 Then
            media_50_dias_ferias = (media_horas_base / 2)
        ElseIf Me.valor_dias_ferias = 10 Then
            media_50_dias_ferias = media_horas_base / 3
        ElseIf Me.valor_dias_ferias = 20 Then
            media_50_dias_ferias = (media_horas_base / 3) * 2
        Else
            media_50_dias_ferias = (media_horas_base * Me.valor_dias_ferias) / 30
        End If

        ' Events and totals are written only when the scaled average is positive, so an employee
        ' with no overtime gets no "Médias Horas Férias" event.
        If media_50_dias_ferias > 0 Then
            Dim media_valor_dia_ferias, media_mes1, media_mes2 As Double

            If ferias_mes_atual = True Then
                AddEvento(id_ferias, modEventos.MEDIAS_HORAS_FERIAS, "Médias Horas Férias", Me.valor_dias_ferias, media_50_dias_ferias, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_50_dias_ferias
            Else
                media_valor_dia_ferias = media_50_dias_ferias / Me.valor_dias_ferias

                media_mes1 = media_valor_dia_ferias * dias_f1
                'evento ferias mês anterior
                AddEvento(id_ferias, modEventos.MEDIAS_HORAS_FERIAS, "Médias Horas Férias", dias_f1, media_mes1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_mes1
                'evento ferias novo mês
                media_mes2 = media_valor_dia_ferias * dias_f2
                AddEvento(id_ferias, modEventos.MEDIAS_HORAS_FERIAS, "Médias Horas Férias", dias_f2, media_mes2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
                total_proventos += media_mes2
            End If
            'temporario enquanto não calculo extra e descanso
            total_rasc += media_50_dias_ferias
            total_a_indenizar_ferias += media_50_dias_ferias
        End If

        'media repouso remunerado
        media_repouso_remunerado_base = valor_media_repouso_remunerado / 12
        'médias férias repouso remunerado
        If Me.valor_dias_ferias = 15 Then
            media_repouso_remunerado_dias_ferias = (media_repouso_remunerado_base / 2)
        ElseIf Me.valor_dias_ferias = 10 Then
            media_repouso_remunerado_dias_ferias = media_repouso_remunerado_base / 3
        ElseIf Me.valor_dias_ferias = 20 Then
            media_repouso_remunerado_dias_ferias = (media_repouso_remunerado_base / 3) * 2
        Else
            ' This block has no separate 30-day branch. Thirty days falls into the general
            ' formula, where base*30/30 is the full monthly average, the same result as the
            ' overtime block.
            media_repouso_remunerado_dias_ferias = (media_repouso_remunerado_base * Me.valor_dias_ferias) / 30
        End If

        ' The paid-rest average follows the overtime pattern: it is written only when positive,
        ' split per day across months when needed, and added to both running totals.
        If media_repouso_remunerado_dias_ferias > 0 Then
            Dim media_r_r_valor_dia_ferias, media_r_r_mes1, media_r_r_mes2 As Double
            If ferias_mes_atual = True Then
                AddEvento(id_ferias, modEventos.MEDIA_REPOUSO_REMUNERADO, "Média Repouso Remunerado", Me.valor_dias_ferias, media_repouso_remunerado_dias_ferias, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_repouso_remunerado_dias_ferias
            Else
                media_r_r_valor_dia_ferias = media_repouso_remunerado_dias_ferias / Me.valor_dias_ferias

                media_r_r_mes1 = media_r_r_valor_dia_ferias * dias_f1
                'evento ferias mês anterior
                AddEvento(id_ferias, modEventos.MEDIA_REPOUSO_REMUNERADO, "Média Repouso Remunerado", dias_f1, media_r_r_mes1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_r_r_mes1
                'evento ferias novo mês
                media_r_r_mes2 = media_r_r_valor_dia_ferias * dias_f2
                AddEvento(id_ferias, modEventos.MEDIA_REPOUSO_REMUNERADO, "Média Repouso Remunerado", dias_f2, media_r_r_mes2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
                total_proventos += media_r_r_mes2
            End If
            total_rasc += media_repouso_remunerado_dias_ferias
            total_a_indenizar_ferias += media_repouso_remunerado_dias_ferias
        End If

        'media adicional noturno
        media_adicional_noturno_base = valor_media_adicional_noturno / 12
        'médias férias adicional noturno
        If Me.valor_dias_ferias = 15 Then
            media_adicional_noturno_dias_ferias = (media_adicional_noturno_base / 2)
        ElseIf Me.valor_dias_ferias = 10 Then
            media_adicional_noturno_dias_ferias = media_adicional_noturno_base / 3
        ElseIf Me.valor_dias_ferias = 20 Then
            media_adicional_noturno_dias_ferias = (media_adicional_noturno_base / 3) * 2
        Else
            media_adicional_noturno_dias_ferias = (media_adicional_noturno_base * Me.valor_dias_ferias) / 30
        End If


        ' The night-shift average uses the same positive-only, per-day split. It is stored under
        ' MEDIA_ADICIONAL_NOTURNO with the description passed here.
        If media_adicional_noturno_dias_ferias > 0 Then
            Dim media_adc_not_valor_dia_ferias, media_adc_not_mes1, media_adc_not_mes2 As Double


            If ferias_mes_atual = True Then
                AddEvento(id_ferias, modEventos.MEDIA_ADICIONAL_NOTURNO, "Abono Média Adicional Noturno Férias", Me.valor_dias_ferias, media_adicional_noturno_dias_ferias, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_adicional_noturno_dias_ferias
            Else
                media_adc_not_valor_dia_ferias = media_adicional_noturno_dias_ferias / Me.valor_dias_ferias

                media_adc_not_mes1 = media_adc_not_valor_dia_ferias * dias_f1
                'evento ferias mês anterior
                AddEvento(id_ferias, modEventos.MEDIA_ADICIONAL_NOTURNO, "Abono Média Adicional Noturno Férias", dias_f1, media_adc_not_mes1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_adc_not_mes1
                'evento ferias novo mês
                media_adc_not_mes2 = media_adc_not_valor_dia_ferias * dias_f2
                AddEvento(id_ferias, modEventos.MEDIA_ADICIONAL_NOTURNO, "Abono Média Adicional Noturno Férias", dias_f2, media_adc_not_mes2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
                total_proventos += media_adc_not_mes2
            End If
            total_rasc += media_adicional_noturno_dias_ferias
            total_a_indenizar_ferias += media_adicional_noturno_dias_ferias
        End If


        'média sobre aviso
        media_sobre_aviso_base = valor_media_sobre_aviso / 12
        'médias férias sobre aviso
        If Me.valor_dias_ferias = 15 Then
            media_sobre_aviso_dias_ferias = (media_sobre_aviso_base / 2)
        ElseIf Me.valor_dias_ferias = 10 Then
            media_sobre_aviso_dias_ferias = media_sobre_aviso_base / 3
        ElseIf Me.valor_dias_ferias = 20 Then
            media_sobre_aviso_dias_ferias = (media_sobre_aviso_base / 3) * 2
        Else
            media_sobre_aviso_dias_ferias = (media_sobre_aviso_base * Me.valor_dias_ferias) / 30
        End If


        ' The sobre aviso average is handled exactly like the other averages, with events tagged
        ' by the start and end month keys.
        If media_sobre_aviso_dias_ferias > 0 Then
            Dim media_sobre_aviso_valor_dia_ferias, media_sobre_aviso_mes1, media_sobre_aviso_mes2 As Double


            If ferias_mes_atual = True Then
                AddEvento(id_ferias, modEventos.MEDIA_SOBRE_AVISO, "Média Sobre Aviso Férias", Me.valor_dias_ferias, media_sobre_aviso_dias_ferias, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_sobre_aviso_dias_ferias
            Else
                media_sobre_aviso_valor_dia_ferias = media_sobre_aviso_dias_ferias / Me.valor_dias_ferias

                media_sobre_aviso_mes1 = media_sobre_aviso_valor_dia_ferias * dias_f1
                'evento ferias mês anterior
                AddEvento(id_ferias, modEventos.MEDIA_SOBRE_AVISO, "Média Sobre Aviso Férias", dias_f1, media_sobre_aviso_mes1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_sobre_aviso_mes1
                'evento ferias novo mês
                media_sobre_aviso_mes2 = media_sobre_aviso_valor_dia_ferias * dias_f2
                AddEvento(id_ferias, modEventos.MEDIA_SOBRE_AVISO, "Média Sobre Aviso Férias", dias_f2, media_sobre_aviso_mes2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
                total_proventos += media_sobre_aviso_mes2
            End If
            total_rasc += media_sobre_aviso_dias_ferias
            total_a_indenizar_ferias += media_sobre_aviso_dias_ferias
        End If

        'média outras variaveis
        media_outras_variaveis_base = adicional_ferias / 12
        'médias férias outras variaveis
        If Me.valor_dias_ferias = 15 Then
            media_outras_variaveis_dias_ferias = (media_outras_variaveis_base / 2)
        ElseIf Me.valor_dias_ferias = 10 Then
            media_outras_variaveis_dias_ferias = media_outras_variaveis_base / 3
        ElseIf Me.valor_dias_ferias = 20 Then
            media_outras_variaveis_dias_ferias = (media_outras_variaveis_base / 3) * 2
        Else
            media_outras_variaveis_dias_ferias = (media_outras_variaveis_base * Me.valor_dias_ferias) / 30
        End If


        ' The "outras variáveis" average comes from the annual total that BuscarOutrosAdicional
        ' returned. It is written, split and accumulated like the other averages.
        If media_outras_variaveis_dias_ferias > 0 Then
            Dim media_ovar_valor_dia_ferias, media_ovar_mes1, media_ovar_mes2 As Double


            If ferias_mes_atual = True Then
                AddEvento(id_ferias, modEventos.MEDIA_OUTRAS_VARIAVEIS, "Média Outras Variáveis", Me.valor_dias_ferias, media_outras_variaveis_dias_ferias, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_outras_variaveis_dias_ferias
            Else
                media_ovar_valor_dia_ferias = media_outras_variaveis_dias_ferias / Me.valor_dias_ferias

                media_ovar_mes1 = media_ovar_valor_dia_ferias * dias_f1
                'evento ferias mês anterior
                AddEvento(id_ferias, modEventos.MEDIA_OUTRAS_VARIAVEIS, "Média Outras Variáveis", dias_f1, media_ovar_mes1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_proventos += media_ovar_mes1
                'evento ferias novo mês
                media_ovar_mes2 = media_ovar_valor_dia_ferias * dias_f2
                AddEvento(id_ferias, modEventos.MEDIA_OUTRAS_VARIAVEIS, "Média Outras Variáveis", dias_f2, media_ovar_mes2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
                total_proventos += media_ovar_mes2
            End If
            total_rasc += media_outras_variaveis_dias_ferias
            total_a_indenizar_ferias += media_outras_variaveis_dias_ferias
        End If

        ' total_nova_base is the sum of the five monthly averages before scaling to holiday days,
        ' and this is what updateMedias stores. If updateMedias fails, the method returns, and the
        ' events already added stay in the open transaction until the next run's ROLLBACK.
        total_nova_base = media_horas_base + media_repouso_remunerado_base + media_adicional_noturno_base + media_sobre_aviso_base + media_outras_variaveis_base
        If Not updateMedias(id_ferias, total_nova_base) Then
            Me.Enabled = True
            frmWait.Close()
            Exit Sub
        End If
        'base de médias para indenizar
        total_valor_ferias = media_50_dias_ferias + media_repouso_remunerado_dias_ferias + media_adicional_noturno_dias_ferias + media_sobre_aviso_dias_ferias + media_outras_variaveis_dias_ferias
        base_1_3_ferias = total_valor_ferias + salario_periodo

        Dim terco_valor_dia_ferias, terco_valor_mes_1, terco_valor_mes_2, terco_base_media As Double
        ' Example: salario_periodo 3000 plus averages of 300 gives 3300/3 = 1100. A cross-month
        ' holiday splits this per day like the other events.
        terco_base_media = base_1_3_ferias / 3

        If ferias_mes_atual = True Then
            AddEvento(id_ferias, modEventos.TERCO_FERIAS, "1/3 Férias", Me.valor_dias_ferias, terco_base_media, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
            total_proventos += terco_base_media
        Else
            terco_valor_dia_ferias = terco_base_media / Me.valor_dias_ferias
            terco_valor_mes_1 = terco_valor_dia_ferias * dias_f1
            'evento ferias mês anterior
            AddEvento(id_ferias, modEventos.TERCO_FERIAS, "1/3 Férias", dias_f1, terco_valor_mes_1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
            total_proventos += terco_valor_mes_1
            'evento ferias novo mês
            terco_valor_mes_2 = terco_valor_dia_ferias * dias_f2
            AddEvento(id_ferias, modEventos.TERCO_FERIAS, "1/3 Férias", dias_f2, terco_valor_mes_2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
            total_proventos += terco_valor_mes_2
        End If
        ' The full third enters total_rasc and total_a_indenizar_ferias, whichever branch wrote
        ' the events.
        total_rasc += terco_base_media
        total_a_indenizar_ferias += terco_base_media

        ' The 13th-salary advance is half of salario_base, not of valorbase, and is written as one
        ' event in the start month. It is added to total_proventos but not to total_rasc, so it
        ' stays out of the INSS and IRRF bases computed here.
        If Me.chkAdiantamento13.Checked = True Then
            Dim valor_adiantamento_13 As Double

            valor_adiantamento_13 = salario_base / 2
            'verificar e adicionar para adiantamento 13
            AddEvento(id_ferias, modEventos.PARCELA13_FERIAS, "1 Parcela  13º", 1, valor_adiantamento_13, 0, 0, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
            total_proventos += valor_adiantamento_13
        End If


        ' The abono amounts assume 10 days, valorbase/3 being a third of a 30-day month. Example:
        ' valorbase 3000 and monthly averages of 300 give 1000 for the abono, 100 for its averages
        ' and (1000+100)/3 ≈ 366.67 for its third. None of these enter total_rasc.
        If Me.chkAbono.Checked = True Then
            Dim base_r_r_ad_not_o_var, base_s_aviso_abono, base_terco_abono, base_media_abono As Double

            ' This is the same sum as total_nova_base: the monthly averages before scaling to
            ' days.
            base_r_r_ad_not_o_var = media_horas_base + media_repouso_remunerado_base + media_adicional_noturno_base + media_sobre_aviso_base + media_outras_variaveis_base

            base_s_aviso_abono = valorbase / 3
            base_media_abono = base_r_r_ad_not_o_var / 3

            base_terco_abono = (base_s_aviso_abono + base_media_abono) / 3

            ' A single-month abono gets three events of 10 days each, all tagged with the abono
            ' start month.
            If abono_mes_atual = True Then

                AddEvento(id_ferias, modEventos.ABONO_FERIAS, "Abono Férias", 10, base_s_aviso_abono, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_abono)
                AddEvento(id_ferias, modEventos.MEDIA_ABONO_FERIAS, "Médias Horas Abono", 10, base_media_abono, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_abono)
                AddEvento(id_ferias, modEventos.TERCO_ABONO_FERIAS, "Abono 1/3 Férias", 10, base_terco_abono, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_abono)
                total_proventos += (base_terco_abono + base_media_abono + base_s_aviso_abono)
            Else
                Dim dias_abono_f1, dias_abono_f2 As Integer
                Dim valor_abono_mensal, valor_abono_1, valor_abono_2 As Double
                ' A cross-month abono uses its own day counts, taken from the abono dates rather
                ' than the holiday dates.
                BuscarDiasSaidasRetorno(dias_abono_f1, dias_abono_f2, Me.dataPeriodoAbonoInicial.Value, Me.dataPeriodoAbonoFinal.Value)

                'salario abono
                valor_abono_mensal = base_s_aviso_abono / 10

                valor_abono_1 = valor_abono_mensal * dias_abono_f1
                'evento abono mês anterior
                AddEvento(id_ferias, modEventos.ABONO_FERIAS, "Abono Férias", dias_abono_f1, valor_abono_1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_abono)
                total_proventos += valor_abono_1

                valor_abono_2 = valor_abono_mensal * dias_abono_f2
                'evento abono novo mês
                AddEvento(id_ferias, modEventos.ABONO_FERIAS, "Abono Férias", dias_abono_f2, valor_abono_2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_abono)
                total_proventos += valor_abono_2


                'medias abono
                valor_abono_mensal = base_media_abono / 10

                valor_abono_1 = valor_abono_mensal * dias_abono_f1
                'evento abono mês anterior
                AddEvento(id_ferias, modEventos.MEDIA_ABONO_FERIAS, "Médias Horas Abono", dias_abono_f1, valor_abono_1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_abono)
                total_proventos += valor_abono_1

                valor_abono_2 = valor_abono_mensal * dias_abono_f2
                'evento abono novo mês
                AddEvento(id_ferias, modEventos.MEDIA_ABONO_FERIAS, "Médias Horas Abono", dias_abono_f2, valor_abono_2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_abono)
                total_proventos += valor_abono_2

                'terço abono
                valor_abono_mensal = base_terco_abono / 10

                valor_abono_1 = valor_abono_mensal * dias_abono_f1
                'evento abono mês anterior
                AddEvento(id_ferias, modEventos.TERCO_ABONO_FERIAS, "Abono 1/3 Férias", dias_abono_f1, valor_abono_1, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_periodo_abono)
                total_proventos += valor_abono_1

                valor_abono_2 = valor_abono_mensal * dias_abono_f2
                'evento abono novo mês
                AddEvento(id_ferias, modEventos.TERCO_ABONO_FERIAS, "Abono 1/3 Férias", dias_abono_f2, valor_abono_2, 1, 1, "P", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_abono)
                total_proventos += valor_abono_2


            End If
        End If

        'calculando proventos e descontos
        For x As Integer = 0 To Me.lv.Items.Count - 1
            'Proventos e descontos
            If Me.lv.Items(x).SubItems(coluna_variavel).Text = "Valor Evento" Then
                ' In this second pass over lv, rows marked "Valor Evento" become standalone events
                ' with quantity 1 in the holiday start month. Percentages use the same rule
                ' against salario_base. These rows change total_proventos or total_descontos but
                ' not total_rasc, so they leave the INSS and IRRF bases unchanged.
                If Me.lv.Items(x).SubItems(coluna_tipo).Text = "Percentual (%)" Then
                    valor_provento_desconto = (salario_base * (CDbl(Me.lv.Items(x).SubItems(coluna_valor).Text) / 100))
                Else
                    valor_provento_desconto = CDbl(Me.lv.Items(x).SubItems(coluna_valor).Text)
                End If
                'salvando o evento
                AddEvento(id_ferias, CDbl(Me.lv.Items(x).SubItems(coluna_codigo).Text), Me.lv.Items(x).SubItems(coluna_evento).Text, 1, valor_provento_desconto, 0, 0, If(Me.lv.Items(x).SubItems(coluna_provento_desconto).Text = "Provento", "P", "D"), Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)

                ' The same Provento test chooses both the "P"/"D" flag passed to AddEvento and the
                ' total that grows.
                If Me.lv.Items(x).SubItems(coluna_provento_desconto).Text = "Provento" Then
                    total_proventos += valor_provento_desconto
                Else
                    total_descontos += valor_provento_desconto
                End If

            End If
            ' The loan update runs for every row whose code equals EMPRESTIMO_CONSIGNADO, whatever
            ' its variable kind. CDbl runs on the code column of every row, and for loan rows
            ' columns 6 and 7 must hold integers for CInt.
            If CDbl(Me.lv.Items(x).SubItems(coluna_codigo).Text) = modEventos.EMPRESTIMO_CONSIGNADO Then
                atualizarEmprestimoDetalhe(Me.txtCodigoColaborador.Text, CInt(Me.lv.Items(x).SubItems(coluna_metodo_antigo).Text), CInt(Me.lv.Items(x).SubItems(coluna_metodo_novo).Text))
                verificaAcabouEmprestimo(Me.txtCodigoColaborador.Text)
            End If
        Next

        'INSS
        Dim str_mes_ano_inss As String = CStr(Year(CDate(Me.dataPeriodoFeriasInicial.Text))) & Format(Month(CDate(Me.dataPeriodoFeriasInicial.Text)), "00")
        ' INSS is looked up on total_rasc, with the start month as a yyyyMM string.
        ' total_a_indenizar_ferias is then replaced by total_rasc minus INSS, discarding its
        ' running sum, and becomes the IRRF base. updateINSS stores total_rasc as the INSS base.
        total_desconto_inss = BuscaINSS(total_rasc, str_mes_ano_inss)
        total_a_indenizar_ferias = total_rasc - total_desconto_inss

        'Atualizar no rendimentos o valor que é inss
        updateINSS(id_ferias, total_rasc)

        If ferias_mes_atual = True Then
            AddEvento(id_ferias, modEventos.INSS_FERIAS, "INSS Férias", 1, total_desconto_inss, 0, 0, "D", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
            total_descontos += total_desconto_inss
        Else
            Dim inss_dias_ferias As Double
            Dim inss_valor_feria_dia As Double

            ' Cross-month INSS is spread per holiday day. Each part is written with quantity 1 in
            ' its own month.
            inss_dias_ferias = total_desconto_inss / Me.valor_dias_ferias
            inss_valor_feria_dia = inss_dias_ferias * dias_f1
            AddEvento(id_ferias, modEventos.INSS_FERIAS, "INSS Férias", 1, inss_valor_feria_dia, 0, 0, "D", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
            total_descontos += inss_valor_feria_dia

            inss_valor_feria_dia = inss_dias_ferias * dias_f2
            AddEvento(id_ferias, modEventos.INSS_FERIAS, "INSS Férias", 1, inss_valor_feria_dia, 0, 0, "D", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
            total_descontos += inss_valor_feria_dia
        End If


        'Calculando IRPF
        Dim str_mes_ano_giicao As Integer = 0
        Dim valor_calculado_irrf As Double = 0
        Dim aliquota_irrf, resultado_irrf As Double

        ' BuscaIRPF receives the net amount after INSS and the start-month key, and its return
        ' value is used as a rate in percent. The last two arguments are passed in as 0.
        aliquota_irrf = BuscaIRPF(total_a_indenizar_ferias, False, mes_ano_periodo_ferias, str_mes_ano_giicao, valor_calculado_irrf)

        'Atualizar no rendimentos o valor que é Irrf
        updateIRPF(id_ferias, total_a_indenizar_ferias)

        If ferias_mes_atual = True Then
            ' Example: a net of 4000 at rate 15 with valorDeducao 300 gives 4000*0.15 - 300 = 300.
            ' The rate is passed as the event quantity. No event is written when either the rate
            ' or the net is zero or below.
            If aliquota_irrf > 0 And total_a_indenizar_ferias > 0 Then
                resultado_irrf = (total_a_indenizar_ferias * (aliquota_irrf / 100)) - Me.valorDeducao
                AddEvento(id_ferias, modEventos.IRPF_FERIAS, "IRPF Férias", aliquota_irrf, resultado_irrf, 0, 0, "D", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_descontos += resultado_irrf
            End If
        Else
            If aliquota_irrf > 0 And total_a_indenizar_ferias > 0 Then
                resultado_irrf = (total_a_indenizar_ferias * (aliquota_irrf / 100)) - Me.valorDeducao
                Dim irrf_dias_ferias As Double
                Dim irrf_valor_feria_dia As Double

                ' The tax is split per holiday day. The two parts sum to resultado_irrf only when
                ' dias_f1 + dias_f2 equals valor_dias_ferias.
                irrf_dias_ferias = resultado_irrf / Me.valor_dias_ferias
                irrf_valor_feria_dia = irrf_dias_ferias * dias_f1
                AddEvento(id_ferias, modEventos.IRPF_FERIAS, "IRPF Férias", aliquota_irrf, irrf_valor_feria_dia, 0, 0, "D", Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias)
                total_descontos += irrf_valor_feria_dia

                irrf_valor_feria_dia = irrf_dias_ferias * dias_f2
                AddEvento(id_ferias, modEventos.IRPF_FERIAS, "IRPF Férias", aliquota_irrf, irrf_valor_feria_dia, 0, 0, "D", Me.txtCodigoColaborador.Text, mes_ano_atual_periodo_ferias)
                total_descontos += irrf_valor_feria_dia
            End If
        End If

        'arredondamento
        Dim arredondamento As String
        ' Rounding runs only when the configuration value "calcular.arredondamento" reads "S".
        ' salvarEventoArredondamento receives the final totals, so it must stay after every
        ' earning and deduction above.
        arredondamento = CStr(classPrincipal.GetConfig("calcular.arredondamento", Nothing, "", ""))
        If arredondamento = "S" Then
            salvarEventoArredondamento(id_ferias, total_proventos, total_descontos, Me.txtCodigoColaborador.Text, mes_ano_periodo_ferias, valor_arredondado)
        End If

        'salvando valor geral das adcionais_ferias do colaborador
        If Not atualizarFerias(id_ferias, valor_arredondado, Me.valor_dias_ferias) Then
            Me.Enabled = True
            frmWait.Close()
            Exit Sub
        End If

        Dim data_str As String
        Dim data As Date = Date.Now
        ' data_str is today's month and year as MM/yyyy, while the period argument is the holiday
        ' start key.
        data_str = Format(data, "MM") & "/" & Format(data, "yyyy")
        GravaRastreamentoFolha("Calculo Férias Do colaborador " & Me.txtNome.Text.Trim & " - Rascunho ", CStr(mes_ano_periodo_ferias), data_str)

        ' abreFerias runs only after all events and updates have been written, presenting the
        ' draft for this employee and id.
        abreFerias(CDbl(Me.txtCodigoColaborador.Text), id_ferias)

        'habilitando form
        Me.Enabled = True
        frmWait.Close()

    End Sub


End Class
