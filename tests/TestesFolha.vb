''' <summary>
''' The payroll: the month's payroll of made-up employees checked against amounts worked out by hand, the
''' third parties, RPA, autônomos, periods and the event screens. Tables: INSS 7,5/9/12/14% (ceiling 7.786,02,
''' the band's rate on the whole base), IRRF 2025 (dependant 189,59), salário-família 65,00 up to 1.906,04.
''' </summary>
Public Class TestesFolha

    ''' <summary>
    ''' Resets the database for each test: Limpar empties every table the payroll screens read or
    ''' write, then Exec writes the configuration, the tax tables and the events. Tests that need
    ''' other settings change them after this call, as the rounding tests do with
    ''' calcular.arredondamento.
    ''' </summary>
    Private Shared Sub TabelasDoMes()
        ' Emptying all of these first is what lets later checks count rows (eventosEsocial,
        ' rel_provisao_ferias, veiculos.colaborador_salario) or read single-row tables
        ' (rastreamento) and see only the rows the test itself produced.
        Limpar("inss", "inss_detalhe", "irpf", "irpf_detalhe", "salario_familia", "configuracaoabono", "colaborador", "colaborador_evento", "colaborador_filho",
               "colaborador_pensao", "colaborador_transporte", "colaborador_convenio", "afastamento", "diasTrabalhado", "emprestimo", "emprestimodetalhe",
               "folha", "folha_det", "folha_total", "memoria", "memoria_formula", "rel_liquidos", "rel_irrf", "rel_encargos_inss", "rel_fgts", "rel_pis",
               "rel_resumo", "rel_provisao_13salario", "rel_provisao_ferias", "rel_encargos_empresa", "eventosEsocial", "rastreamento", "ferias",
               "folha_adiantamento_det", "decimoterceiro", "decimoterceiro_det", "veiculos.colaborador_salario", "terceiro", "terceiro_filho", "rpa", "tipo_autonomo")
        ' Keys and event ids are deleted before being inserted again, so the seed can be run any
        ' number of times. With the bands as stored, 1.500,00 falls in the second INSS band and
        ' pays 9% of the whole base, which is 135,00. Events 59 and 64 carry base_fgts 0, and
        ' event 1 is the only one flagged base_periculosidade.
        Exec("DELETE FROM configuracao WHERE chave IN ('calcular.arredondamento', 'habilita.evento.dsr')",
             "INSERT INTO configuracao VALUES ('calcular.arredondamento', 'N'), ('habilita.evento.dsr', 'S')",
             "INSERT INTO inss (id, ano_mes, descricao, Valor_Teto) VALUES (1, 202401, 'INSS', 7786.02)",
             "INSERT INTO inss_detalhe (id, id_inss, faixa_inicial, faixa_final, percentual) VALUES (1, 1, 0, 1412, 7.5), (2, 1, 1412.01, 2666.68, 9), (3, 1, 2666.69, 4000.03, 12), (4, 1, 4000.04, 7786.02, 14)",
             "INSERT INTO irpf (id, descricao, deducao_dep) VALUES (1, 'IRPF', 189.59)",
             "INSERT INTO irpf_detalhe (id, id_irpf, faixa_inicial, faixa_final, percentual, valor_deduzir) VALUES (1, 1, 0, 2259.20, 0, 0), (2, 1, 2259.20, 2826.65, 7.5, 169.44), " &
             "(3, 1, 2826.65, 3751.05, 15, 381.44), (4, 1, 3751.05, 4664.68, 22.5, 662.77), (5, 1, 4664.68, 0, 27.5, 896)",
             "INSERT INTO salario_familia (ano_mes, faixa_inicial, faixa_final, valor) VALUES (202501, 0, 1906.04, 65)",
             "INSERT INTO configuracaoabono (tipoAbono, valorAbono, valorMaximoAbono, aumentarCadaAnoTrabalho) VALUES ('Anuênio', 1, 0, 1)",
             "DELETE FROM evento WHERE id IN (1, 2, 3, 5, 6, 7, 11, 12, 13, 15, 59, 64, 85, 327, 328, 500, 917)",
             "INSERT INTO evento (id, descricao, tipo, base_calculo, tipo_calculo, valor, provento, base_inss, base_fgts, base_irpf, base_periculosidade) VALUES " &
             "(1, 'Salário Base Mensalista', 'P', 'Salário Base', 'V', 0, 1, 1, 1, 1, 1), (2, 'INSS', 'D', 'Salário Base', 'P', 0, 0, 0, 0, 0, 0), " &
             "(3, 'IRRF', 'D', 'Salário Base', 'P', 0, 0, 0, 0, 0, 0), (5, 'Salário Família', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0), " &
             "(6, 'FGTS', 'N', 'Salário Base', 'P', 8, 0, 0, 0, 0, 0), (7, 'Anuênio', 'P', 'Salário Base', 'P', 1, 1, 1, 1, 1, 0), " &
             "(11, 'D.S.R.', 'P', 'Horas', 'P', 0, 1, 1, 1, 1, 0), (12, 'Periculosidade', 'P', 'Salário Base', 'P', 30, 1, 1, 1, 1, 0), " &
             "(13, 'Hora Extra 50%', 'P', 'Horas', 'P', 50, 1, 1, 1, 1, 0), (15, 'Adiantamento', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0), " &
             "(59, 'Pró-Labore', 'P', 'Salário Base', 'V', 0, 1, 1, 0, 1, 0), (64, 'Serviço Autônomo', 'P', 'Salário Base', 'V', 0, 1, 1, 0, 1, 0), " &
             "(85, 'Empréstimo Consignado', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0), (327, 'Estouro do mês', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0), " &
             "(328, 'Estouro do mês anterior', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0), (500, 'Desconto diverso', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0), " &
             "(917, 'Pensão Alimentícia', 'D', 'Salário Base', 'P', 0, 0, 0, 0, 0, 0)")
    End Sub

    ''' <summary>Adds an employee paid by the hour on 220 hours a month.</summary>
    Private Shared Sub Colaborador(ByVal id As Integer, ByVal nome As String, ByVal salario As String, ByVal admissao As String)
        ' The salary goes into the SQL text as written, so it needs a dot as its decimal mark. The
        ' cpf is a fixed prefix plus the last digit of the id, so ids 101 and 111 get the same
        ' cpf.
        Exec("INSERT INTO colaborador (id, nome, cpf, salario_base, horas_mes, calculo_mes_dia, data_admissao) VALUES (" & id & ", '" & nome & "', '1234567890" & (id Mod 10) & "', " & salario & ", 220, 0, '" & admissao & "')")
    End Sub

    ''' <summary>
    ''' Creates a variable event (fixo 0) for the given employee or terceiro, valid only for ano_mes
    ''' 202503.
    ''' </summary>
    Private Shared Sub EventoDoMes(ByVal id As Integer, ByVal idEvento As Integer, ByVal quantidade As String, ByVal valor As String, Optional ByVal configuracaoAbono As Integer = 0)
        ' Description, type, base and calculation kind are copied from the evento row, so the
        ' event must already exist (seeded or inserted by the test); if it does not, the INSERT
        ' ... SELECT adds nothing. quantidade and valor are raw SQL literals.
        Exec("INSERT INTO colaborador_evento (id_colaborador, id_evento, descricao, quantidade, valor, tipo, base_calculo, tipo_calculo, configuracaoAbono, fixo, ano_mes) " &
             "SELECT " & id & ", id, descricao, " & quantidade & ", " & valor & ", tipo, base_calculo, tipo_calculo, " & configuracaoAbono & ", 0, 202503 FROM evento WHERE id = " & idEvento)
    End Sub

    ''' <summary>Opens the payroll screen on March 2025 (26 working days, 4 Sundays), checks the employees and calculates.</summary>
    Private Shared Function CalcularFolha(ByVal mesAno As String, ByVal ParamArray ids() As Integer) As frmCalculoFolha
        ' Returns the form still open so callers can read its controls; callers either dispose it
        ' or wrap it in Using.
        Dim frm As New frmCalculoFolha
        ' The form is shown before the fields are set and before lvColaborador is read, so the
        ' employee rows are checked only after the screen has loaded.
        frm.Show()
        frm.txtMesAno.Text = mesAno
        ' Working days and Sundays drive the DSR: overtime of 210,00 / 26 × 4 gives 32,3077.
        frm.txtDiasUteis.Text = "26"
        frm.txtDomingo.Text = "4"
        ' The month of this payment date is what rel_irrf records as mes_pagamento.
        frm.txtDataPagamento.Value = New Date(2025, 4, 5)
        For Each item As ListViewItem In frm.lvColaborador.Items
            ' Every listed employee whose id is not passed is unchecked. This leaves out employees
            ' the test created but did not mean to calculate, such as 106 in the receipts test.
            item.Checked = ids.Contains(CInt(item.Text))
        Next
        ' The calculation runs inside the click, so the database holds the results as soon as
        ' PerformClick returns.
        frm.btCalcular.PerformClick()
        Return frm
    End Function

    ''' <summary>
    ''' Reads the value an employee has for one event in one month.
    ''' </summary>
    Private Shared Function Linha(ByVal id As Integer, ByVal idEvento As Integer, Optional ByVal anoMes As Integer = 202503) As Double
        Dim v As Object = Valor("SELECT valor FROM folha_det WHERE id_colaborador = " & id & " AND ano_mes = " & anoMes & " AND id_evento = " & idEvento)
        ' -1 marks that no folha_det row exists. Because amounts are never negative, an expected
        ' -1 means the event was not posted at all, which is different from a posted 0,00.
        Return If(v Is Nothing, -1, CDbl(v))
    End Function

    <Fact>
    Public Sub FolhaDoMesCalculaEventosImpostosEBases()
        TabelasDoMes()
        ' Ana: 2.200,00 on 220 h, ten years in the company (anuênio 1% a year), periculosidade 30%, 10 h of overtime, one IRRF dependant.
        Colaborador(101, "Ana", "2200", "2015-03-10")
        ' Valor 0 with configuracaoAbono 1 makes the anuênio come from configuracaoabono: 1% for
        ' each of 10 years on 2.200,00 gives 220,00. Compare employee 108, whose fixed 150 is paid
        ' as it stands.
        EventoDoMes(101, 7, "1", "0", 1)
        ' Quantity 1 and value 30 make 30% of 2.200,00, which is 660,00. That amount also enters
        ' the overtime hour, whose base is 2.200 + 220 + 660 = 3.080,00.
        EventoDoMes(101, 12, "1", "30")
        EventoDoMes(101, 13, "10", "0")
        ' depIrrf 'S' with depSF 'N' counts the child only for IRRF. This gives the 189,59
        ' deduction and numero_dependentes 1, but no salário-família.
        Exec("INSERT INTO colaborador_filho (id_colaborador, nome, depIrrf, depSF) VALUES (101, 'Filho', 'S', 'N')")
        ' Bruno: 1.500,00, two children with salário-família, a 20% pension, an advance of 600,00 and a loan instalment of 100,00.
        Colaborador(102, "Bruno", "1500", "2024-01-05")
        EventoDoMes(102, 15, "1", "600")
        EventoDoMes(102, 85, "1", "100")
        ' Both children are salário-família dependants only, and 1.500,00 is under the 1.906,04
        ' limit, so the quantity becomes 2. The loan has a single instalment due in the test
        ' month.
        Exec("INSERT INTO colaborador_filho (id_colaborador, nome, depIrrf, depSF) VALUES (102, 'A', 'N', 'S'), (102, 'B', 'N', 'S')",
             "INSERT INTO colaborador_pensao (id_colaborador, nome, percentual) VALUES (102, 'Beneficiária', 20)",
             "INSERT INTO emprestimo (id, id_colaborador, finalizado) VALUES (7, 102, 0)",
             "INSERT INTO emprestimodetalhe (id_emprestimo, id_colaborador, parcela, ano_mes, prestacao, prestacaoPago) VALUES (7, 102, 1, 202503, 100, 0)")

        ' Any message the calculation raises would appear in d.Mensagens, so the empty check makes
        ' it a failure.
        Using d As New Dialogos(DialogResult.OK)
            Using frm = CalcularFolha("032025", 101, 102)
                Assert.Empty(d.Mensagens)
            End Using
        End Using

        ' Ana. Anuênio 10 × 1% of 2.200,00; periculosidade 30% of 2.200,00; overtime hour = round(3.080,00 / (7,3333 × 30), 2) = 14,00,
        ' × 10 h × 1,5 = 210,00; DSR = 210,00 / 26 × 4 = 32,3077, truncated to 32,30.
        Assert.Equal(2200.0, Linha(101, 1))
        Assert.Equal(220.0, Linha(101, 7))
        Assert.Equal(660.0, Linha(101, 12))
        Assert.Equal(210.0, Linha(101, 13))
        Assert.Equal(32.3, Linha(101, 11))
        ' INSS on 3.322,30 in the 12% band: 398,676 → 398,68. IRRF base 3.322,30 − 398,68 − 189,59 = 2.734,03 at 7,5% − 169,44 = 35,61.
        Assert.Equal(398.68, Linha(101, 2))
        Assert.Equal(35.61, Linha(101, 3))
        ' On the IRRF line the quantidade column holds the rate applied (7,5), not hours.
        Assert.Equal(7.5, CDbl(Valor("SELECT quantidade FROM folha_det WHERE id_colaborador = 101 AND id_evento = 3")))
        ' FGTS 8% of 3.322,30 = 265,784 → 265,78; net 3.322,30 − 398,68 − 35,61.
        Assert.Equal(265.78, Linha(101, 6))
        ' FGTS is of type 'N' and is not deducted, so 3.322,30 − 398,68 − 35,61 = 2.888,01.
        Assert.Equal(2888.01, CDbl(Valor("SELECT valorLiquidoReceber FROM folha WHERE id_colaborador = 101 AND ano_mes = 202503")))
        ' Decimal columns come back with two places through CONCAT_WS, so whole rows are compared
        ' as text. base_irpf is already net of INSS and the dependant deduction.
        Assert.Equal("3322.30|398.68|35.61|2734.03|265.78|3322.30", CStr(Valor("SELECT CONCAT_WS('|', total_folha, valor_inss, valor_irpf, base_irpf, valor_fgts, base_fgts) FROM folha_total WHERE id_colaborador = 101")))
        ' rel_irrf keeps the INSS (abatimentos) and the dependant amount (dependentes) in separate
        ' columns from the dependant count.
        Assert.Equal("3322.30|398.68|1|189.59|7.5|169.44|35.61|04/2025", CStr(Valor("SELECT CONCAT_WS('|', base_calculo, abatimentos, numero_dependentes, dependentes, taxa, deducao, valor, mes_pagamento) FROM rel_irrf WHERE id_colaborador = 101 AND tipo = 'Mensal'")))

        ' Bruno. Salário-família 2 × 65,00; INSS 9% of 1.500,00 = 135,00; IRRF base 1.500,00 − 600,00 − 135,00 = 765,00, no tax.
        ' Pension 20% of (1.630,00 − 135,00 − 600,00) = 179,00; net 1.630,00 − 600,00 − 100,00 − 135,00 − 179,00 = 616,00.
        Assert.Equal(130.0, Linha(102, 5))
        ' The quantity of the salário-família line is the number of qualifying children, 2 × 65,00
        ' = 130,00.
        Assert.Equal(2.0, CDbl(Valor("SELECT quantidade FROM folha_det WHERE id_colaborador = 102 AND id_evento = 5")))
        Assert.Equal(135.0, Linha(102, 2))
        ' A base of 765,00 sits in the 0% band, and no IRRF row is written at all rather than a
        ' 0,00 row.
        Assert.Equal(-1.0, Linha(102, 3))
        Assert.Equal(600.0, Linha(102, 15))
        Assert.Equal(100.0, Linha(102, 85))
        ' The loan instalment is not in the pension base: 1.630 − 135 − 600 = 895,00, and 20% of
        ' that is 179,00.
        Assert.Equal(179.0, Linha(102, 917))
        ' Salário-família has base_fgts 0, so FGTS is 8% of 1.500,00 only.
        Assert.Equal(120.0, Linha(102, 6))
        Assert.Equal(616.0, CDbl(Valor("SELECT valorLiquidoReceber FROM folha WHERE id_colaborador = 102")))
        ' The instalment of the month is paid and the loan, with none left, is finished.
        Assert.Equal(1, CInt(Valor("SELECT prestacaoPago FROM emprestimodetalhe WHERE id_emprestimo = 7")))
        Assert.Equal(1, CInt(Valor("SELECT finalizado FROM emprestimo WHERE id = 7")))

        ' What the month leaves behind: memory of the bases, report rows, the S-1200 of each employee, the audit line, the summary.
        ' (the DSR, booked from its own event's flags, records no memory row)
        Assert.Equal(3290.0, CDbl(Valor("SELECT SUM(valor_memoria) FROM memoria WHERE id_colaborador = 101 AND id_evento_memoria = 2")))
        ' Only a lower bound on the formula rows for overtime is checked, not their exact number.
        Assert.True(CLng(Valor("SELECT COUNT(*) FROM memoria_formula WHERE id_colaborador = 101 AND id_evento = 13")) >= 2)
        ' One monthly S-1200 per calculated employee, two in all.
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE evento LIKE 'S-1200%' AND info_complementar = 'MENSAL'")))
        Assert.Equal(2888.01, CDbl(Valor("SELECT valor FROM rel_liquidos WHERE id_colaborador = 101")))
        Assert.Equal("3322.30|265.78", CStr(Valor("SELECT CONCAT_WS('|', fgts_base, fgts_valor) FROM rel_fgts WHERE id_colaborador = 101")))
        Assert.Equal("3322.30|12|398.68", CStr(Valor("SELECT CONCAT_WS('|', base_calculo, taxa, valor) FROM rel_encargos_inss WHERE id_colaborador = 101 AND tipo = 'Mensal'")))
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM rel_provisao_ferias WHERE ano_mes = 202503")))
        ' rel_resumo holds one total per event for the whole month, adding both salaries together.
        Assert.Equal(2200.0 + 1500.0, CDbl(Valor("SELECT valor FROM rel_resumo WHERE ano_mes = 202503 AND id_evento = 1")))
        ' Valor returns the single rastreamento row, which exists only because TabelasDoMes
        ' emptied the table.
        Assert.Equal("FOLHA", Valor("SELECT modulo FROM rastreamento"))
        ' Each calculated salary is also written to the veiculos schema, marked as imported from
        ' the payroll.
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM veiculos.colaborador_salario WHERE ano_mes = 202503 AND importado = 'Folha'")))
    End Sub

    ''' <summary>Runs the payroll's rounding check of March 2025 on the employee's saved lines.</summary>
    Private Shared Sub ValidarArredondamento(ByVal id As Integer)
        ' The form is never shown here; only the private method runs, against the rows already in
        ' folha_det.
        Using frm As New frmCalculoFolha
            ' The method is found by name. If it is renamed, GetMethod returns Nothing and the
            ' Invoke throws; if it gains an overload, GetMethod throws for the ambiguous match.
            frm.GetType().GetMethod("validarArredondamento", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {id, 202503})
        End Using
    End Sub

    <Fact>
    Public Sub IrrfAbaixoDeDezNaoEDescontadoEArredondamentoFechaOLiquido()
        TabelasDoMes()
        ' This must come after TabelasDoMes, which sets rounding to 'N'.
        Exec("UPDATE configuracao SET valor = 'S' WHERE chave = 'calcular.arredondamento'")
        ' Davi: 2.530,00. INSS 9% = 227,70; IRRF base 2.302,30 at 7,5% − 169,44 = 3,23, under 10,00: not withheld.
        Colaborador(104, "Davi", "2530", "2020-01-02")
        Using d As New Dialogos(DialogResult.OK)
            ' Only the database is checked, so the form is disposed as soon as the calculation
            ' returns.
            CalcularFolha("032025", 104).Dispose()
        End Using
        Assert.Equal(227.7, Linha(104, 2))
        Assert.Equal(-1.0, Linha(104, 3))
        ' folha_total still records the IRRF base, with a tax of 0,00, even though no IRRF line
        ' was posted.
        Assert.Equal("0.00|2302.30", CStr(Valor("SELECT CONCAT_WS('|', valor_irpf, base_irpf) FROM folha_total WHERE id_colaborador = 104")))
        ' The net 2.302,30 is made whole with 0,70 (event 55) so that the receipt pays 2.303,00.
        Assert.Equal(0.7, Linha(104, 55))
        ' Only 'P' and 'D' lines are added, which leaves out FGTS ('N'): 2.530,00 + 0,70 − 227,70
        ' = 2.303,00.
        Assert.Equal(2303.0, CDbl(Valor("SELECT SUM(IF(tipo = 'P', valor, -valor)) FROM folha_det WHERE id_colaborador = 104 AND tipo IN ('P', 'D')")))
    End Sub

    <Fact>
    Public Sub ArredondamentoNadaPagaQuandoOLiquidoJaEInteiro()
        TabelasDoMes()
        Exec("UPDATE configuracao SET valor = 'S' WHERE chave = 'calcular.arredondamento'")
        ' Eva: 2.000,00. INSS 9% = 180,00; IRRF base 1.820,00, exempt. The net 1.820,00 is already whole: no rounding event.
        Colaborador(109, "Eva", "2000", "2020-01-02")
        Using d As New Dialogos(DialogResult.OK)
            CalcularFolha("032025", 109).Dispose()
        End Using
        Assert.Equal(180.0, Linha(109, 2))
        ' -1: no rounding line (event 55) exists, because the net has no cents to make up.
        Assert.Equal(-1.0, Linha(109, 55))
        Assert.Equal(1820.0, CDbl(Valor("SELECT SUM(IF(tipo = 'P', valor, -valor)) FROM folha_det WHERE id_colaborador = 109 AND tipo IN ('P', 'D')")))
    End Sub

    <Fact>
    Public Sub ValidarArredondamentoMantemOValorQuandoOLiquidoNaoTerminaEm99Ou01()
        TabelasDoMes()
        ' Saved lines whose net, 1.000,00 + 0,30 - 100,32 = 899,98, ends in neither 99 nor 01: the stored rounding stays.
        Exec("INSERT INTO folha_det (ano_mes, id_colaborador, id_evento, valor, tipo) VALUES (202503, 110, 1, 1000, 'P'), (202503, 110, 55, 0.30, 'P'), (202503, 110, 2, 100.32, 'D')")
        ValidarArredondamento(110)
        Assert.Equal(0.3, Linha(110, 55))
    End Sub

    <Fact>
    Public Sub ValidarArredondamentoSemLinhasDeDescontoNoMes()
        TabelasDoMes()
        ' Saved lines with no deduction ('D') at all: the discounts sum to 0 and the net, 1.000,30, keeps the stored rounding.
        Exec("INSERT INTO folha_det (ano_mes, id_colaborador, id_evento, valor, tipo) VALUES (202503, 111, 1, 1000, 'P'), (202503, 111, 55, 0.30, 'P')")
        ' With no 'D' rows the sum of deductions is 0, and the net is 1.000,00 + 0,30.
        ValidarArredondamento(111)
        Assert.Equal(0.3, Linha(111, 55))
    End Sub

    <Fact>
    Public Sub FaltasSaemUmaVezDoAnuenioEDaPericulosidadeEAbonoFixoEPago()
        TabelasDoMes()
        ' Gil: 2.200,00 on 220 h, anuênio 10% = 220,00, periculosidade 30% = 660,00 and 22 h of absences (220,00):
        ' both come to (220 − 22) / 220 = 90%, 198,00 and 594,00. Hugo: an abono of a fixed 150,00.
        Exec("DELETE FROM evento WHERE id = 4", "INSERT INTO evento (id, descricao, tipo, base_calculo, tipo_calculo, valor, provento, base_inss, base_fgts, base_irpf) VALUES (4, 'Faltas', 'D', 'Horas', 'P', 0, 0, 1, 1, 1)")
        Colaborador(107, "Gil", "2200", "2015-03-10")
        EventoDoMes(107, 7, "1", "0", 1)
        EventoDoMes(107, 12, "1", "30")
        EventoDoMes(107, 4, "22", "0")
        Colaborador(108, "Hugo", "1500", "2024-01-05")
        ' configuracaoAbono is 0, so the 150,00 is paid as given. A 1% per-year anuênio would give
        ' only 15,00 at this admission.
        EventoDoMes(108, 7, "1", "150")
        Using d As New Dialogos(DialogResult.OK)
            CalcularFolha("032025", 107, 108).Dispose()
        End Using
        ' The absence line is 22 h at 2.200,00 / 220 = 10,00 an hour.
        Assert.Equal(220.0, Linha(107, 4))
        ' The 90% factor is applied once: applied twice it would give 220 × 0,9 × 0,9 = 178,20
        ' instead of 198,00.
        Assert.Equal(198.0, Linha(107, 7))
        Assert.Equal(594.0, Linha(107, 12))
        Assert.Equal(150.0, Linha(108, 7))
    End Sub

    <Fact>
    Public Sub EstouroDoMesPassaParaOMesSeguinte()
        TabelasDoMes()
        ' Caio: 10.000,00, above the INSS ceiling, with a 12.000,00 discount in March.
        Colaborador(103, "Caio", "10000", "2020-01-02")
        ' The 12.000,00 discount exists only for the test month, because EventoDoMes fixes
        ' ano_mes.
        EventoDoMes(103, 500, "1", "12000")
        Using d As New Dialogos(DialogResult.OK)
            CalcularFolha("032025", 103).Dispose()
        End Using
        ' INSS 14% of the ceiling 7.786,02 = 1.090,04; IRRF (10.000,00 − 1.090,04) × 27,5% − 896,00 = 1.554,24.
        Assert.Equal(1090.04, Linha(103, 2))
        Assert.Equal(1554.24, Linha(103, 3))
        ' The report keeps the INSS base capped at the ceiling, while base_total keeps the full
        ' salary.
        Assert.Equal("7786.02|10000.00", CStr(Valor("SELECT CONCAT_WS('|', base_calculo, base_total) FROM rel_encargos_inss WHERE id_colaborador = 103")))
        ' Discounts 14.644,28 against 10.000,00: the 4.644,28 over is paid now (327) and taken in April (328).
        Assert.Equal(4644.28, Linha(103, 327))
        ' Event 327 is an earning equal to the excess, so 10.000,00 + 4.644,28 − 14.644,28 leaves
        ' a net of exactly 0.
        Assert.Equal(0.0, CDbl(Valor("SELECT valorLiquidoReceber FROM folha WHERE id_colaborador = 103")))
        ' The excess is carried forward as a variable deduction (fixo 0) for the following month,
        ' ano_mes 202504.
        Assert.Equal("4644.28|D|0", CStr(Valor("SELECT CONCAT_WS('|', valor, tipo, fixo) FROM colaborador_evento WHERE id_colaborador = 103 AND id_evento = 328 AND ano_mes = 202504")))

        Using d As New Dialogos(DialogResult.OK)
            ' The following month's run picks up the carried event 328 and no longer sees the
            ' one-month discount 500.
            CalcularFolha("042025", 103).Dispose()
        End Using
        Assert.Equal(4644.28, Linha(103, 328, 202504))
        Assert.Equal(-1.0, Linha(103, 500, 202504))
        ' The expected value keeps the first month's INSS and IRRF, so the carried 4.644,28
        ' reduces only the net: 2.711,44, compared to two decimal places.
        Assert.Equal(10000 - 1090.04 - 1554.24 - 4644.28, CDbl(Valor("SELECT valorLiquidoReceber FROM folha WHERE id_colaborador = 103 AND ano_mes = 202504")), 2)
    End Sub

    <Fact>
    Public Sub DemonstrativoERecibosDoMes()
        TabelasDoMes()
        Colaborador(104, "Davi", "2530", "2020-01-02")
        Colaborador(105, "Eva", "1000", "2020-01-02")
        Colaborador(106, "Fábio", "1000", "2020-01-02")
        Using d As New Dialogos(DialogResult.OK)
            Using frm = CalcularFolha("032025", 104, 105)
                ' Clicking the employee lists the month's lines and their totals.
                frm.lvColaborador.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "104").Selected = True
                Chamar(frm, "lvColaborador_Click")
                ' Event codes are shown padded to five digits. There is no IRRF line, because the
                ' tax of 3,23 falls under 10,00 and is not withheld.
                Assert.Equal({"00001", "00002", "00006"}, frm.lvDemonstrativo.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                ' Totals use Brazilian formatting and leave out FGTS: 2.530,00 − 227,70 =
                ' 2.302,30.
                Assert.Equal("2.530,00", frm.txtTotalProventos.Text)
                Assert.Equal("227,70", frm.txtTotalDescontos.Text)
                Assert.Equal("2.302,30", frm.txtTotalLiquido.Text)
                Assert.Empty(d.Mensagens)

                ' The receipts: one page for each checked employee with a payroll in the month (Fábio has none), as
                ' FechaPrevia counts them.
                frm.cbMarcarTodos.Checked = True
                Assert.True(frm.lvColaborador.Items.Cast(Of ListViewItem).All(Function(i) i.Checked))
                ' FechaPrevia starts its timer in its constructor, so it must exist before the
                ' click that opens the preview.
                Using impressao As New FechaPrevia
                    frm.btImprimir.PerformClick()
                    Assert.Equal(2, impressao.Paginas)
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CalculoDeTerceirosProLaboreERpa()
        TabelasDoMes()
        ' Tânia: pró-labore of 5.000,00, one IRRF dependant; Rui: paid by RPA only, 1.000,00 and 500,00 in March; Sara: RPA, none in March.
        Exec("INSERT INTO tipo_autonomo (id, descricao, nome_rubrica) VALUES (1, 'Diretor', 'Pró-Labore Diretoria')",
             "INSERT INTO terceiro (id, nome, cpf, salario_base, horas_mes, calculo_mes_dia, data_admissao, tipo_terceiro) VALUES " &
             "(201, 'Tânia', '111', 5000, 220, 0, '2020-01-02', 1), (202, 'Rui', '222', NULL, NULL, 0, '2020-01-02', NULL), (203, 'Sara', '333', 0, NULL, 0, '2020-01-02', NULL)",
             "INSERT INTO terceiro_filho (id_terceiro, nome, depIrrf) VALUES (201, 'Filha', 'S'), (201, 'Outro', 'N')",
             "INSERT INTO rpa (id_terceiro, ano_mes, nome, valor_bruto) VALUES (202, 202503, 'Rui', 1000), (202, 202503, 'Rui', 500), (202, 202502, 'Rui', 700)")
        ' The terceiros screen is set up like the payroll one, but without working days or
        ' Sundays.
        Using d As New Dialogos(DialogResult.OK), frm As New FrmCalculoTerceiro
            frm.Show()
            frm.txtMesAno.Text = "032025"
            frm.txtDataPagamento.Value = New Date(2025, 4, 5)
            frm.cbMarcarTodos.Checked = True
            frm.btCalcular.PerformClick()
            Assert.Empty(d.Mensagens)

            ' Tânia: INSS 11% of 5.000,00 = 550,00; IRRF (5.000,00 − 550,00 − 189,59) × 22,5% − 662,77 = 295,82; no FGTS.
            Assert.Equal("Pró-Labore Diretoria|5000.00", CStr(Valor("SELECT CONCAT_WS('|', descricao, valor) FROM folha_det WHERE id_colaborador = 201 AND id_evento = 59")))
            ' The pró-labore pays a flat 11%, not the banded table; under the bands 5.000,00 would
            ' fall at 12%.
            Assert.Equal(550.0, Linha(201, 2))
            ' Only the child with depIrrf 'S' is deducted, so there is one dependant out of two
            ' children.
            Assert.Equal(295.82, Linha(201, 3))
            ' 0 rather than -1: an FGTS line exists with a zero value.
            Assert.Equal(0.0, Linha(201, 6))
            ' 5.000,00 − 550,00 − 295,82 = 4.154,18.
            Assert.Equal(4154.18, CDbl(Valor("SELECT valorLiquidoReceber FROM folha WHERE id_colaborador = 201")))
            Assert.Equal("Tânia|T|4260.41|295.82|04/2025", CStr(Valor("SELECT CONCAT_WS('|', nome, tipo_funcionario, " &
                                                                   "(SELECT base_irpf FROM folha_total WHERE id_colaborador = 201), valor, mes_pagamento) FROM rel_irrf WHERE id_colaborador = 201")))
            Assert.Equal("5000.00|11|550.00|T", CStr(Valor("SELECT CONCAT_WS('|', base_calculo, taxa, valor, tipo_funcionario) FROM rel_encargos_inss WHERE id_colaborador = 201")))
            ' Rui: the month's RPAs, 1.500,00, as one service (64); INSS 165,00; no IRRF.
            Assert.Equal(1500.0, Linha(202, 64))
            Assert.Equal(165.0, Linha(202, 2))
            ' The IRRF base of 1.335,00 is in the 0% band, so no IRRF line is written.
            Assert.Equal(-1.0, Linha(202, 3))
            ' For an RPA, rel_irrf records the name as "RPA", not the terceiro's name.
            Assert.Equal("RPA", Valor("SELECT nome FROM rel_irrf WHERE id_colaborador = 202"))
            ' Sara has no RPA in March: nothing is calculated for her.
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM folha_det WHERE id_colaborador = 203")))
            ' One S-1200 each for 201 and 202.
            Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE evento LIKE 'S-1200%'")))
            Assert.Equal("Calculo Folha Terceiros - Geração dos Recibos referente ao mês :  03/2025", Valor("SELECT descricao FROM rastreamento"))

            ' Clicking a terceiro shows the month's payslip and calculation memory.
            frm.lvColaborador.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "201").Selected = True
            Chamar(frm, "lvColaborador_Click")
            ' Single() needs exactly one open memory form; it is closed before the test ends so
            ' later lookups do not find two.
            Dim memoria = Application.OpenForms.OfType(Of FrmMemoriaCalculo).Single()
            Assert.Equal("Tânia", memoria.txtNome.Text)
            ' Four lines: pró-labore (59), INSS, IRRF and the zero FGTS line.
            Assert.Equal(4, memoria.lvDemonstrativo.Items.Count)
            Assert.Equal("4.154,18", memoria.txtTotalLiquido.Text)
            Assert.Contains("( Base INSS * 11) / 100", memoria.txtCalculo.Text)
            memoria.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TerceiroComPericulosidadeEAbonoFixo()
        TabelasDoMes()
        ' Lia: pró-labore of 3.000,00 on 220 hours, with periculosidade of 30% and an abono of a fixed 100,00.
        Exec("INSERT INTO tipo_autonomo (id, descricao, nome_rubrica) VALUES (1, 'Diretor', 'Pró-Labore Diretoria')",
             "INSERT INTO terceiro (id, nome, cpf, salario_base, horas_mes, calculo_mes_dia, data_admissao, tipo_terceiro) VALUES (204, 'Lia', '444', 3000, 220, 0, '2020-01-02', 1)")
        ' Quantity 30 and value 30 give 30% of 3.000,00, which is 900,00. The terceiro's events
        ' are stored in colaborador_evento like an employee's.
        EventoDoMes(204, 12, "30", "30")
        ' With configuracaoAbono 0 the 100,00 is paid as a fixed amount.
        EventoDoMes(204, 7, "1", "100")
        Using d As New Dialogos(DialogResult.OK), frm As New FrmCalculoTerceiro
            frm.Show()
            frm.txtMesAno.Text = "032025"
            frm.txtDataPagamento.Value = New Date(2025, 4, 5)
            frm.cbMarcarTodos.Checked = True
            frm.btCalcular.PerformClick()
            Assert.Empty(d.Mensagens)
        End Using
        Assert.Equal(900.0, Linha(204, 12))
        Assert.Equal(100.0, Linha(204, 7))
    End Sub

    <Fact>
    Public Sub MemoriaDeCalculoExplicaAsBases()
        TabelasDoMes()
        Colaborador(104, "Davi", "3000", "2020-01-02")
        Using d As New Dialogos(DialogResult.OK)
            CalcularFolha("032025", 104).Dispose()
            Using frm As New FrmMemoriaCalculo
                frm.Show()
                frm.txtMesAno.Text = "032025"
                ' The month is set before Localizar, so the lookup reads that month's lines.
                frm.Localizar(104)
                Assert.Equal("Davi", frm.txtNome.Text)
                ' Four lines: salary, INSS, IRRF and FGTS. The IRRF is (3.000 − 360) × 7,5% −
                ' 169,44 = 28,56.
                Assert.Equal(4, frm.lvDemonstrativo.Items.Count)
                ' 3.000,00 − 360,00 − 28,56 = 2.611,44.
                Assert.Equal("2.611,44", frm.txtTotalLiquido.Text)
                ' INSS: the salary is its base, with the ceiling; IRRF: the salary less the INSS (12% = 360,00).
                Assert.Contains("Evento ( 2 - INSS ) " & vbNewLine & vbNewLine & "   - Horas Trabalhadas no mês : 220,00" & vbNewLine &
                                "   - Evento Base de Cálculo : " & vbNewLine & "       -  Salário Base Mensalista : 3.000,00" & vbNewLine &
                                "   - Total Base : 3.000,00" & vbNewLine & "   - Valor Teto INSS : 7.786,02", frm.txtCalculo.Text)
                Assert.Contains("       -  INSS : 360,00 ( Desconto ) " & vbNewLine & "   - Total Base : 2.640,00", frm.txtCalculo.Text)
                Assert.Contains("Fórmula Cálculo : 3.000,00 * ( 8,00 / 100)  = 240,00", frm.txtCalculo.Text)
            End Using
            ' Checked after the memory form is disposed, so messages raised while it closes are
            ' covered too.
            Assert.Empty(d.Mensagens)
        End Using
    End Sub

    <Fact>
    Public Sub RpaCalculaInssEIrrfDoMesESalva()
        TabelasDoMes()
        Limpar("fechamento_competencia")
        ' With one open period row for the test month, the form comes up with 032025 as its
        ' reference month.
        Exec("INSERT INTO fechamento_competencia (ano, mes, fechado) VALUES (2025, '03', 0)",
             "INSERT INTO terceiro (id, nome, cpf, rg, orgao, logradouro, numero, bairro, pis_pasep) VALUES (202, 'Rui', '12345678901', '123', 'SSP', 'Rua A', '10', 'Centro', '12345678901')")
        Using d As New Dialogos(DialogResult.OK), frm As New FrmCadastroRPA
            frm.Show()
            Assert.Equal("032025", frm.txtMesAnoReferencia.Text)
            frm.Localizar(202)
            ' 3.000,00: INSS 11% = 330,00; IRRF (3.000,00 − 330,00) × 7,5% − 169,44 = 30,81; net 2.639,19.
            frm.txtValorBruto.Text = "3000"
            frm.txtServico.Text = "Consultoria"
            ' The Enter key handler is what calculates INSS, IRRF and net from the gross value.
            Chamar(frm, "txtValorBruto_KeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("330,00", frm.txtValorINSS.Text)
            Assert.Equal("30,81", frm.txtValorIRRF.Text)
            ' Base (3.000 − 330) = 2.670,00, and 2.670,00 × 7,5% − 169,44 = 30,81, giving a net of
            ' 3.000 − 330 − 30,81.
            Assert.Equal("2.639,19", frm.txtValorLiquido.Text)
            frm.btSalvar.PerformClick()
            Assert.Equal("3000.00|330.00|2670.00|30.81|2639.19|dois mil, seiscentos e trinta e nove reais e dezenove centavos",
                         CStr(Valor("SELECT CONCAT_WS('|', valor_bruto, valor_inss, base_irrf, valor_irrf, valor_liquido, valor_extenso) FROM rpa WHERE id_terceiro = 202")))
            ' abatimentos on the RPA report row is the INSS withheld.
            Assert.Equal("Rui|RPA|30.81|3000.00|330.00", CStr(Valor("SELECT CONCAT_WS('|', nome, tipo, valor, base_calculo, abatimentos) FROM rel_irrf WHERE id_colaborador = 202")))

            ' A second RPA in the month is taxed on the month's whole base, less what was already withheld:
            ' (890,00 + 2.670,00) × 15% − 381,44 − 30,81 = 121,75.
            frm.Localizar(202)
            frm.txtValorBruto.Text = "1000"
            frm.txtServico.Text = "Consultoria"
            Chamar(frm, "txtValorBruto_KeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("121,75", frm.txtValorIRRF.Text)
            frm.btSalvar.PerformClick()
            ' The grid lists both RPAs saved in the month.
            Assert.Equal(2, frm.dgvBloco1.Rows.Count)
            Assert.Empty(d.Mensagens)
            ' A third counts each earlier payment once: (890,00 + 2.670,00 + 890,00) × 22,5% − 662,77 − 152,56 = 185,92.
            frm.Localizar(202)
            frm.txtValorBruto.Text = "1000"
            Chamar(frm, "txtValorBruto_KeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("185,92", frm.txtValorIRRF.Text)

            ' Deleting a payment takes its line of the IRRF report with it.
            frm.dgvBloco1.CurrentCell = frm.dgvBloco1.Rows(1).Cells(0)
            Chamar(frm, "dgvBloco1_DoubleClick")
            frm.btExcluir.PerformClick()
            ' One RPA and one RPA line of rel_irrf are left.
            Assert.Equal("1|1", CStr(Valor("SELECT CONCAT_WS('|', (SELECT COUNT(*) FROM rpa), COUNT(*)) FROM rel_irrf WHERE tipo = 'RPA'")))

            ' The receipt goes to the report viewer with the terceiro's documents as parameters.
            frm.dgvBloco1.CurrentCell = frm.dgvBloco1.Rows(0).Cells(0)
            frm.btImprimir.PerformClick()
            Dim relatorio = Application.OpenForms.OfType(Of Apoio.UI.frmRelatorio).Single()
            ' The PIS stored as eleven digits is passed formatted with separators.
            Assert.Equal("123.45678.90-1", relatorio.cryRpt.Parametros("pPis"))
            Assert.Equal(1, relatorio.Dados().Rows.Count)
            relatorio.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CompetenciaCriadaAbertaEFechadaEmOrdem()
        Limpar("fechamento_competencia")
        ' Dialogos(DialogResult.Yes) answers Yes to any confirmation the screen asks for.
        Using d As New Dialogos(DialogResult.Yes), frm As New FrmFechamento
            frm.Show()
            frm.txtAno.Text = "2024"
            ' Creating a year writes its 12 months in state 2. In this screen's states, 2 is a
            ' month never opened, 0 is open and 1 is closed.
            frm.ToolStripButton1.PerformClick()
            Assert.Equal(12L, CLng(Valor("SELECT COUNT(*) FROM fechamento_competencia WHERE ano = 2024 AND fechado = 2")))
            Assert.Equal(12, frm.lvFechamentos.Items.Count)
            ' The selection is cleared first, so each action sees exactly one selected month.
            Dim selecionar = Sub(mes As Integer)
                                 frm.lvFechamentos.SelectedItems.Clear()
                                 frm.lvFechamentos.Items(mes - 1).Selected = True
                             End Sub

            ' January opens; February must wait while January is open, and March while February was never opened.
            selecionar(1)
            frm.btNovo.PerformClick()
            ' Opening records today's date and the logged-in user.
            Assert.Equal("0|admin", CStr(Valor("SELECT CONCAT_WS('|', fechado, login_usuario_abertura) FROM fechamento_competencia WHERE ano = 2024 AND mes = '01' AND abertura = CURDATE()")))
            selecionar(2)
            frm.btNovo.PerformClick()
            ' February keeps state 2, because January is still open.
            Assert.Equal(2, CInt(Valor("SELECT fechado FROM fechamento_competencia WHERE ano = 2024 AND mes = '02'")))
            Assert.Contains("aberto", d.Mensagens.Last())

            selecionar(1)
            frm.btEfetivar.PerformClick()
            ' Closing sets state 1 and records the closing date and user.
            Assert.Equal("1|admin", CStr(Valor("SELECT CONCAT_WS('|', fechado, login_usuario_fechamento) FROM fechamento_competencia WHERE ano = 2024 AND mes = '01' AND fechamento = CURDATE()")))
            selecionar(3)
            frm.btNovo.PerformClick()
            ' March is refused because February is still in state 2, never opened.
            Assert.Contains("FEVEREIRO / 2024 não foi aberta", d.Mensagens.Last())
            selecionar(2)
            frm.btNovo.PerformClick()
            ' With January closed and February never opened, February can now be opened.
            Assert.Equal(0, CInt(Valor("SELECT fechado FROM fechamento_competencia WHERE ano = 2024 AND mes = '02'")))
            ' The third column shows whether the month is closed; an open month reads "Não".
            Assert.Equal("Não", frm.lvFechamentos.Items(1).SubItems(2).Text)

            ' A closed period cannot be closed again, and a year is created once.
            selecionar(1)
            frm.btEfetivar.PerformClick()
            Assert.Contains("já está fechada", d.Mensagens.Last())
            ' The same year cannot be created twice.
            frm.ToolStripButton1.PerformClick()
            Assert.Contains("Já existe esse ano", d.Mensagens.Last())
        End Using
    End Sub

    <Fact>
    Public Sub CompetenciaFechadaNaoReabreESemEstadoFecha()
        Limpar("fechamento_competencia")
        ' February has a NULL state, which the test expects to behave as open.
        Exec("INSERT INTO fechamento_competencia (ano, mes, fechado) VALUES (2024, '01', 1), (2024, '02', NULL)")
        Using d As New Dialogos(DialogResult.Yes), frm As New FrmFechamento
            frm.Show()
            frm.txtAno.Text = "2024"
            ' Searching loads the year's existing rows into the list instead of creating them.
            frm.btPesquisar.PerformClick()
            ' January is closed and no period is open: it is not opened again.
            frm.lvFechamentos.Items(0).Selected = True
            frm.btNovo.PerformClick()
            Assert.Contains("já está fechada", d.Mensagens.Last())
            Assert.Equal(1, CInt(Valor("SELECT fechado FROM fechamento_competencia WHERE mes = '01'")))
            ' February has no state, which the list shows as open: it closes.
            frm.lvFechamentos.SelectedItems.Clear()
            frm.lvFechamentos.Items(1).Selected = True
            frm.btEfetivar.PerformClick()
            Assert.Equal(1, CInt(Valor("SELECT fechado FROM fechamento_competencia WHERE mes = '02'")))
        End Using
    End Sub

    <Fact>
    Public Sub EventoVariavelIncluidoERecusadoQuandoOCodigoProibe()
        TabelasDoMes()
        Limpar("fechamento_competencia")
        Exec("INSERT INTO fechamento_competencia (ano, mes, fechado) VALUES (2025, '03', 0)")
        Colaborador(101, "Ana", "2200", "2015-03-10")
        Using d As New Dialogos(DialogResult.Yes), frm As New FrmEventoVariavel
            frm.Show()
            ' The reference month comes up as the only open period.
            Assert.Equal("032025", frm.txtMesAnoReferencia.Text)
            frm.Localizar(101)
            Assert.Equal("Ana", frm.txtNome.Text)
            ' LocalizarEvento fills the fields from the evento row, and saving copies type, base
            ' and calculation kind from it.
            frm.LocalizarEvento(13)
            frm.txtQuantEvento.Text = "10"
            frm.btSalvar.PerformClick()
            Assert.Equal("13|0|202503|10|P|Horas|P", CStr(Valor("SELECT CONCAT_WS('|', id_evento, fixo, ano_mes, quantidade, tipo, base_calculo, tipo_calculo) FROM colaborador_evento WHERE id_colaborador = 101")))
            Assert.Equal(1, frm.lv.Items.Count)

            ' INSS is the system's own event: refused, and nothing more is saved.
            frm.LocalizarEvento(2)
            ' The refusal also clears the code, so the following save fails on the required code
            ' and the count stays at 1.
            Assert.Contains("É um evento do sistema, não pode ser configurado", d.Mensagens.Last())
            Assert.Equal("", frm.txtCodigoEvento.Text)
            frm.btSalvar.PerformClick()
            Assert.Contains("Código do evento é obrigatório.", d.Mensagens.Last())
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM colaborador_evento")))

            ' A vacation event of the month is not deleted here; an ordinary one is.
            Exec("INSERT INTO colaborador_evento (id_colaborador, id_evento, descricao, quantidade, valor, tipo, tipo_calculo, fixo, ano_mes) VALUES (101, 812, 'Férias', 1, 1000, 'P', 'V', 0, 202503)")
            frm.Localizar(101)
            ' Both deletions are tried: 812 is refused as a vacation event and 13 is deleted, so
            ' only 812 remains.
            For Each evento In {"00812", "00013"}
                frm.lv.SelectedItems.Clear()
                frm.lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = evento).Selected = True
                frm.btExcluir.PerformClick()
            Next
            Assert.Contains(d.Mensagens, Function(m) m.Contains("não pode excluir evento de férias"))
            Assert.Equal("812", CStr(Valor("SELECT GROUP_CONCAT(id_evento) FROM colaborador_evento WHERE id_colaborador = 101")))
        End Using
    End Sub

    <Fact>
    Public Sub EventoVariavelDeMilOuMaisSalvoSemAConfiguracaoDoAbonoAnterior()
        TabelasDoMes()
        Limpar("fechamento_competencia")
        ' Event 500's default value becomes 1.200,00, a value with a thousands separator once
        ' formatted.
        Exec("INSERT INTO fechamento_competencia (ano, mes, fechado) VALUES (2025, '03', 0)", "UPDATE evento SET valor = 1200 WHERE id = 500")
        Colaborador(101, "Ana", "2200", "2015-03-10")
        Using d As New Dialogos(DialogResult.Yes), frm As New FrmEventoVariavel
            frm.Show()
            frm.Localizar(101)
            frm.LocalizarEvento(7)
            frm.chkConfiguracaoAbono.Checked = True
            frm.btSalvar.PerformClick()
            ' The event's value shows as "1.200,00" and is saved as it is; the abono's box does not carry over.
            frm.LocalizarEvento(500)
            ' The formatted "1.200,00" is saved as 1200; its dot is read as a thousands separator,
            ' not a decimal mark.
            Assert.Equal("1.200,00", frm.txtValor.Text)
            frm.btSalvar.PerformClick()
            Assert.Equal("1|1200|0", CStr(Valor("SELECT CONCAT_WS('|', quantidade, valor, IFNULL(configuracaoAbono, 0)) FROM colaborador_evento WHERE id_colaborador = 101 AND id_evento = 500")))
            Assert.Equal("1", CStr(Valor("SELECT configuracaoAbono FROM colaborador_evento WHERE id_colaborador = 101 AND id_evento = 7")))
            Assert.Equal(2, frm.lv.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EventoFixoValeTodoMesAteSerExcluido()
        TabelasDoMes()
        Limpar("fechamento_competencia")
        Exec("INSERT INTO fechamento_competencia (ano, mes, fechado) VALUES (2025, '03', 0)")
        Colaborador(104, "Davi", "2530", "2020-01-02")
        Using d As New Dialogos(DialogResult.Yes)
            Using frm As New FrmEventosFixo
                frm.Show()
                frm.Localizar(104)
                frm.LocalizarEvento(13)
                frm.txtQuantEvento.Text = "2"
                frm.btSalvar.PerformClick()
            End Using
            ' A fixed event records fixo 1 and the month it was created in.
            Assert.Equal("1|202503", CStr(Valor("SELECT CONCAT_WS('|', fixo, ano_mes) FROM colaborador_evento WHERE id_colaborador = 104 AND id_evento = 13")))
            ' A fixed event is paid in later months too: 2 h at 50% on 2.530,00 / (7,3333 × 30) = 11,50 an hour.
            CalcularFolha("042025", 104).Dispose()
            Assert.Equal(34.5, Linha(104, 13, 202504))
            Using frm As New FrmEventosFixo
                frm.Show()
                frm.Localizar(104)
                frm.lv.Items(0).Selected = True
                ' Deleting a fixed event removes its row outright, not only for one month.
                frm.btExcluir.PerformClick()
            End Using
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador_evento WHERE id_colaborador = 104")))
        End Using
    End Sub

    <Fact>
    Public Sub EventoFixoTrocarParaAutonomoEsvaziaALista()
        TabelasDoMes()
        Limpar("fechamento_competencia")
        ' ano_mes is given as text, and the event row is inserted before the employee exists.
        Exec("INSERT INTO fechamento_competencia (ano, mes, fechado) VALUES (2025, '03', 0)",
             "INSERT INTO colaborador_evento (id_colaborador, id_evento, descricao, quantidade, valor, tipo, tipo_calculo, fixo, ano_mes) VALUES (104, 13, 'Hora Extra 50%', 2, 0, 'P', 'P', 1, '202503')")
        Colaborador(104, "Davi", "2530", "2020-01-02")
        Using d As New Dialogos(DialogResult.Yes), frm As New FrmEventosFixo
            frm.Show()
            frm.Localizar(104)
            Assert.Equal(1, frm.lv.Items.Count)
            ' the code is cleared, and the employee's list with it: no row is left to delete with an empty code
            frm.rbAutonomo.Checked = True
            Assert.Equal(0, frm.lv.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AutonomoComEventoDoMesCalculaReciboELiquido()
        TabelasDoMes()
        Limpar("autonomo", "autonomo_evento", "lancamento_Autonomo", "lancamento_Autonomo_det", "empresa")
        ' The autônomo screens record the current month, so the expected ano_mes is built from the
        ' clock in both formats the queries use.
        Dim mes As String = Format(Date.Now, "MMyyyy")
        Dim anoMes As String = Format(Date.Now, "yyyyMM")
        ' The company's municipality is what opens dataExtenso (checked below). Event 600 counts
        ' in the INSS and IRPF bases.
        Exec("INSERT INTO empresa (id, razao_social, descricao_municipio) VALUES (1, 'Empresa', 'Niterói')",
             "INSERT INTO autonomo (id, nome, cpf, rg, id_cbo, descricao_cbo, pis_pasep) VALUES (301, 'Paulo', '98765432100', '1', '2124', 'Analista', '12345678901')",
             "DELETE FROM evento WHERE id = 600",
             "INSERT INTO evento (id, descricao, tipo, base_calculo, tipo_calculo, valor, provento, base_inss, base_irpf) VALUES (600, 'Adicional de serviço', 'P', 'Salário Base', 'V', 0, 1, 1, 1)")
        Using d As New Dialogos(DialogResult.Yes)
            ' One event of the month; a second one in the same month is refused.
            Using frm As New FrmEventosAutonomo
                frm.Show()
                ' The same event is added twice; only the first add is kept, at 500,00.
                For Each quantia In {"500,00", "100,00"}
                    frm.Localizar(301)
                    frm.LocalizarEvento(600)
                    frm.txtValor.Text = quantia
                    frm.btnAdicionar.PerformClick()
                Next
                Assert.Contains("Já existe um evento para esse autônomo", d.Mensagens.Last())
            End Using
            Assert.Equal("500.00|P", CStr(Valor("SELECT CONCAT_WS('|', valor, tipo) FROM autonomo_evento WHERE id_autonomo = 301 AND ano_mes = " & anoMes)))

            Using frm As New FrmLancamentoAutonomo
                frm.Show()
                frm.Localizar(301)
                frm.txtValor.Text = "3000,00"
                frm.btSalvar.PerformClick()
                ' The saved payment comes back checked in the list, which is what the calculation
                ' acts on.
                Assert.Equal(1, frm.lvAutonomo.CheckedItems.Count)
                frm.btCalcular.PerformClick()
                ' INSS 11% of 3.500,00 = 385,00; IRPF (3.500,00 − 385,00) × 15% − 381,44 = 85,81; the net is the payment less the INSS and the IRPF.
                Assert.Equal("999:3000.00|600:500.00|2:385.00|3:85.81", CStr(Valor("SELECT GROUP_CONCAT(CONCAT(id_evento, ':', valor) ORDER BY id_Lancamento SEPARATOR '|') FROM lancamento_Autonomo_det WHERE id_autonomo = 301")))
                ' The 500,00 of event 600 raises the tax bases only: 3.000,00 − 385,00 − 85,81 =
                ' 2.529,19.
                Assert.Equal("2529.19|dois mil, quinhentos e vinte e nove reais e dezenove centavos", CStr(Valor("SELECT CONCAT_WS('|', valorReceber, valorExtenso) FROM lancamento_Autonomo WHERE id_autonomo = 301")))
                Assert.StartsWith("Niterói, " & Date.Now.Day & " de ", CStr(Valor("SELECT dataExtenso FROM lancamento_Autonomo WHERE id_autonomo = 301")))
                Assert.Equal("AUTONOMO", Valor("SELECT modulo FROM rastreamento"))

                ' Clicking the payment brings it back to the fields; the receipts go to the report viewer.
                frm.btLimparAutonomo.PerformClick()
                frm.lvAutonomo.Items(0).Selected = True
                Chamar(frm, "lvAutonomo_Click")
                Assert.Equal("Paulo", frm.txtNome.Text)
                Assert.Equal("3.000,00", frm.txtValor.Text)
                frm.btImprimir.PerformClick()
                Dim relatorio = Application.OpenForms.OfType(Of Apoio.UI.frmRelatorio).Single()
                ' One report row for each of the four lancamento_Autonomo_det lines.
                Assert.Equal(4, relatorio.Dados().Rows.Count)
                relatorio.Close()
            End Using

            ' Removing the month's event leaves the same event of another month.
            Exec("INSERT INTO autonomo_evento (ano_mes, id_autonomo, id_evento, valor, tipo) VALUES (202001, 301, 600, 200, 'P')")
            Using frm As New FrmEventosAutonomo
                frm.Show()
                frm.Localizar(301)
                frm.lv.Items(0).Selected = True
                frm.btnRemover.PerformClick()
            End Using
            ' Only the older month's row is left.
            Assert.Equal("202001", CStr(Valor("SELECT GROUP_CONCAT(ano_mes) FROM autonomo_evento WHERE id_autonomo = 301")))
        End Using
    End Sub

    ''' <summary>Runs a handler of a form as its event would (the handlers are Private to the form).</summary>
    Private Shared Sub Chamar(ByVal frm As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        ' The form itself is passed as sender, and e defaults to EventArgs.Empty when not given.
        frm.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm, If(e, EventArgs.Empty)})
    End Sub

End Class

''' <summary>
''' Prints what the print preview shows once it is on screen (it draws the pages on a bitmap, raising the
''' document's events as a print run does), counts the pages and closes the preview.
''' </summary>
Public Class FechaPrevia
    Implements IDisposable

    ''' <summary>
    ''' Pages drawn in the last preview handled; it stays 0 if no preview appeared while the timer
    ''' ran.
    ''' </summary>
    Public Paginas As Integer = 0
    ''' <summary>
    ''' Tick means a Windows Forms timer, which runs on the UI thread's message loop. That is why it
    ''' can fire while the preview dialog is open and blocking the click that opened it.
    ''' </summary>
    Private WithEvents relogio As New Timer With {.Interval = 200}

    Public Sub New()
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        ' The open forms are copied to a list because closing the preview inside the loop changes
        ' Application.OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is PrintPreviewDialog AndAlso f.Visible Then
                ' Stopped before printing, so a later tick cannot count the same preview again.
                relogio.Stop()
                Dim documento = CType(f, PrintPreviewDialog).Document
                ' OnBeginPrint and OnPrintPage are protected members of PrintDocument that raise
                ' its BeginPrint and PrintPage events, so they can only be reached by reflection.
                Dim evento = Function(nome As String) documento.GetType().GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                ' The bitmap is 850 × 1100 pixels, a letter page at 100 pixels per inch, and the
                ' handlers draw on it.
                Using folha As New System.Drawing.Bitmap(850, 1100), g = System.Drawing.Graphics.FromImage(folha)
                    evento("OnBeginPrint").Invoke(documento, {New System.Drawing.Printing.PrintEventArgs()})
                    Dim pagina As System.Drawing.Printing.PrintPageEventArgs
                    Do
                        ' Each page gets fresh arguments with margins of 50 all around, since
                        ' HasMorePages must be read from the arguments of the page just drawn.
                        pagina = New System.Drawing.Printing.PrintPageEventArgs(g, New System.Drawing.Rectangle(50, 50, 750, 1000), New System.Drawing.Rectangle(0, 0, 850, 1100), Nothing)
                        evento("OnPrintPage").Invoke(documento, {pagina})
                        Paginas += 1
                    Loop While pagina.HasMorePages AndAlso Paginas < 10
                End Using
                ' Closing the preview ends the dialog, so the click that opened it returns.
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer keeps it from firing after the test has left the Using block.
        relogio.Stop()
    End Sub

End Class
