Imports System.Reflection

''' <summary>
''' Vacations (frmFerias) and 13th salary (frmCalculo13Salario), with the amounts worked out by hand from
''' the tax tables each test sets: INSS 7,5% up to 1.000,00, 9% up to 3.000,00, 12% up to the ceiling of
''' 5.000,00; IRRF free up to 2.000,00, 10% less 200,00 up to 3.000,00, 20% less 500,00 above, 100,00 a
''' dependant.
''' </summary>
Public Class TestesFerias

    ''' <summary>
    ''' Every test calls this first, so each one starts from the same employees, events, tax tables
    ''' and company row. It clears the tables the tests read and then rewrites the reference rows.
    ''' The top IRRF band is stored with faixa_final 0. The CERES test at an 8.000,00 base expects
    ''' that band's 20% rate, so 0 there means no upper limit. The processo argument goes straight
    ''' into the SQL text, and tests pass either "" or "CERES".
    ''' </summary>
    Private Shared Sub Preparar(ByVal processo As String)
        ' Employees use ids 7001 to 7009. Events 85 and 99 are inserted again at the end of this
        ' method, so their old rows are removed first.
        Exec("DELETE FROM colaborador WHERE id BETWEEN 7001 AND 7009", "DELETE FROM evento WHERE id IN (85, 99)")
        ' The list includes inss, irpf and empresa because the same method inserts fresh rows into
        ' them just below. ferias_controle is cleared too, so every acquisition period a test
        ' checks was created during that test.
        Limpar("colaborador_filho", "colaborador_pensao", "ferias", "ferias_det", "ferias_controle", "ferias_aviso", "ferias_empresa", "folha_det",
               "folha_adiantamento_det", "diasTrabalhado", "emprestimo", "emprestimodetalhe", "eventosEsocial", "rel_irrf", "rel_fgts", "rel_pis",
               "rel_encargos_inss", "rel_provisao_ferias", "decimoTerceiro", "decimoTerceiro_det", "memoria_formula", "memoria_formula_13_salario",
               "provisao_13_salario", "rastreamento", "inss", "inss_detalhe", "irpf", "irpf_detalhe", "empresa")
        ' Each test ends with a single INSS table, a single IRRF table and events 99 and 85. Event
        ' 99 is a discount with a fixed value of 50,00, and event 85 has a value of zero.
        Exec("INSERT INTO inss (id, ano_mes, Valor_Teto, descricao) VALUES (1, 202301, 5000, '012023')",
             "INSERT INTO inss_detalhe (id, id_inss, faixa_inicial, faixa_final, percentual) VALUES (1, 1, 0, 1000, 7.5), (2, 1, 1000.01, 3000, 9), (3, 1, 3000.01, 5000, 12)",
             "INSERT INTO irpf (id, descricao, deducao_dep) VALUES (1, '2023', 100)",
             "INSERT INTO irpf_detalhe (id, id_irpf, faixa_inicial, faixa_final, percentual, valor_deduzir) VALUES (1, 1, 0, 2000, 0, 0), (2, 1, 2000, 3000, 10, 200), (3, 1, 3000, 0, 20, 500)",
             "INSERT INTO empresa (id, razao_social, descricao_logradouro, numero, descricao_municipio) VALUES (1, 'Empresa Teste', 'Rua das Flores', '100', 'Curitiba')",
             "INSERT INTO evento (id, descricao, tipo_calculo, provento, valor) VALUES (99, 'Desconto Diverso', 'V', 0, 50), (85, 'Empréstimo Consignado', 'V', 0, 0)",
             "UPDATE configuracao SET valor = '" & processo & "' WHERE chave = 'processo.calculo.folha'")
    End Sub

    ''' <summary>
    ''' The salary is passed as text and concatenated as written, so cents must use a dot
    ''' ("3000.40") whatever the machine's culture. The CPF and birth date are fixed, and horas_mes
    ''' is always 200.
    ''' </summary>
    Private Shared Sub Colaborador(ByVal id As Integer, ByVal nome As String, ByVal salario As String, ByVal admissao As String, ByVal dependentes As Integer)
        Exec("INSERT INTO colaborador (id, nome, cpf, data_nascimento, data_admissao, salario_base, horas_mes) VALUES (" & id & ", '" & nome & "', '123', '1990-05-05', '" & admissao & "', " & salario & ", 200)")
        ' Each dependant is a colaborador_filho row marked depirrf 'S'. The IRRF checks deduct
        ' 100,00 for each one. With zero dependants the loop writes nothing.
        For i As Integer = 1 To dependentes
            Exec("INSERT INTO colaborador_filho (id_colaborador, nome, depirrf) VALUES (" & id & ", 'Filho', 'S')")
        Next
    End Sub

    ''' <summary>Raises a control's event the way Windows Forms does, through its protected On... method.</summary>
    Private Shared Sub Disparar(ByVal controle As Control, ByVal metodo As String, ByVal args As EventArgs)
        ' GetMethod looks on Control itself, so only protected instance methods declared there,
        ' such as OnKeyDown, OnLostFocus or OnClick, can be reached. A misspelt name returns
        ' Nothing, and Invoke then raises a NullReferenceException.
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(controle, {args})
    End Sub

    ''' <summary>The report viewer the job opened: its template and its rows; then closes it.</summary>
    Private Shared Sub ConferirRelatorio(ByVal arquivo As String, ByVal linhas As Integer)
        ' Single fails if no viewer is open or if more than one is. That is why this helper closes
        ' the viewer after checking it.
        Dim tela = Application.OpenForms.OfType(Of Apoio.UI.frmRelatorio).Single()
        ' xUnit's EndsWith takes the expected suffix first. Only the file name of the template is
        ' compared, not its folder.
        Assert.EndsWith(arquivo, tela.cryRpt.FileName)
        Assert.Equal(linhas, tela.dgvDados.Rows.Count)
        tela.Close()
    End Sub

    ''' <summary>
    ''' A SUM that matches no rows is not zero in SQL. Tests that expect an event to be missing
    ''' count rows with COUNT(*) instead of calling Linha.
    ''' </summary>
    Private Shared Function Dec(ByVal sql As String) As Decimal
        Return CDec(Valor(sql))
    End Function

    ''' <summary>Picks the employee by code and Enter, and sets the vacation start and days as the user does.</summary>
    Private Shared Function AbrirFerias(ByVal id As Integer, ByVal inicio As Date, ByVal dias As Integer) As frmFerias
        ' The employee code and Enter come first; the tests then find the name and acquisition
        ' period filled. The days are set last and their LostFocus is raised, and after that the
        ' end and return dates are checked.
        Dim f As New frmFerias
        f.Show()
        f.txtCodigoColaborador.Text = CStr(id)
        Disparar(f.txtCodigoColaborador, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        f.dataPeriodoFeriasInicial.Value = inicio
        ' The payment date is always three days before the start. For example, a start of
        ' 17/06/2024 gives 14/06/2024, which the efetivar test reads back in dataExtenso.
        f.dataPagamento.Value = inicio.AddDays(-3)
        f.txtDias.Text = CStr(dias)
        Disparar(f.txtDias, "OnLostFocus", EventArgs.Empty)
        Return f
    End Function

    ''' <summary>
    ''' The sum covers every ferias_det row of the event and month, with no filter on employee. It
    ''' relies on Preparar having emptied ferias_det. The column name is concatenated, so only
    ''' column names written in this class go through it.
    ''' </summary>
    Private Shared Function Linha(ByVal id_evento As Integer, ByVal ano_mes As Integer, Optional ByVal coluna As String = "valor") As Decimal
        Return Dec("SELECT SUM(" & coluna & ") FROM ferias_det WHERE id_evento = " & id_evento & " AND ano_mes = " & ano_mes)
    End Function

    <Fact>
    Public Sub FeriasComAbonoEmDoisMesesEDescontoLancado()
        ' Ana earns 3.000,00, has one dependant and takes 20 days from 22/07/2024. This splits the
        ' vacation across July and August.
        Preparar("")
        Colaborador(7001, "Ana Ferias", "3000", "2023-03-01", 1)
        Dim f = AbrirFerias(7001, #7/22/2024#, 20)
        Try
            Assert.Equal("Ana Ferias", f.txtNome.Text)
            ' The first acquisition period runs from the admission date to one day short of a year
            ' later.
            Assert.Equal("01/03/2023", f.lblPeriodoAquisitivoIInicial.Text)
            Assert.Equal("28/02/2024", f.lblPeriodoAquisitivoIFinal.Text)
            ' 22/07 plus 20 days, counting the first day, ends on 10/08, and work resumes the next
            ' day.
            Assert.Equal(#8/10/2024#, f.dataPeriodoFeriasFinal.Value.Date)
            Assert.Equal(#8/11/2024#, f.dataRetorno.Value.Date)
            ' The abono and the typed event are set up before Calcular, so both are part of the
            ' single calculation.
            f.chkAbono.Checked = True
            f.TabControl1.SelectedTab = f.TabPage1
            f.txtCodigoEvento.Text = "99"
            Disparar(f.txtCodigoEvento, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("Desconto", f.lblTipoOperacao.Text)
            f.rbValorEvento.Checked = True
            f.btnAdicionar.PerformClick()
            Assert.Equal(1, f.lv.Items.Count)

            ' Calcular runs inside a Dialogos scope built with DialogResult.Yes. Other tests read
            ' the messages shown through its Mensagens.
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using

            ' 20 days of 3.000,00 = 2.000,00: 10 days in July, 10 in August; 1/3 = 666,67 split the same way
            Assert.Equal(1000D, Linha(812, 202407))
            Assert.Equal(1000D, Linha(812, 202408))
            ' The quantity column holds days: the 10 vacation days that fall in August.
            Assert.Equal(10D, Linha(812, 202408, "quantidade"))
            ' Each half of 666,67 comes to 333,33, so the two rows add up to 666,66. The totals at
            ' the end carry that one-cent loss.
            Assert.Equal(333.33D, Linha(813, 202407))
            Assert.Equal(333.33D, Linha(813, 202408))
            ' abono: 10 days = 3.000,00 / 3, and its 1/3, paid with the abono days in August
            Assert.Equal(1000D, Linha(817, 202408))
            ' 333,33 is 1.000,00 / 3, the third on the abono.
            Assert.Equal(333.33D, Linha(818, 202408))
            ' INSS on 2.666,67 at 9% = 240,00, split by days
            Assert.Equal(120D, Linha(814, 202407))
            ' The 2.666,67 base is 2.000,00 + 666,67. The abono and its third add nothing to the
            ' INSS base.
            Assert.Equal(120D, Linha(814, 202408))
            ' IRRF: (2.666,67 - 240,00 - 100,00 dependant) x 10% - 200,00 = 32,67, split by days
            Assert.Equal(16.33D, Linha(815, 202407))
            ' Half of 32,67 is 16,335, stored as 16,33 in each month.
            Assert.Equal(16.33D, Linha(815, 202408))
            ' A discount typed by the user is stored with tipo D.
            Assert.Equal("D", Valor("SELECT tipo FROM ferias_det WHERE id_evento = 99"))
            Assert.Equal(50D, Linha(99, 202407))
            ' 2.666,67 − 240,00 − 100,00 = 2.326,67: the abono is left out of the IRRF base as
            ' well.
            Assert.Equal(2326.67D, Dec("SELECT base_calculo_irpf FROM ferias WHERE id_colaborador = 7001"))
            ' The typed discount is tied to the start month, July, and its text names that month.
            Assert.Equal("JULHO/2024", Valor("SELECT periodoTexto FROM ferias_det WHERE id_evento = 99"))

            ' Earnings are 1.000 + 1.000 + 333,33 + 333,33 + 1.000 + 333,33 = 3.999,99. Discounts
            ' are 120 + 120 + 16,33 + 16,33 + 50 = 322,66. The net is the difference, 3.677,33.
            Assert.Equal("3.999,99", f.txtTotalProventos.Text)
            Assert.Equal("322,66", f.txtTotalDescontos.Text)
            Assert.Equal("3.677,33", f.txtTotalLiquido.Text)
        Finally
            ' The form is always closed through btFechar. In FecharDesfazORascunho, that button is
            ' shown to delete an uncalculated draft.
            f.btFechar.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub FeriasComMediaDeHorasExtras()
        Preparar("")
        ' Hugo is admitted on 01/03/2023, so his first acquisition period runs to 29/02/2024. Both
        ' overtime rows, 06/2023 and 10/2023, fall inside it.
        Colaborador(7008, "Hugo Extras", "3000", "2023-03-01", 0)
        Exec("INSERT INTO folha_det (ano_mes, id_colaborador, id_evento, descricao, quantidade, valor, mes_ano_formatado) VALUES " &
             "(202306, 7008, 13, 'Hora Extra 50%', 16, 240, '06/2023'), (202310, 7008, 14, 'Hora Extra 100%', 6, 120, '10/2023')")
        ' Thirty days starting on 01/07/2024 stay within July, so the whole average is in month
        ' 202407.
        Dim f = AbrirFerias(7008, #7/1/2024#, 30)
        Try
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using
            ' overtime of the acquisition months: (240,00 + 120,00) / 12 = 30,00 a month, all 30 days of it
            Assert.Equal(30D, Linha(819, 202407))
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub ArredondamentoDasFeriasNadaPagaQuandoOLiquidoJaEInteiro()
        Preparar("")
        ' This setting is not reset by Preparar. The Finally block puts it back to 'N' so later
        ' tests do not calculate with rounding.
        Exec("UPDATE configuracao SET valor = 'S' WHERE chave = 'calcular.arredondamento'")
        ' A salary of 2.000,00 with no dependants makes every line come out to whole cents, which
        ' the expected net of 2.384,00 depends on.
        Colaborador(7009, "Gil Arredonda", "2000", "2023-03-01", 0)
        Dim f = AbrirFerias(7009, #7/17/2024#, 30)
        Try
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using
            ' 15 days in July and 15 in August: 2 x 1.000,00 and 2 x 333,33 less INSS 2 x 120,00 and IRRF 2 x 21,33.
            ' The net 2.384,00 is already whole: no rounding event.
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM ferias_det WHERE id_evento = 901")))
            ' A rounding row would have been event 901, the same event that the next test finds at
            ' 0,82.
            Assert.Equal("2.384,00", f.txtTotalLiquido.Text)
        Finally
            f.btFechar.PerformClick()
            ' This runs even when an assert fails, because the setting persists beyond the test.
            Exec("UPDATE configuracao SET valor = 'N' WHERE chave = 'calcular.arredondamento'")
        End Try
    End Sub

    <Fact>
    Public Sub ArredondamentoDasFeriasMantidoQuandoOLiquidoNaoTerminaEm99Ou01()
        Preparar("")
        Exec("UPDATE configuracao SET valor = 'S' WHERE chave = 'calcular.arredondamento'")
        ' Raising the salary by 2,00 is enough to give the net some cents.
        Colaborador(7009, "Gil Arredonda", "2002", "2023-03-01", 0)
        Dim f = AbrirFerias(7009, #7/17/2024#, 30)
        Try
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using
            ' The rounding is worked out on the amounts before each line is rounded: 0,82. The split lines
            ' (2 x 1.001,00 and 2 x 333,67 less 2 x 120,12 and 2 x 21,45) then leave the net at 2.387,02,
            ' whose cents are neither 99 nor 01: the rounding stays as it was.
            Assert.Equal(0.82D, Linha(901, 202407))
            Assert.Equal("2.387,02", f.txtTotalLiquido.Text)
        Finally
            f.btFechar.PerformClick()
            Exec("UPDATE configuracao SET valor = 'N' WHERE chave = 'calcular.arredondamento'")
        End Try
    End Sub

    <Fact>
    Public Sub EfetivarGravaFeriasControleAvisoEsocialEDiasTrabalhados()
        Preparar("")
        ' Admitted on 16/01/2023, Bruno's first acquisition period ends on 15/01/2024, and his 30
        ' days start on 17/06/2024.
        Colaborador(7002, "Bruno Efetivar", "2000", "2023-01-16", 0)
        Dim f = AbrirFerias(7002, #6/17/2024#, 30)
        Try
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
                Assert.Equal("2.384,00", f.txtTotalLiquido.Text)
                ' btEfetivar is pressed inside the same dialog scope as Calcular, so its
                ' confirmations are also answered Yes.
                f.btEfetivar.PerformClick()
                Assert.Contains(d.Mensagens, Function(m) m.Contains("Férias efetivada com sucesso."))
            End Using
            ' The asserts below read the rows after a ROLLBACK sent through Exec. Efetivar's rows
            ' must have been committed by then.
            Exec("ROLLBACK")

            Dim id As Long = CLng(Valor("SELECT id FROM ferias WHERE id_colaborador = 7002"))
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM ferias_det WHERE id_ferias = " & id & " AND id_evento = 812 AND ano_mes = 202406")))
            Assert.Equal(2384D, Dec("SELECT valorTotal FROM ferias_empresa WHERE id_ferias = " & id))
            ' The city comes from the empresa row, and 14/06/2024 is the payment date AbrirFerias
            ' set three days before the start.
            Assert.Equal("Curitiba, 14 de JUNHO de 2024", Valor("SELECT dataExtenso FROM ferias_empresa"))
            ' The net of 2.384,00, written out in words.
            Assert.Equal("dois mil, trezentos e oitenta e quatro reais", Valor("SELECT valorExtenso FROM ferias_empresa"))
            ' 30 days close the period and open the next one
            Assert.Equal("S", Valor("SELECT ferias_finalizada FROM ferias_controle WHERE id_colaborador = 7002 AND periodo_aquisitivo_inicial = '2023-01-16'"))
            Assert.Equal(30L, CLng(Valor("SELECT total_dias_ferias FROM ferias_controle WHERE periodo_aquisitivo_inicial = '2023-01-16'")))
            ' The next acquisition period is opened one year on, from 16/01/2024 to 15/01/2025,
            ' still unfinished.
            Assert.Equal("N", Valor("SELECT ferias_finalizada FROM ferias_controle WHERE id_colaborador = 7002 AND periodo_aquisitivo_inicial = '2024-01-16' AND periodo_aquisitivo_final = '2025-01-15'"))
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM ferias_aviso WHERE id_colaborador = 7002 AND periodo_aquisitivo_final = '2024-01-15'")))
            Assert.Equal("S-2230 - Afastamento Temporário. - Bruno Efetivar", Valor("SELECT evento FROM eventosEsocial WHERE identificador = '" & id & "' AND info_complementar = 'FERIAS'"))
            ' worked days: 1 to 16 June, 17 to 31 July
            Assert.Equal(16L, CLng(Valor("SELECT dias_trabalhados FROM diasTrabalhado WHERE id_colaborador = 7002 AND ano_mes = 202406")))
            ' The vacation covers 17/06 to 16/07, so the return on 17/07 leaves 15 days worked in
            ' July.
            Assert.Equal(15L, CLng(Valor("SELECT dias_trabalhados FROM diasTrabalhado WHERE id_colaborador = 7002 AND ano_mes = 202407")))
            ' The history tab already lists the vacation just made effective.
            Assert.Equal(1, f.lvHistorico.Items.Count)
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub EfetivarVinteDiasProvisionaDoisTercosDoAcumulado()
        Preparar("")
        Colaborador(7009, "Gina Provisao", "3000", "2023-01-16", 0)
        ' This row is June's provision balance. The 20-day vacation from 01/07 is made effective
        ' against it.
        Exec("INSERT INTO rel_provisao_ferias (id_colaborador, nome, mes_ano_formatado, mes, ano, ano_mes, vc, contadorAdicional, " &
             "acumulada_provissao, acumulada_inss, acumulada_fgts, acumulada_pis, acumulada_13, anterior_provissao) " &
             "VALUES (7009, 'Gina Provisao', '06/2024', 6, 2024, 202406, 1, 17, 1500, 180, 120, 15, 500, 1250)")
        Dim f = AbrirFerias(7009, #7/1/2024#, 20)
        Try
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
                f.btEfetivar.PerformClick()
                Assert.Contains(d.Mensagens, Function(m) m.Contains("Férias efetivada com sucesso."))
            End Using
            Exec("ROLLBACK")

            ' 20 of 30 days take two thirds of what June had accumulated
            Assert.Equal(1000D, Dec("SELECT anterior_provissao FROM rel_provisao_ferias WHERE ano_mes = 202407"))
            ' Each accumulated figure is taken at two thirds: 180→120, 120→80, 15→10, and
            ' 500→333,33.
            Assert.Equal(120D, Dec("SELECT anterior_inss FROM rel_provisao_ferias WHERE ano_mes = 202407"))
            Assert.Equal(80D, Dec("SELECT anterior_fgts FROM rel_provisao_ferias WHERE ano_mes = 202407"))
            Assert.Equal(10D, Dec("SELECT anterior_pis FROM rel_provisao_ferias WHERE ano_mes = 202407"))
            Assert.Equal(333.33D, Dec("SELECT anterior_13 FROM rel_provisao_ferias WHERE ano_mes = 202407"))
            ' and June's row gives up the same two thirds
            Assert.Equal(250D, Dec("SELECT anterior_provissao FROM rel_provisao_ferias WHERE ano_mes = 202406"))
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub FecharDesfazORascunhoEDiasAlemDoSaldoNaoCalculam()
        Preparar("")
        Colaborador(7003, "Caio Rascunho", "2000", "2023-01-16", 0)
        ' 25 days with the abono ticked go over the 30 days of the period. The calculation is
        ' refused and leaves no ferias row.
        Dim f = AbrirFerias(7003, #6/3/2024#, 25)
        f.chkAbono.Checked = True
        Using d As New Dialogos(DialogResult.OK)
            f.btnCalcular.PerformClick()
            Assert.Contains(d.Mensagens, Function(m) m.Contains("ultrapassam os 30 dias"))
        End Using
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM ferias WHERE id_colaborador = 7003")))

        ' Without the abono, 25 days fit, and Calcular writes a draft ferias row.
        f.chkAbono.Checked = False
        Using d As New Dialogos(DialogResult.Yes)
            f.btnCalcular.PerformClick()
        End Using
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM ferias WHERE id_colaborador = 7003")))
        ' There is no Try/Finally here because closing is the step under test. It disposes of the
        ' form, deletes the draft's ferias, ferias_det and ferias_aviso rows, and keeps the
        ' ferias_controle row.
        f.btFechar.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM ferias WHERE id_colaborador = 7003")))
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM ferias_det WHERE id_colaborador = 7003")))
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM ferias_aviso WHERE id_colaborador = 7003")))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM ferias_controle WHERE id_colaborador = 7003")))
    End Sub

    <Fact>
    Public Sub FeriasCeresComTetoFgtsAdiantamento13EEmprestimo()
        Preparar("CERES")
        ' A salary of 6.000,00 passes the INSS ceiling of 5.000,00, and the CERES process is in
        ' use.
        Colaborador(7004, "Carla Ceres", "6000", "2023-02-01", 0)
        Exec("INSERT INTO emprestimo (id, id_colaborador, nomeBanco, parcelas, finalizado) VALUES (1, 7004, 'Banco Teste', 2, 0)",
             "INSERT INTO emprestimodetalhe (id_emprestimo, id_colaborador, parcela, ano_mes, prestacao, prestacaoPago) VALUES (1, 7004, 1, 202405, 300, 1), (1, 7004, 2, 202406, 300, 0)")
        Dim f = AbrirFerias(7004, #7/1/2024#, 30)
        Try
            f.chkAdiantamento13.Checked = True
            f.TabControl1.SelectedTab = f.TabPage1
            f.txtCodigoEvento.Text = "85"
            Disparar(f.txtCodigoEvento, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(1, f.txtBanco.Items.Count)
            f.txtBanco.SelectedIndex = 0
            Assert.Equal("Parcela nº 2/2", f.lblParcela.Text)
            f.rbValorEvento.Checked = True
            f.btnAdicionar.PerformClick()

            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using

            Assert.Equal(6000D, Linha(812, 202407))
            Assert.Equal(2000D, Linha(813, 202407))
            ' Event 846 is the 13th-salary advance: half of the 6.000,00 salary.
            Assert.Equal(3000D, Linha(846, 202407))
            ' INSS on the ceiling 5.000,00 at 12%; IRRF (8.000,00 - 600,00) x 20% - 500,00; FGTS 8% of 8.000,00
            Assert.Equal(600D, Linha(814, 202407))
            ' The quantity of the INSS row holds its rate, 12.
            Assert.Equal(12D, Linha(814, 202407, "quantidade"))
            ' The IRRF base is 6.000,00 + 2.000,00. The 3.000,00 advance is kept out of it.
            Assert.Equal(980D, Linha(815, 202407))
            Assert.Equal(640D, Linha(6, 202407))
            ' The FGTS row is stored with tipo N: it is neither an earning nor a discount.
            Assert.Equal("N", Valor("SELECT tipo FROM ferias_det WHERE id_evento = 6"))
            Assert.Equal(300D, Linha(85, 202407))
            ' The net is 6.000 + 2.000 + 3.000 − 600 − 980 − 300 = 9.120,00.
            Assert.Equal(9120D, Dec("SELECT valorSalarioReceber FROM ferias WHERE id_colaborador = 7004"))
            Assert.Equal("9.120,00", f.txtTotalLiquido.Text)
            ' the payroll of the month gets the vacation, and the net as already paid
            Assert.Equal(9120D, Dec("SELECT valor FROM folha_det WHERE id_evento = 822 AND ano_mes = 202407 AND tipo = 'D'"))
            Assert.Equal(6000D, Dec("SELECT valor FROM folha_det WHERE id_evento = 812 AND tipo_processamento = 'Férias'"))
            Assert.Equal(640D, Dec("SELECT fgts_valor FROM rel_fgts WHERE id_colaborador = 7004 AND fgts_base = 8000"))
            Assert.Equal(980D, Dec("SELECT valor FROM rel_irrf WHERE id_colaborador = 7004 AND tipo = 'Férias' AND abatimentos = 600"))
            ' Paying the last instalment marks it paid and closes the loan.
            Assert.Equal(1L, CLng(Valor("SELECT prestacaoPago FROM emprestimodetalhe WHERE parcela = 2")))
            Assert.Equal(1L, CLng(Valor("SELECT finalizado FROM emprestimo WHERE id = 1")))
            Assert.True(CLng(Valor("SELECT COUNT(*) FROM memoria_formula WHERE id_colaborador = 7004 AND id_evento = 813")) > 0)
        Finally
            f.btFechar.PerformClick()
        End Try
        Assert.Equal(0L, CLng(Valor("SELECT finalizado FROM emprestimo WHERE id = 1")))
    End Sub

    <Fact>
    Public Sub FeriasCeresGuardaABaseDeCalculoComCentavos()
        Preparar("CERES")
        ' The salary is written with a dot so the cents reach the column; the test checks that
        ' 0,40 survives into base_calculo.
        Colaborador(7001, "Ana Centavos", "3000.40", "2023-02-01", 0)
        Dim f = AbrirFerias(7001, #7/1/2024#, 30)
        Try
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using
            Assert.Equal(3000.4D, Dec("SELECT base_calculo FROM ferias WHERE id_colaborador = 7001"))
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

    ''' <summary>
    ''' The trigger uses MySQL's SIGNAL syntax. It fails only the updates that set
    ''' valorSalarioReceber to a non-null value.
    ''' </summary>
    <Fact>
    Public Sub FalhaAoGravarOLiquidoParaOCalculo()
        ' the database refuses the update of the vacation's net value (the other updates of the row pass)
        Exec("DROP TRIGGER IF EXISTS ferias_sem_liquido",
             "CREATE TRIGGER ferias_sem_liquido BEFORE UPDATE ON ferias FOR EACH ROW " &
             "IF NEW.valorSalarioReceber IS NOT NULL THEN SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'falha'; END IF")
        ' The outer Finally drops the trigger even if an assert fails, so no later test finds
        ' updates to ferias refused.
        Try
            For Each processo In {"", "CERES"}
                ' Preparar runs on each pass, so the CERES pass does not see what the first pass
                ' left behind.
                Preparar(processo)
                Colaborador(7001, "Ana Falha", "3000", "2023-02-01", 0)
                Dim f = AbrirFerias(7001, #7/1/2024#, 30)
                Try
                    Using d As New Dialogos(DialogResult.OK)
                        f.btnCalcular.PerformClick()
                        Assert.Contains(d.Mensagens, Function(m) m.Contains("Problemas ao processar as informações na base 13º."))
                    End Using
                    ' After the error, the form must be usable again and no wait screen may remain
                    ' open.
                    Assert.True(f.Enabled)
                    Assert.Empty(Application.OpenForms.OfType(Of Apoio.UI.frmAguarde)())
                    ' the calculation stops: nothing of it is written after the rollback
                    Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM folha_det WHERE id_colaborador = 7001")))
                    Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM rel_irrf WHERE id_colaborador = 7001")))
                    Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM rastreamento")))
                Finally
                    f.btFechar.PerformClick()
                End Try
            Next
        Finally
            Exec("DROP TRIGGER IF EXISTS ferias_sem_liquido")
        End Try
    End Sub

    <Fact>
    Public Sub FeriasCeresComAbonoOutrasMediasEProventoLancado()
        Preparar("CERES")
        ' Event 98 is not handled by Preparar, so it is deleted and inserted here. It is an
        ' earning with a fixed value of 200,00.
        Exec("DELETE FROM evento WHERE id = 98", "INSERT INTO evento (id, descricao, tipo_calculo, provento, valor) VALUES (98, 'Gratificação', 'V', 1, 200)")
        Colaborador(7008, "Fabio Ceres", "3000", "2023-01-01", 0)
        ' The 05/2023 row is marked base_adicional_ferias = 1 and falls inside the acquisition
        ' year that began on 01/01/2023.
        Exec("INSERT INTO folha_det (ano_mes, id_colaborador, id_evento, descricao, quantidade, valor, mes_ano_formatado, base_adicional_ferias) VALUES (202305, 7008, 50, 'Ajuda de Custo', 1, 1200, '05/2023', 1)")
        Dim f = AbrirFerias(7008, #7/1/2024#, 20)
        Try
            f.chkAbono.Checked = True
            f.TabControl1.SelectedTab = f.TabPage1
            f.txtCodigoEvento.Text = "98"
            Disparar(f.txtCodigoEvento, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            ' Event 98 is registered as an earning (provento 1), and the form labels it so.
            Assert.Equal("Provento", f.lblTipoOperacao.Text)
            f.rbValorEvento.Checked = True
            f.btnAdicionar.PerformClick()

            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using

            ' other variable averages: 1.200,00 / 12 = 100,00 a month, 20 vacation days and 10 abono days of it
            Assert.Equal(66.66D, Linha(844, 202407))
            ' 10 abono days of 100,00 a month come to 33,33.
            Assert.Equal(33.33D, Linha(843, 202407))
            ' the earning typed in goes to the month's payroll as an earning
            Assert.Equal("P", Valor("SELECT tipo FROM folha_det WHERE id_evento = 98 AND tipo_processamento = 'Férias'"))
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub HistoricoEMediasDasFerias()
        Preparar("")
        Colaborador(7005, "Davi Historico", "2000", "2022-01-10", 0)
        ' This seeds a finished vacation (id 40) for the 2022 period with adiantar_13 set to 1,
        ' which the history shows as "Sim". Of the four payroll rows, the 07/2022 row is neither
        ' overtime nor marked for vacation.
        Exec("INSERT INTO ferias (id, id_colaborador, periodo_aquisitivo_inicial, periodo_aquisitivo_final, periodo_ferias_inicial, periodo_ferias_final, retorno, dias, faltas, abono, adiantar_13) " &
             "VALUES (40, 7005, '2022-01-10', '2023-01-09', '2023-03-01', '2023-03-30', '2023-03-31', 30, 0, 0, 1)",
             "INSERT INTO ferias_det (id_ferias, id_colaborador, id_evento, descricao, tipo, quantidade, valor, ano_mes) VALUES " &
             "(40, 7005, 812, 'Férias', 'P', 30, 2000, 202303), (40, 7005, 813, '1/3 Férias', 'P', 30, 666.67, 202303), (40, 7005, 814, 'INSS Férias', 'D', 1, 240, 202303)",
             "INSERT INTO folha_det (ano_mes, id_colaborador, id_evento, descricao, quantidade, valor, mes_ano_formatado, base_adicional_ferias) VALUES " &
             "(202205, 7005, 13, 'Hora Extra 50%', 10, 150, '05/2022', 0), (202206, 7005, 50, 'Ajuda de Custo', 1, 80, '06/2022', 1), " &
             "(202207, 7005, 50, 'Ajuda de Custo', 1, 80, '07/2022', 0), (202301, 7005, 13, 'Hora Extra 50%', 5, 75, '01/2023', 0)")
        Dim f As New frmFerias
        Try
            f.Show()
            ' Localizar loads the employee directly, without typing the code and pressing Enter.
            f.Localizar(7005)
            f.TabControl1.SelectedTab = f.Historico
            Assert.Equal(1, f.lvHistorico.Items.Count)
            Assert.Equal("01/03/2023", f.lvHistorico.Items(0).SubItems(3).Text)
            Assert.Equal("Sim", f.lvHistorico.Items(0).SubItems(8).Text)
            f.lvHistorico.Items(0).Selected = True
            Disparar(f.lvHistorico, "OnClick", EventArgs.Empty)
            Assert.Equal(3, f.lvDetalhe.Items.Count)
            ' 2.666,67 is 2.000,00 + 666,67, the two earnings of vacation 40. The balance at 414
            ' subtracts the 240,00 INSS.
            Assert.Equal("2.666,67", f.txtDetalheCredito.Text)
            Assert.Equal("2.426,67", f.txtDetalheSaldo.Text)

            ' averages: overtime and the rows marked for vacation, inside the acquisition months
            f.TabControl1.SelectedTab = f.media
            f.lvMedia.Items(0).Selected = True
            Disparar(f.lvMedia, "OnClick", EventArgs.Empty)
            Assert.Equal(2, f.lvDetalheMedia.Items.Count)
            Assert.Equal("05/2022", f.lvDetalheMedia.Items(0).SubItems(4).Text)
            f.bt_imprimirMedia.PerformClick()
            ' The printed averages hold the same two rows as the detail list.
            ConferirRelatorio("feriasMedia.rpt", 2)
        Finally
            ' Close is used instead of btFechar because no draft was calculated in this test.
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ImprimirMostraOReciboProvisorio()
        Preparar("")
        Colaborador(7003, "Caio Recibo", "2000", "2023-01-16", 0)
        Dim f = AbrirFerias(7003, #6/3/2024#, 30)
        Try
            Using d As New Dialogos(DialogResult.Yes)
                f.btnCalcular.PerformClick()
            End Using
            f.btImprimir.PerformClick()
            ' The provisional receipt has one row for each ferias_det row of the draft.
            ConferirRelatorio("feriasProvisoria.rpt", CInt(Valor("SELECT COUNT(*) FROM ferias_det WHERE id_colaborador = 7003")))
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

#Region "13º salário"

    ''' <summary>
    ''' The employee must already exist when the form is shown, because Single fails if that code is
    ''' not listed exactly once.
    ''' </summary>
    Private Shared Function Abrir13(ByVal id As Integer, ByVal pagamento As Date) As frmCalculo13Salario
        Dim f As New frmCalculo13Salario
        f.Show()
        f.txtCompetencia.Text = "2024"
        f.txtDataPagamento.Value = pagamento
        f.lvColaborador.Items.Cast(Of ListViewItem).Single(Function(i) CInt(i.Text) = id).Checked = True
        Return f
    End Function

    ''' <summary>
    ''' parcela is 1 or 2 for the instalments and 3 for the single payment. The optional tipo
    ''' separates, for example, the first instalment's earning from its deduction in the second.
    ''' </summary>
    Private Shared Function Linha13(ByVal parcela As Integer, ByVal id_evento As Integer, Optional ByVal tipo As String = "") As Decimal
        Return Dec("SELECT SUM(valor) FROM decimoTerceiro_det WHERE parcela = " & parcela & " AND id_evento = " & id_evento & If(tipo = "", "", " AND tipo = '" & tipo & "'"))
    End Function

    <Fact>
    Public Sub DecimoTerceiroPrimeiraESegundaParcela()
        Preparar("")
        ' Diego has one dependant and was admitted in 2020, so the whole of 2024 counts.
        Colaborador(7006, "Diego Decimo", "3000", "2020-01-10", 1)
        Dim f = Abrir13(7006, #11/29/2024#)
        Try
            ' The form proposes 50% for the first instalment: 1.500,00 of 3.000,00. The 120,00
            ' FGTS is 8% of it.
            Assert.Equal("50", f.cboPorcentagem.Text)
            Using d As New Dialogos(DialogResult.Yes)
                f.btCalcular.PerformClick()
            End Using
            Assert.Equal(1500D, Linha13(1, 700))
            Assert.Equal(120D, Linha13(1, 709))
            Assert.Equal(1500D, Dec("SELECT valorSalarioReceber FROM decimoTerceiro WHERE id_colaborador = 7006 AND ano = 2024 AND parcela = 1"))
            Assert.Equal(3L, CLng(Valor("SELECT id_tipo FROM rel_fgts WHERE id_colaborador = 7006 AND ano_mes = 202411")))
            ' PIS is 1% of 1.500,00. rel_pis tipo 3 belongs to the first instalment and tipo 4 to
            ' the second.
            Assert.Equal(15D, Dec("SELECT pis FROM rel_pis WHERE id_colaborador = 7006 AND tipo = 3"))
            Assert.Equal("S-1200 - Remuneração de Trabalhador vinculado ao Regime Geral de Previd. Social - 13Diego Decimo", Valor("SELECT evento FROM eventosEsocial WHERE identificador = '7006'"))
            ' The month tracked comes from the payment date, 29/11/2024.
            Assert.Equal("202411", Valor("SELECT ano_mes FROM rastreamento WHERE descricao LIKE '%1ª Parcela'"))

            ' The second instalment is calculated on the same form after the first, with a
            ' December payment date.
            f.rbParcela2.Checked = True
            f.txtDataPagamento.Value = #12/20/2024#
            Using d As New Dialogos(DialogResult.Yes)
                f.btCalcular.PerformClick()
            End Using
            Assert.Equal(3000D, Linha13(2, 705))
            ' INSS 9% of 3.000,00; IRRF (3.000,00 - 270,00 - 100,00) x 10% - 200,00; the first instalment comes off
            Assert.Equal(270D, Linha13(2, 825))
            Assert.Equal(63D, Linha13(2, 711))
            Assert.Equal(1500D, Linha13(2, 700, "D"))
            ' FGTS on the second instalment is also 120,00: 8% of the 1.500,00 not yet taxed.
            Assert.Equal(120D, Linha13(2, 709))
            ' The net is 3.000 − 270 − 63 − 1.500 = 1.167,00.
            Assert.Equal(1167D, Dec("SELECT valorSalarioReceber FROM decimoTerceiro WHERE id_colaborador = 7006 AND parcela = 2"))
            Assert.Equal(2630D, Dec("SELECT base_irpf FROM decimoTerceiro WHERE id_colaborador = 7006 AND parcela = 2"))
            Assert.Equal(50D, Dec("SELECT porcentagem FROM decimoTerceiro WHERE id_colaborador = 7006 AND parcela = 2"))
            Assert.Equal(63D, Dec("SELECT valor FROM rel_irrf WHERE id_colaborador = 7006 AND tipo = '13º Salário' AND numero_dependentes = 1 AND base_calculo = 3000"))
            Assert.Equal(2667D, Dec("SELECT sn FROM provisao_13_salario WHERE id_colaborador = 7006 AND ano = 2024"))
            Assert.Equal(1500D, Dec("SELECT base FROM rel_pis WHERE id_colaborador = 7006 AND tipo = 4"))
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub DecimoTerceiroParcelaUnicaProporcionalComIrrfAbaixoDoMinimo()
        Preparar("")
        ' Elisa's admission on 10/03/2024 leaves a 2024 short of a full year, so only part of it
        ' counts.
        Colaborador(7007, "Elisa Unica", "2640", "2024-03-10", 0)
        Dim f = Abrir13(7007, #12/20/2024#)
        Try
            f.rbParcelaUnica.Checked = True
            Using d As New Dialogos(DialogResult.Yes)
                f.btCalcular.PerformClick()
            End Using
            ' 10 months (March counts: 22 days) of 2.640,00 = 2.200,00; INSS 9% = 198,00;
            ' IRRF 2.002,00 x 10% - 200,00 = 0,20, not withheld; FGTS 8% = 176,00
            Assert.Equal(2200D, Linha13(3, 705))
            ' The quantity of the 13th-salary row holds the months counted, 10.
            Assert.Equal(10D, Dec("SELECT quantidade FROM decimoTerceiro_det WHERE id_evento = 705"))
            Assert.Equal(198D, Linha13(3, 825))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM decimoTerceiro_det WHERE id_evento = 711")))
            Assert.Equal(176D, Linha13(3, 709))
            Assert.Equal(2002D, Dec("SELECT valorSalarioReceber FROM decimoTerceiro WHERE id_colaborador = 7007 AND parcela = 3"))

            ' the employee's demonstrative and memória
            Dim item = f.lvColaborador.Items.Cast(Of ListViewItem).Single(Function(i) CInt(i.Text) = 7007)
            item.Selected = True
            Disparar(f.lvColaborador, "OnClick", EventArgs.Empty)
            ' The three demonstrative lines are the 13th salary, its INSS and its FGTS. No IRRF
            ' line exists, and the printed receipt at 530 has three rows as well.
            Assert.Equal(3, f.lvDemonstrativo.Items.Count)
            Assert.Equal("2.200,00", f.txtTotalProventos.Text)
            Assert.Equal("2.002,00", f.txtTotalLiquido.Text)
            Assert.Contains("Evento ( 709 - FGTS - 13º )", f.txtCalculo.Text)
            ' The formula memory shows FGTS as the base multiplied by the rate in percent.
            Assert.Contains("2.200,00 * 8,00", f.txtCalculo.Text)

            f.btImprimir.PerformClick()
            ConferirRelatorio("recibo13Salario.rpt", 3)
        Finally
            f.btFechar.PerformClick()
        End Try
    End Sub

#End Region

End Class
