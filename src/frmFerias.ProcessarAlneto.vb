' Calculates an employee's vacation pay inside a database transaction and records it as a draft.
' It gathers salary, averages and allowances, turns the averages into money and builds the
' vacation base. It then writes one entry for each earning and deduction: vacation, averages, 1/3,
' an optional 13th instalment, optional abono, list-entered items, INSS, IRRF, alimony and FGTS,
' followed by the net amount. Most amounts are written twice: once through AddEvento,
' AddEventoFerias or AddRubricaFerias against the medias variable, and once through
' AddEventoFolhaFerias into the payroll period, split across two periods when the vacation crosses
' a month. Running totals (valor_bruto, valor_desconto, valor_ferias, base_irrf) flow through the
' helpers and feed the INSS, IRRF, pension and net steps in that order. The transaction opened
' here is still open on return, and tem_ferias_para_efetivar makes the next run roll it back
' first.
Imports Modulos

Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole calculation for the employee in txtCodigoColaborador. It stops early if
    ''' validation fails, if updateMedias fails or if atualizarFerias fails, and it reads every
    ''' input from the form's controls and the lv list.
    ''' </summary>
    Private Sub ProcessarAlneto()

        ' The wait window is shown owned by this form while the form itself is disabled, so the
        ' user cannot start a second calculation meanwhile. Each Exit Sub below first closes frm
        ' and re-enables the form.
        Dim frm As New Apoio.UI.frmAguarde
        Me.Enabled = False
        frm.Show(Me)

        ' A previous run leaves its transaction open with this flag set, so that work is rolled
        ' back before anything new is written. Setting the flag right after marks the transaction
        ' opened below as pending for the next run.
        If tem_ferias_para_efetivar = True Then
            Modulos.classMySQL.Executar("ROLLBACK;", True, True, 0)
        End If
        tem_ferias_para_efetivar = True


        Dim str_msg As String = ""

        ' verifica se existe campos obrigatórios vazios
        If Not VerificarCamposFaltas(str_msg) Then
            ' str_msg, passed in empty, holds the text shown when the check fails. The same
            ' close-and-re-enable sequence repeats on every early exit.
            MsgBox(str_msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Informação requerida")
            frm.Close()
            Me.Enabled = True
            Exit Sub
        End If

        ' The implicit String-to-Integer conversion runs only after VerificarCamposFaltas has
        ' passed. A non-numeric day count would still throw InvalidCastException here.
        Dim int_dias As Integer = txtDias.Text

        ' The dates are validated after the day count is read and before any transaction is
        ' started, so a failure here writes nothing.
        If Not VerificarDatas(str_msg) Then
            MsgBox(str_msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Informação requerida")
            frm.Close()
            Me.Enabled = True
            Exit Sub
        End If

        ' valor_dias_ferias is not a local, so the day count stays available to other members of
        ' the form after this method.
        valor_dias_ferias = int_dias

        Dim valor_ferias As Double = 0
        Dim base_irrf As Double = 0
        Dim base_inss As Double = 0
        Dim valor_bruto As Double = 0
        Dim valor_desconto As Double = 0
        Dim valor_terco As Double = 0
        ' Every write from here on belongs to this transaction. No COMMIT is issued in this
        ' method.
        Modulos.classMySQL.Executar("START TRANSACTION;", True, True, 0)

        Dim salario As Double = 0
        Dim tem As Double = 0
        Dim percentual As Double = 0
        ' The three zero-initialised locals are read afterwards: salario is the base of almost
        ' every formula, and percentual feeds the sobre aviso average and AddEventoFerias.
        BuscaSalario(CDbl(Me.txtCodigoColaborador.Text), salario, percentual, tem)

        ' Keeps the salary as read by BuscaSalario, before BuscarVantagens is handed salario, and
        ' passes it to both AddEventoFerias calls.
        Dim base_com_creditos As Double = salario

        Dim medias_horas_extra As Double = 0
        Dim media_adicional As Double = 0
        Dim media_adicional_noturno As Double = 0
        Dim media_sobre_aviso As Double = 0
        BuscarMedias(CDbl(Me.txtCodigoColaborador.Text), medias_horas_extra, media_adicional, media_adicional_noturno, media_sobre_aviso)

        Dim valor_periculosidade As Double = 0
        Dim media_anuidade As Double = 0
        ' valor_periculosidade and media_anuidade are added into the hourly base, into base_ferias
        ' and into their own rubrics further down.
        BuscarVantagens(CDbl(Me.txtCodigoColaborador.Text), valor_periculosidade, media_anuidade, salario)

        ' Sums salary, periculosidade and anuidade and rounds to cents. This is the only input of
        ' the hourly value.
        Dim cal_dia As Double = salario + valor_periculosidade + media_anuidade
        cal_dia = Math.Round(cal_dia, 2)

        ' Worked example: cal_dia 2200 gives 2200 / 219.999 ≈ 10.00005, which rounds to 10.00.
        ' Math.Round with two digits uses .NET's default midpoint-to-even rule.
        Dim formula_hora As Double = cal_dia / 219.99900000000002
        formula_hora = Math.Round(formula_hora, 2)

        ' A shared temporary for the four conversions. Each block runs only for a positive value,
        ' so zero or negative inputs stay unchanged and are later skipped by the > 0 guards.
        Dim valor As Double
        ' Example: formula_hora 10.00 and medias_horas_extra 12 give 10 * 12 * 1.5 = 180.00.
        If medias_horas_extra > 0 Then
            valor = formula_hora * medias_horas_extra * 1.5
            valor = Math.Round(valor, 2)
            medias_horas_extra = valor
        End If

        ' Example: formula_hora 10.00 and media_adicional 5 give 10 * 5 * 2 = 100.00.
        If media_adicional > 0 Then
            valor = formula_hora * media_adicional * 2
            valor = Math.Round(valor, 2)
            media_adicional = valor
        End If

        ' Example: formula_hora 10.00 and media_adicional_noturno 30 give 10 * 30 * 0.2 = 60.00.
        If media_adicional_noturno > 0 Then
            valor = formula_hora * media_adicional_noturno * 0.2
            valor = Math.Round(valor, 2)
            media_adicional_noturno = valor
        End If

        ' Unlike the others, this one uses percentual instead of the hourly value. Example:
        ' percentual 30 and media 10 give 30 * 0.333333 * 10 = 99.9999, which rounds to 100.00.
        If media_sobre_aviso > 0 Then
            valor = percentual * 0.333333 * media_sobre_aviso
            valor = Math.Round(valor, 2)
            media_sobre_aviso = valor
        End If

        ' Column positions of the lv subitems. Both list loops, the pension lookup and the loan
        ' lookup read columns by these indexes, so they must match the order in which lv is
        ' filled.
        Dim cTitulo As Integer = 0
        Dim cReferencia As Integer = 1
        Dim cValor As Integer = 2
        Dim cTipoReferencia As Integer = 3
        Dim cProvDesc As Integer = 4
        Dim cBaseSalario As Integer = 5
        Dim cEmprestimoCodigo As Integer = 6
        Dim cEmprestimoDetalheCodigo As Integer = 7

        Dim valor_base_ferias As Double = 0
        Dim formula_ferias As Double
        ' base_ferias starts from the salary, is adjusted by list rows marked Base and then by the
        ' averages, and goes only to AddBaseFerias.
        Dim base_ferias As Double = salario

        ' verifica se tem evento que entra em férias e não entra no calculo
        ' do adiantamento e retorno das férias
        For i As Integer = 0 To lv.Items.Count - 1
            ' Only rows whose Base column reads "Base" change base_ferias here. Rows marked "Valor
            ' Evento" become separate entries in the second loop.
            If lv.Items(i).SubItems(cBaseSalario).Text = "Base" Then
                ' Example: salario 2000 with a percentage row of 10 gives 2000 * (10 / 100) = 200.
                ' A non-percentage row uses the typed amount as is.
                If lv.Items(i).SubItems(cTipoReferencia).Text = "Percentual (%)" Then
                    formula_ferias = salario * (CDbl(lv.Items(i).SubItems(cValor).Text) / 100)
                Else
                    formula_ferias = CDbl(lv.Items(i).SubItems(cValor).Text)
                End If

                formula_ferias = Math.Round(formula_ferias, 2)

                ' "Provento" adds to the base. Any other text in that column subtracts from it.
                If lv.Items(i).SubItems(cProvDesc).Text = "Provento" Then
                    base_ferias += formula_ferias
                Else
                    base_ferias -= formula_ferias
                End If
            End If

        Next

        ' se o fechamento das férias é no mesmo periodo da folha
        ' não existe diferença nos valores 
        Dim data_bate As Boolean = False

        ' The period is built as the year followed by a two-digit month, so a date in March of
        ' year Y gives Y*100 + 3. Because both sides are integers, equality compares month and
        ' year together.
        Dim periodo_folha As Integer = CStr(Year(CDate(Me.dataPeriodoFeriasFinal.Text))) + Format(Month(CDate(Me.dataPeriodoFeriasFinal.Text)), "00")
        Dim periodo_inicial_ferias As Integer = CStr(Year(CDate(Me.dataPeriodoFeriasInicial.Text))) + Format(Month(CDate(Me.dataPeriodoFeriasInicial.Text)), "00")

        ' When both ends fall in the same month, each payroll entry is written once to
        ' periodo_inicial_ferias with all int_dias. Otherwise the days are split between the start
        ' and end periods.
        If periodo_folha = periodo_inicial_ferias Then
            data_bate = True
        End If

        'adicionando a média no total bruto
        base_ferias = base_ferias + medias_horas_extra + media_adicional + media_adicional_noturno + media_sobre_aviso + valor_periculosidade + media_anuidade
        ' The averages here are already money amounts after the conversions above, so base_ferias
        ' is a currency total.
        base_ferias = Math.Round(base_ferias, 2)
        Dim medias As Integer
        ' medias enters at zero. AddBaseFerias is the first call to receive it, and the same
        ' variable is then passed to every AddEvento, AddRubricaFerias, update and abreFerias call
        ' below.
        AddBaseFerias(base_ferias, salario, medias)

        AddAviso()


        Dim valor_outra_media As Double = 0
        ' The amount returned here is divided by 12 before it becomes a rubric.
        Call BuscarOutrosAdicional(CDbl(Me.txtCodigoColaborador.Text), valor_outra_media)
        Dim dia_antes As Integer
        Dim dia_posterior As Integer

        ' The split day counts are fetched only when the months differ. When they match, dia_antes
        ' and dia_posterior stay at zero and only the single-period branches run.
        If data_bate = False Then
            BuscarDiasSaidasRetorno(dia_antes, dia_posterior, Me.dataPeriodoFeriasInicial.Value, Me.dataPeriodoFeriasFinal.Value)
        End If

        Dim valor_abono As Double = 0

        ' The main vacation entry. The totals passed here (valor_ferias, base_irrf, valor_bruto,
        ' valor_terco, valor_base_ferias, valor_abono) are read later by the 1/3, INSS, IRRF and
        ' net steps, so this call and the AddRubricaFerias calls below must run before them.
        AddEventoFerias(medias, modEventos.FERIAS, "Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, percentual, int_dias, valor_terco, False, valor_base_ferias, valor_abono, base_com_creditos)

        If data_bate = True Then
            ' Same month: one payroll entry with all days. Different months: dia_antes goes to the
            ' starting period and dia_posterior to the ending one. Every rubric below repeats this
            ' pattern.
            AddEventoFolhaFerias(modEventos.FERIAS, periodo_inicial_ferias, "Férias", int_dias, Me.txtCodigoColaborador.Text, valor_abono, True, "P", "V", "Salário Base", int_dias)
        Else
            AddEventoFolhaFerias(modEventos.FERIAS, periodo_inicial_ferias, "Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_abono, True, "P", "V", "Salário Base", int_dias)
            AddEventoFolhaFerias(modEventos.FERIAS, periodo_folha, "Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_abono, True, "P", "V", "Salário Base", int_dias)
        End If

        ' Overtime and adicional are merged into one rubric. The sum is rounded again because
        ' adding two rounded doubles can leave fractions beyond cents.
        Dim valor_media_hora_extra As Double = medias_horas_extra + media_adicional
        If valor_media_hora_extra > 0 Then
            valor_media_hora_extra = Math.Round(valor_media_hora_extra, 2)
            AddRubricaFerias(medias, MEDIAS_HORAS_FERIAS, "Médias Horas Extra Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, valor_media_hora_extra, int_dias, valor_terco, False, valor_base_ferias, valor_abono)

            If data_bate = True Then
                AddEventoFolhaFerias(MEDIAS_HORAS_FERIAS, periodo_inicial_ferias, "Médias Horas Extra Férias", int_dias, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            Else
                AddEventoFolhaFerias(MEDIAS_HORAS_FERIAS, periodo_inicial_ferias, "Médias Horas Extra Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                AddEventoFolhaFerias(MEDIAS_HORAS_FERIAS, periodo_folha, "Médias Horas Extra Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            End If

        End If

        If media_adicional_noturno > 0 Then
            AddRubricaFerias(medias, MEDIA_ADICIONAL_NOTURNO, "Média Adicional Noturno Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, media_adicional_noturno, int_dias, valor_terco, False, valor_base_ferias, valor_abono)

            If data_bate = True Then
                AddEventoFolhaFerias(MEDIA_ADICIONAL_NOTURNO, periodo_inicial_ferias, "Média Adicional Noturno Férias", int_dias, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            Else
                AddEventoFolhaFerias(MEDIA_ADICIONAL_NOTURNO, periodo_inicial_ferias, "Média Adicional Noturno Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                AddEventoFolhaFerias(MEDIA_ADICIONAL_NOTURNO, periodo_folha, "Média Adicional Noturno Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            End If
        End If

        If media_sobre_aviso > 0 Then
            AddRubricaFerias(medias, MEDIA_SOBRE_AVISO, "Média SobreAviso Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, media_sobre_aviso, int_dias, valor_terco, False, valor_base_ferias, valor_abono)

            If data_bate = True Then
                AddEventoFolhaFerias(MEDIA_SOBRE_AVISO, periodo_inicial_ferias, "Média SobreAviso Férias", int_dias, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            Else
                AddEventoFolhaFerias(MEDIA_SOBRE_AVISO, periodo_inicial_ferias, "Média SobreAviso Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                AddEventoFolhaFerias(MEDIA_SOBRE_AVISO, periodo_folha, "Média SobreAviso Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            End If
        End If

        ' media_anuidade is both part of the hourly base and a rubric of its own.
        If media_anuidade > 0 Then
            AddRubricaFerias(medias, MEDIA_ANUIDADE, "Anuidade Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, media_anuidade, int_dias, valor_terco, False, valor_base_ferias, valor_abono)

            If data_bate = True Then
                AddEventoFolhaFerias(MEDIA_ANUIDADE, periodo_inicial_ferias, "Anuidade Férias", int_dias, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            Else
                AddEventoFolhaFerias(MEDIA_ANUIDADE, periodo_inicial_ferias, "Anuidade Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                AddEventoFolhaFerias(MEDIA_ANUIDADE, periodo_folha, "Anuidade Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            End If
        End If

        ' valor_periculosidade is likewise part of the hourly base and a rubric of its own.
        If valor_periculosidade > 0 Then
            AddRubricaFerias(medias, MEDIA_PERICULOSIDADE, "Periculosidade Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, valor_periculosidade, int_dias, valor_terco, False, valor_base_ferias, valor_abono)

            If data_bate = True Then
                AddEventoFolhaFerias(MEDIA_PERICULOSIDADE, periodo_inicial_ferias, "Periculosidade Férias", int_dias, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            Else
                AddEventoFolhaFerias(MEDIA_PERICULOSIDADE, periodo_inicial_ferias, "Periculosidade Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                AddEventoFolhaFerias(MEDIA_PERICULOSIDADE, periodo_folha, "Periculosidade Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            End If
        End If

        If valor_outra_media > 0 Then
            ' Example: 1200 gives a monthly twelfth of 100. The result is not rounded here; it is
            ' truncated only in the abono branch.
            valor_outra_media = valor_outra_media / 12
            AddRubricaFerias(medias, MEDIA_OUTRAS_VARIAVEIS, "Média Outras Variáveis", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, valor_outra_media, int_dias, valor_terco, False, valor_base_ferias, valor_abono)

            If data_bate = True Then
                AddEventoFolhaFerias(MEDIA_OUTRAS_VARIAVEIS, periodo_inicial_ferias, "Média Outras Variáveis Férias", int_dias, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            Else
                AddEventoFolhaFerias(MEDIA_OUTRAS_VARIAVEIS, periodo_inicial_ferias, "Média Outras Variáveis Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                AddEventoFolhaFerias(MEDIA_OUTRAS_VARIAVEIS, periodo_folha, "Média Outras Variáveis Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
            End If
        End If


        'CALCULO DO 1/3

        valor_terco = valor_base_ferias / 3
        ' Example: valor_base_ferias 3000 gives 1000.00; 2500 gives 833.333… cut to two decimals
        ' by Truncate rather than rounded.
        valor_terco = Truncate(valor_terco, 2)
        ' Each calculated entry stores two texts through salvaMemoriaFormula: the generic formula
        ' and the same formula with the actual figures. This pair is the calculation memory kept
        ' under the event code.
        Dim formula = "       - Fórmula Cálculo : ( base férias / 3 ) = valor 1/3 ferias " & vbCrLf
        Dim formula_montada = "       - Fórmula Cálculo : ( " & Format(valor_base_ferias, "Standard") & " / 3 ) = " & Format(valor_terco, "Standard") & vbCrLf
        salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, TERCO_FERIAS, formula, formula_montada)

        ' After the 1/3 is written, it is added to gross pay, to valor_ferias (the INSS base) and
        ' to base_irrf, so it is subject to both deductions.
        AddEvento(medias, TERCO_FERIAS, "1/3 Férias", int_dias, valor_terco, 1, 1, "P", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)
        valor_bruto += valor_terco
        valor_ferias += valor_terco
        base_irrf += valor_terco

        If data_bate = True Then
            AddEventoFolhaFerias(TERCO_FERIAS, periodo_inicial_ferias, "1/3 Férias", int_dias, Me.txtCodigoColaborador.Text, valor_terco, False, "P", "V", "Salário Base", int_dias)
        Else
            AddEventoFolhaFerias(TERCO_FERIAS, periodo_inicial_ferias, "1/3 Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_terco, False, "P", "V", "Salário Base", int_dias)
            AddEventoFolhaFerias(TERCO_FERIAS, periodo_folha, "1/3 Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_terco, False, "P", "V", "Salário Base", int_dias)
        End If

        ' Sums only the merged overtime, night-shift, sobre aviso and other-variables amounts.
        ' Anuidade and periculosidade are not part of this total.
        Dim tot_medias As Double = valor_media_hora_extra + media_adicional_noturno + media_sobre_aviso + valor_outra_media
        tot_medias = Truncate(tot_medias, 2)
        ' On failure the method stops with the transaction still open and the flag set, so the
        ' next run rolls these writes back.
        If Not updateMedias(medias, tot_medias) Then
            frm.Close()
            Me.Enabled = True
            Exit Sub
        End If


        ' caso o recebimento do final de ano seja em parcelas
        ' gera o evento de 1 parcela
        If chkAdiantamento13.Checked = True Then

            ' Example: salario 3000 gives 1500.00.
            Dim valor_parcela13 As Double = salario / 2
            valor_parcela13 = Truncate(valor_parcela13, 2)
            formula = "       - Fórmula Cálculo : ( salário base / 2 ) = 50% 13º Salário " & vbCrLf
            formula_montada = "       - Fórmula Cálculo : ( " & Format(salario, "Standard") & " / 2 ) = " & Format(valor_parcela13, "Standard") & vbCrLf
            salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, PARCELA13_FERIAS, formula, formula_montada)

            AddEvento(medias, PARCELA13_FERIAS, "1 Parcela  13º", 1, valor_parcela13, 0, 0, "P", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)
            ' The instalment is added only to gross pay, not to valor_ferias or base_irrf, so it
            ' changes the net amount but not INSS or IRRF here. It also gets no payroll-period
            ' entry.
            valor_bruto += valor_parcela13

        End If


        valor_terco = 0
        ' pergunta se quer recalcular o abono
        If Me.chkAbono.Checked = True Then

            ' Declared as Double because halving an odd day count gives a fraction.
            Dim dia_antes_abono As Double
            Dim dia_posterior_abono As Double

            ' caso não entre no adiantamneto, segue para o 
            ' retorno das férias
            ' salvas, pois para o retorno ele sera recalculado 
            ' o abono em cima do retorno, e nãa do todo. A parcela do
            ' adiantamneto que entra no retorno, tem que ser removido 
            ' a parte do abono que ele recebeu
            If Not data_bate Then
                ' Net effect is half the day count. Example: dia_antes 12 gives calc 60 and
                ' dia_antes_abono 6.
                Dim calc As Double = (100 * dia_antes) / 20
                Dim calc2 As Double = (100 * dia_posterior) / 20
                dia_antes_abono = (10 * calc) / 100
                dia_posterior_abono = (10 * calc2) / 100
            End If


            ' Reset so the abono base is not mixed with the vacation base. Abono entries always
            ' use 10 days, whatever int_dias is.
            valor_base_ferias = 0
            AddEventoFerias(medias, ABONO_FERIAS, "Abono Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, percentual, 10, valor_terco, True, valor_base_ferias, valor_abono, base_com_creditos)

            If data_bate = True Then
                AddEventoFolhaFerias(ABONO_FERIAS, periodo_inicial_ferias, "Abono Férias", 10, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
            Else
                AddEventoFolhaFerias(ABONO_FERIAS, periodo_inicial_ferias, "Abono Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                AddEventoFolhaFerias(ABONO_FERIAS, periodo_folha, "Abono Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
            End If

            ' The abono rubrics mirror the vacation ones but use 10 days and True as the flag
            ' argument.
            If valor_media_hora_extra > 0 Then
                AddRubricaFerias(medias, ABONO_MEDIA_HORAS_FERIAS, "Abono Média Hora Extras Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, valor_media_hora_extra, 10, valor_terco, True, valor_base_ferias, valor_abono)

                If data_bate = True Then
                    AddEventoFolhaFerias(ABONO_MEDIA_HORAS_FERIAS, periodo_inicial_ferias, "Abono Média Hora Extras Férias", 10, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                Else
                    AddEventoFolhaFerias(ABONO_MEDIA_HORAS_FERIAS, periodo_inicial_ferias, "Abono Média Hora Extras Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                    AddEventoFolhaFerias(ABONO_MEDIA_HORAS_FERIAS, periodo_folha, "Abono Média Hora Extras Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                End If
            End If

            If media_adicional_noturno > 0 Then
                AddRubricaFerias(medias, ABONO_MEDIA_ADICIONAL_NOTURNO_FERIAS, "Abono Média Adicional Noturno Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, media_adicional_noturno, 10, valor_terco, True, valor_base_ferias, valor_abono)

                If data_bate = True Then
                    AddEventoFolhaFerias(ABONO_MEDIA_ADICIONAL_NOTURNO_FERIAS, periodo_inicial_ferias, "Abono Média Adicional Noturno Férias", 10, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                Else
                    AddEventoFolhaFerias(ABONO_MEDIA_ADICIONAL_NOTURNO_FERIAS, periodo_inicial_ferias, "Abono Média Adicional Noturno Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                    AddEventoFolhaFerias(ABONO_MEDIA_ADICIONAL_NOTURNO_FERIAS, periodo_folha, "Abono Média Adicional Noturno Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                End If
            End If

            If media_sobre_aviso > 0 Then
                AddRubricaFerias(medias, ABONO_MEDIA_SOBREAVISO_FERIAS, "Abono Média Sobre Aviso Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, media_sobre_aviso, 10, valor_terco, True, valor_base_ferias, valor_abono)

                If data_bate = True Then
                    AddEventoFolhaFerias(ABONO_MEDIA_SOBREAVISO_FERIAS, periodo_inicial_ferias, "Abono Média Sobre Aviso Férias", 10, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                Else
                    AddEventoFolhaFerias(ABONO_MEDIA_SOBREAVISO_FERIAS, periodo_inicial_ferias, "Abono Média Sobre Aviso Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                    AddEventoFolhaFerias(ABONO_MEDIA_SOBREAVISO_FERIAS, periodo_folha, "Abono Média Sobre Aviso Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                End If
            End If

            If media_anuidade > 0 Then
                AddRubricaFerias(medias, ABONO_MEDIA_ANUIDADE_FERIAS, "Abono Anuidade Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, media_anuidade, 10, valor_terco, True, valor_base_ferias, valor_abono)

                If data_bate = True Then
                    AddEventoFolhaFerias(ABONO_MEDIA_ANUIDADE_FERIAS, periodo_inicial_ferias, "Abono Anuidade Férias", 10, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                Else
                    AddEventoFolhaFerias(ABONO_MEDIA_ANUIDADE_FERIAS, periodo_inicial_ferias, "Abono Anuidade Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                    AddEventoFolhaFerias(ABONO_MEDIA_ANUIDADE_FERIAS, periodo_folha, "Abono Anuidade Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                End If
            End If

            If valor_periculosidade > 0 Then
                AddRubricaFerias(medias, ABONO_MEDIA_PERICULOSIDADE_FERIAS, "Abono Periculosidade Férias", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, valor_periculosidade, 10, valor_terco, True, valor_base_ferias, valor_abono)

                If data_bate = True Then
                    AddEventoFolhaFerias(ABONO_MEDIA_PERICULOSIDADE_FERIAS, periodo_inicial_ferias, "Abono Periculosidade Férias", 10, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                Else
                    AddEventoFolhaFerias(ABONO_MEDIA_PERICULOSIDADE_FERIAS, periodo_inicial_ferias, "Abono Periculosidade Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                    AddEventoFolhaFerias(ABONO_MEDIA_PERICULOSIDADE_FERIAS, periodo_folha, "Abono Periculosidade Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", 10)
                End If
            End If

            ' cálculo 1/3 do abono
            '----------------------------------------------------
            Dim abono As Double
            ' Example: an abono total of 900 gives a 1/3 of 300.00.
            abono = valor_terco
            valor_terco = abono / 3
            valor_terco = Truncate(valor_terco, 2)
            formula = "       - Fórmula Cálculo : ( base Eventos / 3 ) = 1/3 Abono " & vbCrLf
            formula_montada = "       - Fórmula Cálculo : ( " & Format(abono, "Standard") & " / 3 ) = " & Format(valor_terco, "Standard") & vbCrLf
            salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, TERCO_ABONO_FERIAS, formula, formula_montada)

            AddEvento(medias, TERCO_ABONO_FERIAS, "Abono 1/3 Férias", 10, valor_terco, 0, 0, "P", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)
            ' Like the 13th instalment, this is added only to gross pay.
            valor_bruto += valor_terco


            If data_bate = True Then
                AddEventoFolhaFerias(TERCO_ABONO_FERIAS, periodo_inicial_ferias, "Abono 1/3 Férias", 10, Me.txtCodigoColaborador.Text, valor_terco, False, "P", "V", "Salário Base", 10)
            Else
                AddEventoFolhaFerias(TERCO_ABONO_FERIAS, periodo_inicial_ferias, "Abono 1/3 Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_terco, False, "P", "V", "Salário Base", 10)
                AddEventoFolhaFerias(TERCO_ABONO_FERIAS, periodo_folha, "Abono 1/3 Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_terco, False, "P", "V", "Salário Base", 10)
            End If

            If valor_outra_media > 0 Then
                valor_outra_media = Truncate(valor_outra_media, 2)
                AddRubricaFerias(medias, MEDIA_OUTRAS_VARIAVEIS_ABONO, "Abono Média Outras Variáveis", valor_ferias, base_irrf, periodo_inicial_ferias, valor_bruto, valor_outra_media, 10, valor_terco, True, valor_base_ferias, valor_abono)

                If data_bate = True Then
                    AddEventoFolhaFerias(MEDIA_OUTRAS_VARIAVEIS_ABONO, periodo_inicial_ferias, "Abono Média Outras Variáveis Férias", 10, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                Else
                    AddEventoFolhaFerias(MEDIA_OUTRAS_VARIAVEIS_ABONO, periodo_inicial_ferias, "Abono Média Outras Variáveis Férias", dia_antes_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                    AddEventoFolhaFerias(MEDIA_OUTRAS_VARIAVEIS_ABONO, periodo_folha, "Abono Média Outras Variáveis Férias", dia_posterior_abono, Me.txtCodigoColaborador.Text, valor_abono, False, "P", "V", "Salário Base", int_dias)
                End If
            End If

        End If


        ' reta records that a pension row exists. Its values are kept so the pension can be
        ' calculated after INSS and IRRF.
        Dim reta As Boolean = False
        Dim str_pensao As String = ""
        Dim valor_pensao As Double
        Dim referencia_pensao As Integer

        For i As Integer = 0 To lv.Items.Count - 1
            ' A pension row is recognised by its title code and skips the rest of the iteration.
            ' Its cValor is treated as a percentage later. If several rows match, the last one
            ' overwrites the earlier values.
            If CDbl(lv.Items(i).SubItems(cTitulo).Text) = PENSAO_ALIMENTICIA_FERIAS Then
                reta = True
                valor_pensao = CDbl(lv.Items(i).SubItems(cValor).Text)
                referencia_pensao = CInt(lv.Items(i).SubItems(cTitulo).Text)
                str_pensao = lv.Items(i).SubItems(cReferencia).Text

            Else

                'PENSÃO NÃO ENTRA EM FÉRIAS

                If lv.Items(i).SubItems(cBaseSalario).Text = "Valor Evento" Then

                    ' Example: salario 2000 with a percentage row of 5 gives 100; otherwise the
                    ' typed amount is used.
                    If lv.Items(i).SubItems(cTipoReferencia).Text = "Percentual (%)" Then
                        formula_ferias = salario * (CDbl(lv.Items(i).SubItems(cValor).Text) / 100)
                    Else
                        formula_ferias = CDbl(lv.Items(i).SubItems(cValor).Text)
                    End If

                    Dim f = "       - Fórmula Cálculo : Evento Lançado " & vbCrLf
                    Dim f_mont = "       - Fórmula Cálculo : Evento Lançado :  " & Format(formula_ferias, "Standard") & vbCrLf

                    ' The memory stores the amount before truncation, so its text can show more
                    ' digits than the written entry.
                    salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, CInt(lv.Items(i).SubItems(cTitulo).Text), f, f_mont)

                    ' After truncation the amount goes to gross pay for "Provento" rows and to
                    ' discounts for all others.
                    formula_ferias = Truncate(formula_ferias, 2)
                    If lv.Items(i).SubItems(cProvDesc).Text = "Provento" Then
                        AddEvento(medias, CDbl(lv.Items(i).SubItems(cTitulo).Text), lv.Items(i).SubItems(cReferencia).Text, 1, formula_ferias, 0, 0, "P", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)
                        valor_bruto += formula_ferias
                    Else
                        AddEvento(medias, CDbl(lv.Items(i).SubItems(cTitulo).Text), lv.Items(i).SubItems(cReferencia).Text, 1, formula_ferias, 0, 0, "D", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)
                        valor_desconto += formula_ferias
                    End If

                    ' The payroll entry's type letter follows the same Provento rule as the
                    ' AddEvento calls above.
                    Dim tipo_evento As String = If(lv.Items(i).SubItems(cProvDesc).Text = "Provento", "P", "D")
                    If data_bate = True Then
                        AddEventoFolhaFerias(CInt(lv.Items(i).SubItems(cTitulo).Text), periodo_inicial_ferias, lv.Items(i).SubItems(cReferencia).Text, int_dias, Me.txtCodigoColaborador.Text, formula_ferias, False, tipo_evento, "V", "Salário Base", int_dias)
                    Else
                        AddEventoFolhaFerias(CInt(lv.Items(i).SubItems(cTitulo).Text), periodo_inicial_ferias, lv.Items(i).SubItems(cReferencia).Text, dia_antes, Me.txtCodigoColaborador.Text, formula_ferias, False, tipo_evento, "V", "Salário Base", int_dias)
                        AddEventoFolhaFerias(CInt(lv.Items(i).SubItems(cTitulo).Text), periodo_folha, lv.Items(i).SubItems(cReferencia).Text, dia_posterior, Me.txtCodigoColaborador.Text, formula_ferias, False, tipo_evento, "V", "Salário Base", int_dias)
                    End If

                End If


                ' Loan rows are handled whatever their Base column holds. The loan detail is
                ' updated and the employee's loans are checked after each one.
                If CDbl(lv.Items(i).SubItems(cTitulo).Text) = EMPRESTIMO_CONSIGNADO Then
                    atualizarEmprestimoDetalhe(CInt(Me.txtCodigoColaborador.Text), CInt(lv.Items(i).SubItems(cEmprestimoCodigo).Text), CInt(lv.Items(i).SubItems(cEmprestimoDetalheCodigo).Text))

                    verificaAcabouEmprestimo(CInt(Me.txtCodigoColaborador.Text))

                End If
            End If
        Next


        ' The same year-and-month text as periodo_inicial_ferias, passed to BuscaINSS as a string.
        Dim per As String = CStr(Year(CDate(Me.dataPeriodoFeriasInicial.Text))) + Format(Month(CDate(Me.dataPeriodoFeriasInicial.Text)), "00")

        ' base_ini and base_inss keep the total before the ceiling cap. base_ini goes to the IRRF
        ' report and base_inss to FGTS.
        Dim base_ini As Double = valor_ferias
        base_inss = valor_ferias

        Dim teto As Double

        buscaTetoINSS(teto)

        ' Example: valor_ferias 9000 and teto 7000 give 7000. From here on valor_ferias holds the
        ' capped value, and the pension base below reads it too.
        If valor_ferias > teto Then
            valor_ferias = teto
        End If

        ' INSS is subtracted from the IRRF base before any IRRF is calculated.
        Dim valor_inss As Double = BuscaINSS(valor_ferias, per)
        base_irrf -= valor_inss
        base_irrf = Truncate(base_irrf, 2)
        updateINSS(medias, valor_ferias)

        ' perc_inss is not a local here. It is shown as the reference of the INSS entry.
        AddEvento(medias, INSS_FERIAS, "INSS Férias", perc_inss, valor_inss, 0, 0, "D", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)
        valor_desconto += valor_inss


        If data_bate = True Then
            AddEventoFolhaFerias(INSS_FERIAS, periodo_inicial_ferias, "INSS Férias", int_dias, Me.txtCodigoColaborador.Text, valor_inss, False, "D", "V", "Salário Base", int_dias)
        Else
            AddEventoFolhaFerias(INSS_FERIAS, periodo_inicial_ferias, "INSS Férias", dia_antes, Me.txtCodigoColaborador.Text, valor_inss, False, "D", "V", "Salário Base", int_dias)
            AddEventoFolhaFerias(INSS_FERIAS, periodo_folha, "INSS Férias", dia_posterior, Me.txtCodigoColaborador.Text, valor_inss, False, "D", "V", "Salário Base", int_dias)
        End If

        ' variáveis utilizadas para o relatório de IRRF
        Dim num_dep As Integer = 0
        Dim val_dep As Double = 0

        Dim calc_irrf As Double
        ' First IRRF pass, with False. num_dep and val_dep are passed so their values can reach
        ' the IRRF report at the end.
        Dim irpf As Double = BuscaIRPF(base_irrf, False, periodo_inicial_ferias, num_dep, val_dep)

        ' Both the rate and the base must be positive. Example: base 3000, rate 15 and deduction
        ' 300 give 3000 * 0.15 - 300 = 150.00.
        If irpf > 0 And base_irrf > 0 Then

            calc_irrf = base_irrf * (irpf / 100) - valorDeducao
            calc_irrf = Truncate(calc_irrf, 2)

            ' When a pension exists, this first IRRF is not written. calc_irrf then only shapes
            ' the pension base, and IRRF is calculated again after the pension is deducted.
            If reta = False Then

                ' Amounts of 10 or less are not written.
                If calc_irrf > 10 Then

                    formula = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "
                    formula_montada = "   - Fórmula Cálculo : (( " & Format(base_irrf, "Standard") & " * ( " & Format(irpf, "Standard") & " / 100)) - " & Format(valorDeducao, "Standard") & "  = " & Format(calc_irrf, "Standard")

                    salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, IRPF_FERIAS, formula, formula_montada)

                    updateIRPF(medias, base_irrf)
                    AddEvento(medias, IRPF_FERIAS, "IRRF Férias", irpf, calc_irrf, 0, 0, "D", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)
                    valor_desconto += calc_irrf


                    If data_bate = True Then
                        AddEventoFolhaFerias(IRPF_FERIAS, periodo_inicial_ferias, "IRRF Férias", int_dias, Me.txtCodigoColaborador.Text, calc_irrf, False, "D", "V", "Salário Base", int_dias)
                    Else
                        AddEventoFolhaFerias(IRPF_FERIAS, periodo_inicial_ferias, "IRRF Férias", dia_antes, Me.txtCodigoColaborador.Text, calc_irrf, False, "D", "V", "Salário Base", int_dias)
                        AddEventoFolhaFerias(IRPF_FERIAS, periodo_folha, "IRRF Férias", dia_posterior, Me.txtCodigoColaborador.Text, calc_irrf, False, "D", "V", "Salário Base", int_dias)
                    End If

                End If

            End If
        End If

        If reta = True Then

            Dim valor_base As Double

            ' If the first pass was skipped, calc_irrf is still zero, so the else branch uses
            ' income minus INSS only.
            If calc_irrf > 10 Then
                ' Example: valor_ferias 5000, IRRF 300 and INSS 500 give a base of 4200.
                valor_base = valor_ferias - (calc_irrf + valor_inss)

                formula = "   - Fórmula Base Cálculo : total Receita - ( IRPF + INSS ) "
                formula_montada = "   - Fórmula Base Cálculo : " & Format(valor_ferias, "Standard") & " ( " & Format(calc_irrf, "Standard") & " + " & Format(valor_inss, "Standard") & " ) = " & Format(valor_base, "Standard")

                salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, referencia_pensao, formula, formula_montada)

            Else
                valor_base = valor_ferias - valor_inss

                formula = "   - Fórmula Base Cálculo : total Receita - INSS "
                formula_montada = "   - Fórmula Base Cálculo : " & Format(valor_ferias, "Standard") & " - " & Format(valor_inss, "Standard") & " = " & Format(valor_base, "Standard")

                salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, referencia_pensao, formula, formula_montada)

            End If

            valor_base = Truncate(valor_base, 2)

            ' Example: a base of 4200 and a pension of 30 give 4200 * 30 / 100 = 1260, then
            ' truncated to cents.
            Dim valor_calc_pensao As Double = (valor_base * valor_pensao) / 100


            formula = "   - Fórmula Cálculo : ( Base *  % Pensão ) / 100 "
            formula_montada = "   - Fórmula Cálculo : ( " & Format(valor_base, "Standard") & " * " & Format(valor_pensao, "Standard") & " ) / 100 = " & Format(valor_calc_pensao, "Standard")

            salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, referencia_pensao, formula, formula_montada)


            valor_calc_pensao = Truncate(valor_calc_pensao, 2)

            AddEvento(medias, referencia_pensao, str_pensao, valor_pensao, valor_calc_pensao, 0, 0, "D", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)

            If data_bate = True Then
                ' In the single-period case the pension entry carries a reference of 1, not
                ' int_dias.
                AddEventoFolhaFerias(referencia_pensao, periodo_inicial_ferias, str_pensao, 1, Me.txtCodigoColaborador.Text, valor_calc_pensao, False, "D", "V", "Salário Base", int_dias)
            Else
                AddEventoFolhaFerias(referencia_pensao, periodo_inicial_ferias, str_pensao, dia_antes, Me.txtCodigoColaborador.Text, valor_calc_pensao, False, "D", "V", "Salário Base", int_dias)
                AddEventoFolhaFerias(referencia_pensao, periodo_folha, str_pensao, dia_posterior, Me.txtCodigoColaborador.Text, valor_calc_pensao, False, "D", "V", "Salário Base", int_dias)
            End If

            valor_desconto += valor_calc_pensao

            ' The pension lowers the IRRF base, and the second BuscaIRPF call uses True.
            base_irrf -= valor_calc_pensao

            ' Reset so the second pass supplies its own dependant figures to the report.
            num_dep = 0
            val_dep = 0

            irpf = BuscaIRPF(base_irrf, True, periodo_inicial_ferias, num_dep, val_dep)

            If irpf > 0 And base_irrf > 0 Then

                calc_irrf = base_irrf * (irpf / 100) - valorDeducao
                calc_irrf = Truncate(calc_irrf, 2)

                If calc_irrf > 10 Then

                    formula = "   - Fórmula Cálculo : (( Base * (% Percentual / 100)) - Dedução "
                    formula_montada = "   - Fórmula Cálculo : (( " & Format(base_irrf, "Standard") & " * ( " & Format(irpf, "Standard") & " / 100)) - " & Format(valorDeducao, "Standard") & "  = " & Format(calc_irrf, "Standard")

                    salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, IRPF_FERIAS, formula, formula_montada)

                    updateIRPF(medias, base_irrf)
                    AddEvento(medias, IRPF_FERIAS, "IRRF Férias", irpf, calc_irrf, 0, 0, "D", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)

                    If data_bate = True Then
                        AddEventoFolhaFerias(IRPF_FERIAS, periodo_inicial_ferias, "IRRF Férias", int_dias, Me.txtCodigoColaborador.Text, calc_irrf, False, "D", "V", "Salário Base", int_dias)
                    Else
                        AddEventoFolhaFerias(IRPF_FERIAS, periodo_inicial_ferias, "IRRF Férias", dia_antes, Me.txtCodigoColaborador.Text, calc_irrf, False, "D", "V", "Salário Base", int_dias)
                        AddEventoFolhaFerias(IRPF_FERIAS, periodo_folha, "IRRF Férias", dia_posterior, Me.txtCodigoColaborador.Text, calc_irrf, False, "D", "V", "Salário Base", int_dias)
                    End If

                    valor_desconto += calc_irrf
                End If

            End If
        End If

        ' gerando total fgts
        ' 8 % do inss
        Dim valor_fgts As Double = base_inss * 8 / 100
        ' Example: base_inss 4000 gives 4000 * 8 / 100 = 320.00. The base is the total before the
        ' INSS ceiling.
        valor_fgts = Truncate(valor_fgts, 2)
        formula = "   - Fórmula Cálculo :  Base * (% Percentual / 100) "
        formula_montada = "   - Fórmula Cálculo : " & Format(base_inss, "Standard") & " * ( " & Format(8, "Standard") & " / 100)  = " & Format(valor_fgts, "Standard")

        salvaMemoriaFormula(periodo_inicial_ferias, Me.txtCodigoColaborador.Text, FGTS, formula, formula_montada)

        ' Type N is neither a provento nor a desconto, and FGTS is added to neither running total.
        AddEvento(medias, FGTS, "FGTS", 8, valor_fgts, 0, 0, "N", CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)

        updateFGTS(medias, base_inss)

        Call AddRelFGTS(8, base_inss, valor_fgts, CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias)


        ' Only the value "S" turns on the rounding entry. Any other value, including an empty one,
        ' uses the plain difference.
        Dim tipo_calculo_arredondamento As String = Modulos.classPrincipal.GetConfig("calcular.arredondamento", Nothing, "", "")

        Dim cal_evento_arredondamento As Double

        If tipo_calculo_arredondamento = "S" Then
            ' With rounding on, salvarEventoArredondamento supplies the net figure through
            ' cal_evento_arredondamento.
            Call salvarEventoArredondamento(medias, valor_bruto, valor_desconto, CInt(Me.txtCodigoColaborador.Text), periodo_inicial_ferias, cal_evento_arredondamento)
        Else
            ' Example: gross 4000 and discounts 700 give a net of 3300.
            cal_evento_arredondamento = valor_bruto - valor_desconto
        End If


        ' The net amount and the day count are written to the vacation record. On failure the
        ' method stops with the transaction still open.
        If Not atualizarFerias(medias, cal_evento_arredondamento, int_dias) Then
            frm.Close()
            Me.Enabled = True
            Exit Sub
        End If

        ' The net advance is written to the payroll period as a D entry, split like the other
        ' entries when the months differ.
        If data_bate = True Then
            AddEventoFolhaFerias(LIQUIDO_FERIAS, periodo_inicial_ferias, "Adiantamento Férias", int_dias, Me.txtCodigoColaborador.Text, cal_evento_arredondamento, False, "D", "V", "Salário Base", int_dias)
        Else
            AddEventoFolhaFerias(LIQUIDO_FERIAS, periodo_inicial_ferias, "Adiantamento Férias", dia_antes, Me.txtCodigoColaborador.Text, cal_evento_arredondamento, False, "D", "V", "Salário Base", int_dias)
            AddEventoFolhaFerias(LIQUIDO_FERIAS, periodo_folha, "Adiantamento Férias", dia_posterior, Me.txtCodigoColaborador.Text, cal_evento_arredondamento, False, "D", "V", "Salário Base", int_dias)
        End If

        ' cadastrando a base para o relatório de base de IRRF
        Call AddRelIRPF(CDbl(Me.txtCodigoColaborador.Text), periodo_inicial_ferias, base_ini, valor_inss, num_dep, val_dep, irpf, valorDeducao, calc_irrf)

        ' The log's month and year come from the machine clock, not from the vacation dates.
        Dim data_log As Date = Date.Now
        Dim mesAnoFolha As String = Format(data_log, "MM") & "/" & Format(data_log, "yyyy")
        Call GravaRastreamentoFolha("Calculo Férias Do colaborador " & txtNome.Text.Trim & " - Rascunho ", periodo_inicial_ferias, mesAnoFolha)

        ' Shows the result for medias while the transaction is still open.
        abreFerias(CDbl(Me.txtCodigoColaborador.Text), medias)

        ' The normal exit re-enables the form and closes the wait window, in the same way as the
        ' early exits.
        Me.Enabled = True

        frm.Close()
        Exit Sub

    End Sub

End Class
