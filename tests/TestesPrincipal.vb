''' <summary>The report centre (FrmRelatorio) and the company register (FrmCadastroEmpresa).</summary>
Public Class TestesPrincipal

    ''' <summary>Rows for March and April 2024 in every table the reports read; employee 1 and 2.</summary>
    Private Sub DadosDosRelatorios()
        ' Empties the report tables and inserts rows for 03/2024 and 04/2024. The April rows let
        ' each test check that only the requested period comes back.
        Limpar("colaborador", "evento", "rpa", "folha", "folha_det", "rel_liquidos", "rel_irrf", "rel_encargos_inss", "decimoterceiro", "decimoterceiro_det", "rel_resumo", "rel_pis")
        Exec("INSERT INTO colaborador (id, nome) VALUES (1, 'ANA'), (2, 'BRUNO')",
             "INSERT INTO evento (id, descricao) VALUES (5, 'SALARIO'), (9, 'INSS')",
             "INSERT INTO rpa (ano_mes, nome, data_pagamento) VALUES (202403, 'CARLOS', '2024-03-10'), (202403, 'DORA', '2024-03-05'), (202404, 'CARLOS', '2024-04-10')",
             "INSERT INTO folha (ano_mes, id_colaborador, nome) VALUES (202403, 1, 'ANA'), (202403, 2, 'BRUNO'), (202404, 1, 'ANA')",
             "INSERT INTO folha_det (ano_mes, mes_ano_formatado, id_colaborador, id_evento, descricao, quantidade, valor, tipo) VALUES " &
             "(202403, '03/2024', 1, 5, 'SALARIO', 1, 1000, 'P'), (202403, '03/2024', 1, 9, 'INSS', 1, 80, 'D'), (202403, '03/2024', 2, 5, 'SALARIO', 1, 2000, 'P'), " &
             "(202403, '03/2024', 2, 7, 'BASE', 1, 2000, 'N'), (202404, '04/2024', 1, 5, 'SALARIO', 1, 1000, 'P')",
             "INSERT INTO rel_liquidos (ano_mes, id_colaborador, nome) VALUES (202403, 1, 'ANA'), (202403, 2, 'BRUNO'), (202404, 1, 'ANA')",
             "INSERT INTO rel_irrf (ano_mes, mes_pagamento, id_colaborador, nome, tipo_funcionario) VALUES (202403, '03/2024', 1, 'ANA', 'C'), (202403, '03/2024', 2, 'BRUNO', 'C'), (202404, '04/2024', 1, 'ANA', 'C')",
             "INSERT INTO rel_encargos_inss (ano_mes, id_colaborador, nome, tipo, tipo_funcionario) VALUES (202403, 1, 'ANA', 'Mensal', 'C'), (202403, 2, 'BRUNO', 'Férias', 'C'), " &
             "(202403, 1, 'ANA', '13º - 1ª Parcela', 'C'), (202404, 1, 'ANA', 'Mensal', 'C')",
             "INSERT INTO decimoterceiro (id_colaborador, nome, ano, ano_mes, parcela, dtPagto, valorSalarioReceber, base_fgts, valor_fgts) VALUES " &
             "(1, 'ANA', 2024, 202403, 1, '2024-03-20', 500, 1000, 80), (2, 'BRUNO', 2024, 202403, 1, '2024-03-20', 1000, 2000, 160), (1, 'ANA', 2024, 202404, 2, '2024-04-20', 400, 1000, 80)",
             "INSERT INTO decimoterceiro_det (ano_mes, id_colaborador, id_evento, descricao, quantidade, valor, tipo) VALUES (202403, 1, 700, '13 SALARIO', 1, 500, 'P'), (202404, 1, 705, '13 SALARIO', 1, 400, 'P')",
             "INSERT INTO rel_resumo (ano_mes, mes_ano_formatado, id_evento, descricao, quantidade, valor) VALUES " &
             "(202403, '03/2024', 5, 'SALARIO', 1, 1000), (202403, '03/2024', 5, 'SALARIO', 1, 2000), (202403, '03/2024', 9, 'INSS', 1, 80), (202404, '04/2024', 5, 'SALARIO', 1, 1000)",
             "INSERT INTO rel_pis (id_colaborador, ano_mes, tipo, nome, mes_ano_formatado, base, pis, tipo_funcionario, tipo_descricao) VALUES " &
             "(1, 202403, '1', 'ANA', '03/2024', 1000, 10, 'C', 'Empregados'), (1, 202404, '1', 'ANA', '04/2024', 1000, 10, 'C', 'Empregados')")
    End Sub

    ''' <summary>Opens the report centre, chooses the report and the period and presses Imprimir; returns the report the viewer got.</summary>
    Private Function Imprimir(ByVal frm As FrmRelatorio, ByVal relatorio As Integer, ByVal mesAno As String, Optional ByVal d As Dialogos = Nothing) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        frm.CboRelatorio.SelectedIndex = relatorio
        frm.txtMesAnoInicial.Text = mesAno
        frm.btImprimir.PerformClick()
        ' Lets pending window messages run so the viewer opened by Imprimir is among the owned
        ' forms.
        Application.DoEvents()
        Dim viewer = frm.OwnedForms.OfType(Of Apoio.UI.frmRelatorio).LastOrDefault()
        ' A refused print opens no viewer, so callers receive `Nothing`, which
        ' `RelatorioSemPeriodoOuSemDadosNaoAbre` asserts.
        If viewer Is Nothing Then Return Nothing
        ' The viewer is closed before returning so repeated prints in one test do not pile up
        ' windows; its `cryRpt` is still read afterwards.
        viewer.Close()
        Return viewer.cryRpt
    End Function

    ''' <summary>Presses a search button and picks the row whose code is given in the search window.</summary>
    Private Sub Escolher(ByVal frm As FrmRelatorio, ByVal botao As Button, ByVal codigo As String)
        botao.PerformClick()
        Dim pesquisa = frm.OwnedForms.OfType(Of Apoio.UI.frmPesquisaSimples).Last()
        ' `Val` compares the codes as numbers, so '00001' matches a row listed as '1'. `First`
        ' throws if no row has that code.
        pesquisa.lvResultado.Items.Cast(Of ListViewItem).First(Function(i) Val(i.Text) = Val(codigo)).Selected = True
        pesquisa.btSelecionar.PerformClick()
    End Sub

    ''' <summary>
    ''' Each case gives the combo index, the report file name the viewer must load and the row count
    ''' expected for 03/2024.
    ''' </summary>
    <Theory>
    <InlineData(0, "relatorioResumoRPA.rpt", 2)>
    <InlineData(1, "RelatorioEventosFolha.rpt", 4)>
    <InlineData(2, "RelatorioLiquidoResumo.rpt", 2)>
    <InlineData(3, "RelatorioIRPFResumo.rpt", 2)>
    <InlineData(4, "RelatorioEncargosINSS.rpt", 2)>
    <InlineData(5, "RelatorioFGTS13.rpt", 2)>
    <InlineData(6, "RelatorioFolhaResumo.rpt", 2)>
    <InlineData(7, "RelatorioLiquidoResumo13.rpt", 2)>
    <InlineData(8, "RelatorioExtrato.rpt", 3)>
    <InlineData(9, "RelatorioPIS.rpt", 1)>
    Public Sub CadaRelatorioEntregaAsLinhasDoPeriodo(ByVal relatorio As Integer, ByVal arquivo As String, ByVal linhas As Integer)
        DadosDosRelatorios()
        Using d As New Dialogos, frm As New FrmRelatorio
            frm.Show()
            Dim rpt = Imprimir(frm, relatorio, "032024")
            ' On failure the collected dialog texts are shown, to tell why no report opened.
            Assert.True(rpt IsNot Nothing, String.Join(" | ", d.Mensagens))
            ' Backslashes become slashes so the file-name check works whatever separator the path
            ' uses.
            Assert.EndsWith(arquivo, Replace(rpt.FileName, "\", "/"))
            Dim dados = CType(rpt.DataSource, ADODB.Recordset).Table
            Assert.Equal(linhas, dados.Rows.Count)
            For Each linha As DataRow In dados.Rows
                ' Only the period columns a report actually has are checked, and each must hold
                ' March 2024.
                If dados.Columns.Contains("ano_mes") Then Assert.Equal(202403L, CLng(linha("ano_mes")))
                If dados.Columns.Contains("mes_ano_formatado") Then Assert.Equal("03/2024", linha("mes_ano_formatado"))
                If dados.Columns.Contains("mes_pagamento") Then Assert.Equal("03/2024", linha("mes_pagamento"))
            Next
            Assert.True(rpt.Subreports("relatorioCabecalhoPadrao.rpt").DataSource IsNot Nothing)
        End Using
    End Sub

    <Fact>
    Public Sub RelatoriosSeguemOsFiltrosEscolhidos()
        DadosDosRelatorios()
        Using d As New Dialogos, frm As New FrmRelatorio
            frm.Show()
            ' Encargos INSS of the first 13th instalment, then the 13th-salary statement.
            frm.CboRelatorio.SelectedIndex = 4
            Assert.True(frm.cboTipoINSS.Visible)
            frm.cboTipoINSS.SelectedIndex = 1
            Dim rpt = Imprimir(frm, 4, "032024")
            Assert.Equal("13º - 1ª Parcela", CType(rpt.DataSource, ADODB.Recordset).Table.Rows.Cast(Of DataRow).Single()("tipo"))
            ' The extract hides the INSS filter. Its type 1 keeps only the March 13th-salary event
            ' 700 and passes '13º Salário' as `pTipo`.
            frm.CboRelatorio.SelectedIndex = 8
            Assert.False(frm.cboTipoINSS.Visible)
            frm.cboTipoExtrato.SelectedIndex = 1
            rpt = Imprimir(frm, 8, "032024")
            Assert.Equal(700L, CLng(CType(rpt.DataSource, ADODB.Recordset).Table.Rows.Cast(Of DataRow).Single()("id_evento")))
            Assert.Equal("13º Salário", rpt.Parametros("pTipo"))
            ' The employee and event picked in the searches narrow the payroll events.
            Escolher(frm, frm.btPesquisaColaborador, "00001")
            Escolher(frm, frm.btPesquisaEvento, "9")
            Assert.Equal("ANA", frm.txtColaborador.Text)
            Assert.Equal("INSS", frm.txtEvento.Text)
            rpt = Imprimir(frm, 1, "032024")
            Assert.Equal(80D, CDec(CType(rpt.DataSource, ADODB.Recordset).Table.Rows.Cast(Of DataRow).Single()("valor")))
            ' With only the employee filter left, ANA's March rows are SALARIO 1000 and INSS 80,
            ' so two rows.
            frm.btLimparEvento.PerformClick()
            Assert.Equal(2, CType(Imprimir(frm, 1, "032024").DataSource, ADODB.Recordset).Table.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RelatorioSemPeriodoOuSemDadosNaoAbre()
        DadosDosRelatorios()
        Using d As New Dialogos, frm As New FrmRelatorio
            frm.Show()
            Assert.Null(Imprimir(frm, 2, ""))
            Assert.Null(Imprimir(frm, 2, "012020"))
            Assert.Equal(2, d.Mensagens.Count)
            Assert.Contains("período", d.Mensagens(0))
            Assert.Contains("Não existe informações", d.Mensagens(1))
        End Using
    End Sub

    <Fact>
    Public Sub CadastroEmpresaSalvaCarregaAlteraEExclui()
        Limpar("empresa")
        Using d As New Dialogos, frm As New FrmCadastroEmpresa
            frm.Show()
            frm.btSalvar.PerformClick()
            Assert.Contains("Razão Social obrigatório", d.Mensagens.Last())
            frm.txtRazaoSocial.Text = "COOPERATIVA TESTE"
            frm.txtCNPJ.Text = "12345678000195"
            frm.txtNatJuridica.Text = "214-3"
            ' '0,5' is read with a decimal comma and stored as 0.5.
            frm.txtFAP.Text = "0,5"
            ' The digits are read as day, month and year, stored as 1 March 2024 and shown back as
            ' '01/03/2024'.
            frm.txtDataInclusao.Text = "01032024"
            frm.chkPequenoPorte.Checked = True
            frm.txtCEP.Text = "01001000"
            frm.btSalvar.PerformClick()
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM empresa")))
            Assert.Equal("12.345.678/0001-95", Valor("SELECT cnpj_formatado FROM empresa WHERE cnpj = '12345678000195'"))
            Assert.Equal(0.5D, CDec(Valor("SELECT fap FROM empresa")))
            Assert.Equal(#3/1/2024#, CDate(Valor("SELECT data_inclusao FROM empresa")))
            Dim id As Integer = CInt(Valor("SELECT id FROM empresa"))

            frm.btNovo.PerformClick()
            Assert.Equal("", frm.txtRazaoSocial.Text)
            frm.Localizar(id)
            Assert.Equal("COOPERATIVA TESTE", frm.txtRazaoSocial.Text)
            Assert.Equal("12345678000195", frm.txtCNPJ.Text)
            Assert.True(frm.chkPequenoPorte.Checked)
            Assert.False(frm.chkConstrutora.Checked)
            Assert.Equal("01/03/2024", frm.txtDataInclusao.Text)

            frm.txtMunicipio.Text = "SAO PAULO"
            frm.btSalvar.PerformClick()
            ' Saving a loaded company updates it, so there is still one row.
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM empresa")))
            Assert.Equal("SAO PAULO", Valor("SELECT descricao_municipio FROM empresa"))
            ' The CEP stays stored as bare digits.
            Assert.Equal("01001000", Valor("SELECT cep FROM empresa"))

            frm.btExcluir.PerformClick()
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM empresa")))
            Assert.Equal("", frm.txtCodigoPrincipal.Text)
        End Using
    End Sub

End Class
