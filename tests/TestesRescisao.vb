''' <summary>Leave (FrmAfastamento), termination (FrmCadastroRescisao) and its extra events (FrmEventosRescisao).</summary>
Public Class TestesRescisao

    ''' <summary>Runs a private handler or method of a form, as the event would.</summary>
    Private Shared Sub Chamar(ByVal alvo As Object, ByVal metodo As String, ByVal ParamArray args() As Object)
        ' Looks up an instance method that is not public by its exact name and invokes it on alvo
        ' with args in order, so a handler such as txtDias_LostFocus runs without a real focus
        ' change or key press. A misspelt name makes GetMethod return Nothing and the call fails.
        ' An exception raised inside the handler arrives wrapped in a TargetInvocationException.
        alvo.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(alvo, args)
    End Sub

    ''' <summary>
    ''' Rebuilds one employee from scratch. The rows in the related tables for that id are deleted
    ''' first, so leftovers of earlier runs cannot change counts or calculations. Then one
    ''' colaborador row is inserted with 220 hours a month and category 1. The arguments are pasted
    ''' into the SQL text, and only nome and admissao are quoted. So salario must use a dot as
    ''' decimal separator ("3000", not "3.000,00") and nome must not contain an apostrophe.
    ''' </summary>
    Private Shared Sub Colaborador(ByVal id As Integer, ByVal nome As String, ByVal admissao As String, ByVal salario As String)
        Exec("DELETE FROM colaborador WHERE id = " & id, "DELETE FROM ferias_controle WHERE id_colaborador = " & id,
             "DELETE FROM folha_det WHERE id_colaborador = " & id, "DELETE FROM cipa WHERE id_colaborador = " & id,
             "DELETE FROM rescisao_evento WHERE id_colaborador = " & id,
             "INSERT INTO colaborador (id, nome, cpf, data_admissao, salario_base, horas_mes, calculo_mes_dia, id_categoria) VALUES (" &
             id & ", '" & nome & "', '12345678909', '" & admissao & "', " & salario & ", 220, 0, 1)")
    End Sub

    ''' <summary>Adds an extra event of June 2025 to the employee's termination through FrmEventosRescisao.</summary>
    Private Shared Sub EventoAdicional(ByVal id As Integer, ByVal evento As Integer, ByVal valor As String)
        ' The form is disposed when the Using block ends, so the event only survives if
        ' btnAdicionar writes it. The steps follow the form's order: employee, then the month
        ' typed as MMyyyy, then the event, then the value in the pt-BR format the text box shows.
        Using ev As New FrmEventosRescisao
            ev.Show()
            ev.Localizar(id)
            ev.txtMesAno.Text = "062025"
            ev.LocalizarEvento(evento)
            ev.txtValor.Text = valor
            ev.btnAdicionar.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Seeds the lookup rows the leave form needs. Motivo 1 points at sefip row 7 with code P1,
    ''' which the form shows once motivo 1 is chosen. Id 9201 exists both as an autônomo and as an
    ''' employee, so the two lists can be checked apart.
    ''' </summary>
    Private Shared Sub PrepararAfastamento()
        Limpar("afastamento", "motivo_afastamento", "sefip", "cid", "parte_atingida")
        ' Only eSocial rows marked AFASTAMENTO are removed, so the event counts asserted later
        ' cover this run alone.
        Exec("DELETE FROM eventosEsocial WHERE info_complementar = 'AFASTAMENTO'", "DELETE FROM autonomo WHERE id = 9201")
        Exec("INSERT INTO sefip (id, codigo, descricao) VALUES (7, 'P1', 'Doença ou acidente de trabalho')",
             "INSERT INTO motivo_afastamento (id, descricao, codigo_sefip) VALUES (1, 'Acidente/Doença do trabalho', 7)",
             "INSERT INTO cid (id, codigo_cid, descricao) VALUES (3, 'S62', 'Fratura ao nível do punho e da mão')",
             "INSERT INTO parte_atingida (id, descricao) VALUES (755030000, 'Mão')",
             "INSERT INTO autonomo (id, nome) VALUES (9201, 'Pedro Autônomo')")
        Colaborador(9201, "Ana Afastada", "2020-01-06", "2500")
    End Sub

    <Fact>
    Public Sub AfastamentoComAcidenteSalvaListaEditaEExclui()
        PrepararAfastamento()
        Using d As New Dialogos(DialogResult.Yes), f As New FrmAfastamento
            f.Show()
            f.Localizar(9201)
            Assert.Equal("Ana Afastada", f.txtNome.Text)
            ' The afastamento table was just emptied, so the next code offered is 1; in the
            ' autônomo test an existing row with id 5 makes it 6.
            Assert.Equal("1", f.txtCodigoAfastamento.Text)
            f.cmbMotivo.SelectedValue = 1
            Assert.Equal("P1", f.txtCodigoSefip.Text)
            f.txtDataAfastamento.Value = New Date(2025, 3, 10)
            f.txtDias.Text = "15"
            ' Dates are only worked out from the days in the txtDias handler: 10/03/2025 plus 15
            ' days gives 24/03/2025 as last day off and 25/03/2025 as return, the two values
            ' asserted after saving.
            Chamar(f, "txtDias_LostFocus", f.txtDias, EventArgs.Empty)
            f.cmbTipoAcidente.SelectedIndex = 0
            f.txtDataAcidente.Value = New Date(2025, 3, 9)
            f.txtHoraAcidente.Text = "0830"
            f.cmbTipoCAT.SelectedIndex = 0
            f.cboIniciativaCAT.SelectedIndex = 1
            f.LocalizarParteAtingida(755030000)
            f.LocalizarCid(3)
            f.txtMedico.Text = "Dr. Jo"
            f.cmbEstado.SelectedIndex = f.cmbEstado.FindStringExact("SP")
            f.btEfetivar.PerformClick()

            Assert.Equal("2025-03-25", Format(Valor("SELECT dataRetorno FROM afastamento WHERE id = 1 AND id_colaborador = 9201"), "yyyy-MM-dd"))
            Assert.Equal("2025-03-24", Format(Valor("SELECT data_fim_afastamento FROM afastamento WHERE id = 1"), "yyyy-MM-dd"))
            ' The stored codes are one above the chosen indexes (accident type index 0 is 1, CAT
            ' initiative index 1 is 2). The hour typed as 0830 is stored as 08:30, the state as
            ' its text, and encerrar stays 0 because the box was not ticked.
            Assert.Equal("7|1|08:30|2|755030000|3|SP|0", Valor("SELECT CONCAT_WS('|', id_sefip, codigo_tipoAcidente, hora_acidente, codigo_iniciativaCat, codigo_parteAtingida, id_cid, descricao_uf_crm, encerrar) FROM afastamento WHERE id = 1"))
            ' Saving a new leave with accident data queues two eSocial events identified by the
            ' leave id: one S-2230 pending send and one S-2210.
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE evento = 'S-2230 - Afastamento Temporário. - Ana Afastada' AND identificador = '1' AND status = 'PendenteEnvio'")))
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE evento LIKE 'S-2210 - %' AND identificador = '1'")))
            Assert.Equal(1, f.lv.Items.Count)
            ' Column 4 of the list shows the return date as dd/MM/yyyy.
            Assert.Equal("25/03/2025", f.lv.Items(0).SubItems(4).Text)

            f.lv.Items(0).Selected = True
            ' lv_Click is what copies the saved leave back into the controls (code, CID, body
            ' part, days and CAT initiative), so it is run directly after selecting the item.
            Chamar(f, "lv_Click", f.lv, EventArgs.Empty)
            Assert.Equal("1", f.txtCodigoPrincipal.Text)
            Assert.Equal("S62", f.txtCodCid.Text)
            Assert.Equal("Mão", f.txtParteAtingida.Text)
            Assert.Equal("15", f.txtDias.Text)
            Assert.Equal(1, f.cboIniciativaCAT.SelectedIndex)
            f.chkEncerrar.Checked = True
            f.txtObservacao.Text = "retornou"
            f.btEfetivar.PerformClick()
            Assert.Equal("retornou|1", Valor("SELECT CONCAT_WS('|', observacao, encerrar) FROM afastamento WHERE id = 1"))
            ' Saving the loaded leave updates it in place: there is still one afastamento row and
            ' still two AFASTAMENTO events, so an edit queues no new event.
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM afastamento")))
            Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE info_complementar = 'AFASTAMENTO'")))

            f.lv.Items(0).Selected = True
            ' The item is reloaded before deleting so that leave 1 is again the form's current
            ' record; afterwards both the table and the list are empty.
            Chamar(f, "lv_Click", f.lv, EventArgs.Empty)
            f.btExcluir.PerformClick()
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM afastamento")))
            Assert.Empty(f.lv.Items)
        End Using
    End Sub

    <Fact>
    Public Sub AfastamentoDeAutonomoFicaSoNaListaDoAutonomo()
        PrepararAfastamento()
        Exec("INSERT INTO afastamento (id, id_colaborador, dataAfastamento, id_motivo) VALUES (5, 9201, '2025-01-02', 1)")
        Using d As New Dialogos(DialogResult.Yes), f As New FrmAfastamento
            f.Show()
            ' The autônomo option is set before Localizar, so 9201 is looked up among autônomos
            ' and the name comes from that table. The employee's leave with id 5 stays out of this
            ' list, yet its id still pushes the next code to 6.
            f.rbAutonomo.Checked = True
            f.Localizar(9201)
            Assert.Equal("Pedro Autônomo", f.txtNome.Text)
            Assert.Empty(f.lv.Items)
            Assert.Equal("6", f.txtCodigoAfastamento.Text)
            f.cmbMotivo.SelectedValue = 1
            f.btEfetivar.PerformClick()
            Assert.Equal(1, f.lv.Items.Count)
        End Using
        ' An autônomo's leave is stored with id_autonomo and a null id_colaborador, and it queues
        ' no eSocial event.
        Assert.True(IsDBNull(Valor("SELECT id_colaborador FROM afastamento WHERE id = 6 AND id_autonomo = 9201")))
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE info_complementar = 'AFASTAMENTO'")))
    End Sub

    <Fact>
    Public Sub RetornoDoAfastamentoPelosDias()
        PrepararAfastamento()
        Using f As New FrmAfastamento
            f.Show()
            f.txtDataAfastamento.Value = New Date(2024, 2, 20)
            f.txtDias.Text = "10"
            ' Enter in the days box runs the same calculation as leaving it. 20/02/2024 plus 10
            ' days ends on 29/02/2024, since 2024 is a leap year, and returns on 01/03/2024.
            Chamar(f, "txtDias_KeyDown", f.txtDias, New KeyEventArgs(Keys.Enter))
            Assert.Equal(New Date(2024, 2, 29), f.txtDataUltimoDiaAfastamento.Value)
            Assert.Equal(New Date(2024, 3, 1), f.txtDataRetorno.Value)
            f.txtDataAfastamento.Value = New Date(2024, 12, 31)
            ' The handler is called with the date picker as sender and still recomputes from the
            ' 10 days already typed: 31/12/2024 gives 09/01/2025 as last day and 10/01/2025 as
            ' return, across the year.
            Chamar(f, "txtDias_LostFocus", f.txtDataAfastamento, EventArgs.Empty)
            Assert.Equal(New Date(2025, 1, 10), f.txtDataRetorno.Value)
            ' Both computed dates stay read-only until the leave is marked as ended.
            Assert.False(f.txtDataRetorno.Enabled)
            f.chkEncerrar.Checked = True
            Assert.True(f.txtDataRetorno.Enabled)
            Assert.True(f.txtDataUltimoDiaAfastamento.Enabled)
        End Using
    End Sub

    ''' <summary>The termination form filled for a dismissal, ready for Calcular.</summary>
    Private Shared Function Rescisao(ByVal id As Integer, ByVal demissao As Date) As FrmCadastroRescisao
        Dim f As New FrmCadastroRescisao
        f.Show()
        ' The dismissal date is set before Localizar because the notice days are worked out when
        ' the employee is loaded; the notice test calls Localizar again after each date change for
        ' the same reason. The form is returned shown and open, and the caller must close or
        ' dispose it.
        f.txtDataDemissao.Value = demissao
        f.Localizar(id)
        ' With notice type index 4 the total is 30 days plus three per full year. For example,
        ' admission on 10/03/2020 and dismissal on 20/06/2025 give 30 + 15 = 45. Motive 2 and FGTS
        ' table 1 are stored as mtvDeslig 2 and id_fgts 1.
        f.cmb_tipo_aviso.SelectedIndex = 4
        f.LocalizarMotivoDesligamento(2)
        f.LocalizarTabelaFGTS(1)
        f.txtNumeroCRM.Text = "12345"
        ' The state entry is found by its text, and the number before the dash is what the
        ' rescisao row keeps as estado_crm (35 in the hand-checked test).
        f.cboEstado.SelectedIndex = f.cboEstado.FindString("35 - SP")
        Return f
    End Function

    <Fact>
    Public Sub RescisaoCalculaEfetivaEImprime()
        Colaborador(9301, "Carlos Demitido", "2020-03-10", "3000")
        ' The CIPA stability date is one year after the current day, so it is in the future
        ' whenever the test runs. Event 950 is a discount whose own value is 0, so its 500,00
        ' comes only from the extra event added below.
        Exec("INSERT INTO cipa (id_colaborador, dataEstabilidade) VALUES (9301, '" & Format(Today.AddYears(1), "yyyy-MM-dd") & "')",
             "INSERT INTO ferias_controle (id_colaborador, ferias_finalizada, total_dias_ferias, periodo_aquisitivo_inicial, periodo_aquisitivo_final) VALUES (9301, 'N', 0, '2024-03-10', '2025-03-09')",
             "DELETE FROM evento WHERE id = 950", "INSERT INTO evento (id, descricao, tipo, tipo_calculo, provento, valor) VALUES (950, 'Adiantamento', 'D', 'V', 0, 0)",
             "DELETE FROM eventosEsocial WHERE identificador = '9301'")
        ' rastreamento is emptied so the module read at the end comes from this run.
        Limpar("rastreamento")
        Using d As New Dialogos(DialogResult.Yes)
            ' The extra event is saved before the termination form opens, so Calcular finds it in
            ' June 2025 and it is the only discount, 500,00.
            EventoAdicional(9301, 950, "500,00")
            Using f = Rescisao(9301, New Date(2025, 6, 20))
                Assert.Equal("Colaborador com estabilidade CIPA", f.txtEstabilidadeCipa.Text)
                Assert.Equal("45", f.txtTotalAviso.Text)
                f.btCalcular.PerformClick()
                ' After Calcular the form is enabled again and shows nine demonstrative lines, and
                ' every rescisao_det row of the employee points to the rescisao row just written.
                Assert.True(f.Enabled)
                Assert.Equal(9, f.lvDemonstrativo.Items.Count)
                Assert.Equal("500,00", f.txtTotalDescontos.Text)
                Assert.Equal(CLng(Valor("SELECT id FROM rescisao WHERE id_colaborador = 9301")), CLng(Valor("SELECT MIN(id_rescisao) FROM rescisao_det WHERE id_colaborador = 9301")))
                f.btEfetivar.PerformClick()
                f.btImprimir.PerformClick()
                ' Printing opens the report viewer as a separate form; Single fails if none or
                ' more than one is open.
                Dim viewer = Application.OpenForms.OfType(Of Apoio.UI.frmRelatorio).Single()
                Assert.EndsWith("rescisao.rpt", viewer.cryRpt.FileName)
                ' The report data carries the same nine event lines as the demonstrative.
                Assert.Equal(9, viewer.Dados().Select("id_evento IS NOT NULL").Length)
                viewer.Close()
                f.Close()
            End Using
        End Using
        ' Effecting the termination queues exactly one S-2299 event for the employee, still there
        ' after both forms are gone.
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE evento = 'S-2299 - Desligamento. - Carlos Demitido' AND identificador = '9301'")))
        Assert.Equal("FOLHA", Valor("SELECT modulo FROM rastreamento"))
    End Sub

    <Fact>
    Public Sub EventosAdicionaisIncluiERemovePorMes()
        Colaborador(9401, "Bia Eventos", "2021-05-03", "2000")
        Exec("DELETE FROM evento WHERE id = 951", "INSERT INTO evento (id, descricao, tipo, tipo_calculo, provento, valor) VALUES (951, 'Gratificação', 'P', 'V', 1, 120.5)")
        Using d As New Dialogos(DialogResult.Yes), f As New FrmEventosRescisao
            f.Show()
            f.Localizar(9401)
            f.txtMesAno.Text = "072025"
            f.LocalizarEvento(951)
            ' Choosing the event fills the value from the evento row, 120.5 shown as 120,50.
            Assert.Equal("120,50", f.txtValor.Text)
            f.txtQuantEvento.Text = "2"
            f.btnAdicionar.PerformClick()
            ' The month typed as 072025 is stored as ano_mes 202507, and the event's type and
            ' calculation kind are copied into the row with the quantity 2.
            Assert.Equal("202507|2.00|120.50|P|V", Valor("SELECT CONCAT_WS('|', ano_mes, quantidade, valor, tipo, tipo_calculo) FROM rescisao_evento WHERE id_colaborador = 9401 AND id_evento = 951"))
            f.txtMesAno.Text = "082025"
            ' The list follows the month only when the month box loses focus: August shows
            ' nothing, and going back to July shows the one event again.
            Chamar(f, "txtMesAno_LostFocus", f.txtMesAno, EventArgs.Empty)
            Assert.Empty(f.lv.Items)
            f.txtMesAno.Text = "072025"
            Chamar(f, "txtMesAno_LostFocus", f.txtMesAno, EventArgs.Empty)
            Assert.Equal(1, f.lv.Items.Count)
            f.lv.Items(0).Selected = True
            f.btnRemover.PerformClick()
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM rescisao_evento WHERE id_colaborador = 9401")))
        End Using
    End Sub

    <Fact>
    Public Sub AvisoPrevioTresDiasPorAnoCompleto()
        Colaborador(9501, "Dora Aviso", "2020-03-10", "1000")
        Colaborador(9502, "Edu Aviso", "2022-01-31", "1000")
        Using f As New FrmCadastroRescisao
            f.Show()
            f.txtDataDemissao.Value = New Date(2025, 2, 20)
            f.Localizar(9501)
            ' From 10/03/2020 to 20/02/2025 there are four full years, so 3 × 4 = 12 extra days,
            ' and no notice is paid yet.
            Assert.Equal("12", f.txtAvisoTempo.Text)
            Assert.Equal("0", f.txtAvisoPago.Text)
            f.cmb_tipo_aviso.SelectedIndex = 4
            ' Type index 4 adds the 30 days, 30 + 12 = 42; type index 0 leaves only the 12.
            Assert.Equal("42", f.txtTotalAviso.Text)
            f.cmb_tipo_aviso.SelectedIndex = 0
            Assert.Equal("12", f.txtTotalAviso.Text)
            f.txtDataDemissao.Value = New Date(2025, 3, 1)
            f.Localizar(9501)
            ' At 01/03/2025 the fifth anniversary on 10/03 has not come, yet the expected value is
            ' 15 = 3 × 5.
            Assert.Equal("15", f.txtAvisoTempo.Text)
            f.txtDataDemissao.Value = New Date(2025, 2, 15)
            f.Localizar(9502)
            ' From 31/01/2022 to 15/02/2025 gives 3 years and so 9 days; this employee has no cipa
            ' row, hence the message of no stability.
            Assert.Equal("9", f.txtAvisoTempo.Text)
            Assert.Equal("Colaborador não tem estabilidade CIPA", f.txtEstabilidadeCipa.Text)
        End Using
    End Sub

    ''' <summary>
    ''' By hand, for 3.000,00 a month (220 h) from 10/03/2020 to 20/06/2025, the 2024/2025 vacation period
    ''' overdue, indemnified notice and 12 h of 50% overtime (245,45) in June: saldo 3000/220 × 7,3333 × 20 days =
    ''' 1.999,99; 5 full years give anuidade 5% = 150,00; 13º 7/12 (dismissal after the 15th) = 1.750,00 + 150,00
    ''' + the overtime average 12/12 h × (3150/219,999 = 14,32) × 1,5 = 21,48; férias vencidas 3.000,00 + 1/3
    ''' 1.000,00; férias proporcionais (4 months) 3.000,00, its overtime average 1 h × (3000/219,999 = 13,64) × 1,5
    ''' = 20,46 and 1/3 of 3.020,46 = 1.006,82; aviso 15 + 30 = 45 days of 3000/30 = 4.500,00.
    ''' </summary>
    <Fact>
    Public Sub ValoresDaRescisaoConferidosAMao()
        Colaborador(9601, "Fabio Conta", "2020-03-10", "3000")
        Exec("INSERT INTO ferias_controle (id_colaborador, ferias_finalizada, total_dias_ferias, periodo_aquisitivo_inicial, periodo_aquisitivo_final) VALUES (9601, 'N', 0, '2024-03-10', '2025-03-09')",
             "INSERT INTO folha_det (id_colaborador, ano_mes, id_evento, quantidade, valor) VALUES (9601, 202506, 13, 12, 245.45)")
        Using d As New Dialogos(DialogResult.No), f = Rescisao(9601, New Date(2025, 6, 20))
            f.btCalcular.PerformClick()
            Dim rs As ADODB.Recordset = Nothing
            classMySQL.Consultar("SELECT GROUP_CONCAT(CONCAT(id_evento, '=', quantidade, 'x', valor) ORDER BY id_evento SEPARATOR ' ') AS linhas FROM rescisao_det WHERE id_colaborador = 9601", rs)
            ' Lines are listed by event id as id=quantity x value. For example, 601 is 1.750,00 +
            ' 150,00 + 21,48 = 1.921,48 over 7 months, and 622 is 45 days × 100,00 = 4.500,00.
            Assert.Equal("600=20.00x1999.99 601=7.00x1921.48 603=5.00x150.00 604=12.00x245.45 606=1.00x3000.00 607=1.00x1000.00 614=4.00x3000.00 615=1.00x1006.82 616=1.00x20.46 622=45.00x4500.00", rs.Fields("linhas").Value)
            ' The ten values add up to 16.844,20, and there are no discounts, so net equals gross.
            Assert.Equal("16.844,20", f.txtTotalProventos.Text)
            Assert.Equal("16.844,20", f.txtTotalLiquido.Text)
            ' The header row keeps the salary, the 45 notice days, motive 2, FGTS table 1 and the
            ' state number 35 chosen in Rescisao.
            Assert.Equal("3000.00|45|2|1|35", Valor("SELECT CONCAT_WS('|', salario, total_aviso, mtvDeslig, id_fgts, estado_crm) FROM rescisao WHERE id_colaborador = 9601"))
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A vacation event the database refuses (here by a trigger) rolls the calculation back; the events after it
    ''' are not written outside the transaction.
    ''' </summary>
    <Theory>
    <InlineData(606)>
    <InlineData(614)>
    Public Sub EventoDeFeriasRecusadoNaoGravaOsSeguintes(ByVal evento As Integer)
        Colaborador(9801, "Hugo Recusa", "2020-03-10", "3000")
        ' Earlier termination rows are deleted so the final count only sees this run. The trigger
        ' raises SQLSTATE 45000 on the insert of the chosen vacation event, 606 in one case and
        ' 614 in the other.
        Exec("DELETE FROM rescisao WHERE id_colaborador = 9801", "DELETE FROM rescisao_det WHERE id_colaborador = 9801",
             "INSERT INTO ferias_controle (id_colaborador, ferias_finalizada, total_dias_ferias, periodo_aquisitivo_inicial, periodo_aquisitivo_final) VALUES (9801, 'N', 0, '2024-03-10', '2025-03-09')",
             "CREATE TRIGGER recusa_evento BEFORE INSERT ON rescisao_det FOR EACH ROW IF NEW.id_evento = " & evento & " THEN SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'recusado'; END IF")
        ' The trigger is dropped in Finally so it cannot outlive a failing run and refuse inserts
        ' in later tests.
        Try
            Using d As New Dialogos(DialogResult.OK), f = Rescisao(9801, New Date(2025, 6, 20))
                f.btCalcular.PerformClick()
                Assert.Contains(d.Mensagens, Function(m) m.Contains("Problemas ao processar os Eventos da rescisão."))
                f.Close()
            End Using
        Finally
            Exec("DROP TRIGGER recusa_evento")
        End Try
        ' Zero rows means the lines written before the refused one were undone too, and none after
        ' it reached the table.
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM rescisao_det WHERE id_colaborador = 9801")))
    End Sub

    <Fact>
    Public Sub EventoAdicionalComApostrofoEntraNoCalculo()
        Colaborador(9802, "Iara Premio", "2020-03-10", "3000")
        ' The doubled quote in the SQL literal stores a single apostrophe, so the calculation has
        ' to carry that description into rescisao_det without its own insert failing.
        Exec("DELETE FROM evento WHERE id = 952", "INSERT INTO evento (id, descricao, tipo, tipo_calculo, provento, valor) VALUES (952, 'Prêmio d''Ouro', 'P', 'V', 1, 0)")
        Using d As New Dialogos(DialogResult.OK)
            EventoAdicional(9802, 952, "250,00")
            Using f = Rescisao(9802, New Date(2025, 6, 20))
                f.btCalcular.PerformClick()
                Assert.DoesNotContain(d.Mensagens, Function(m) m.Contains("Problemas"))
                Assert.Equal("Prêmio d'Ouro|250.00", Valor("SELECT CONCAT_WS('|', descricao, valor) FROM rescisao_det WHERE id_colaborador = 9802 AND id_evento = 952"))
                f.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FecharSemEfetivarDesfazEfetivarGrava()
        ' Admitted in November and never on the Férias screen: no ferias_controle row, the proportional period starts at admission.
        Colaborador(9701, "Gil Transacao", "2024-11-05", "1800")
        ' A rescisao row with salario 1.00 exists before calculating, so the test can see whether
        ' the calculation's write survives closing the form.
        Exec("DELETE FROM rescisao WHERE id_colaborador = 9701", "INSERT INTO rescisao (id_colaborador, salario) VALUES (9701, 1.00)")
        Using d As New Dialogos(DialogResult.Yes)
            Dim f = Rescisao(9701, New Date(2025, 5, 12))
            f.btCalcular.PerformClick()
            ' Before Close the recalculated salary, 1800, is already visible.
            Assert.Equal(1800D, CDec(Valor("SELECT salario FROM rescisao WHERE id_colaborador = 9701")))
            f.Close()
            ' Closing without effecting leaves no open transaction (@@in_transaction is 0), brings
            ' back the old salary 1.00 and leaves no detail lines, so every write of the
            ' calculation was undone.
            Assert.Equal(0L, CLng(Valor("SELECT @@in_transaction")))
            Assert.Equal(1D, CDec(Valor("SELECT salario FROM rescisao WHERE id_colaborador = 9701")))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM rescisao_det WHERE id_colaborador = 9701")))

            f = Rescisao(9701, New Date(2025, 5, 12))
            f.btCalcular.PerformClick()
            ' With no ferias_controle row the proportional period starts at admission: 05/11/2024
            ' to 12/05/2025 is six full months plus 7 days, shown as 6,00.
            Assert.Equal("6,00", f.lvDemonstrativo.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Férias Proporcional").SubItems(3).Text)
            f.btEfetivar.PerformClick()
            f.Close()
            ' Effecting before Close keeps the writes: the transaction is ended, the salary stays
            ' 1800 and the detail lines remain.
            Assert.Equal(0L, CLng(Valor("SELECT @@in_transaction")))
            Assert.Equal(1800D, CDec(Valor("SELECT salario FROM rescisao WHERE id_colaborador = 9701")))
            Assert.True(CLng(Valor("SELECT COUNT(*) FROM rescisao_det WHERE id_colaborador = 9701")) > 0)
        End Using
    End Sub

End Class
