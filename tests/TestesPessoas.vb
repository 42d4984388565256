''' <summary>The people screens: employees (frmCadastroColaborador), third parties (FrmCadastroTerceiro) and autônomos (FrmCadastroAutonomos).</summary>
Public Class TestesPessoas

    Private Sub Tabelas()
        Limpar("colaborador", "colaborador_filho", "colaborador_convenio", "colaborador_transporte", "colaborador_pensao",
               "colaborador_agente_nocivo", "colaborador_evento", "terceiro", "terceiro_filho", "terceiro_convenio", "terceiro_agente_nocivo",
               "autonomo", "autonomo_filho", "autonomo_agente_nocivo", "eventosEsocial", "bsmunicipio", "categoria", "evento", "transporte",
               "tipo_dependente", "cbo", "agentenocivo", "tipo_autonomo", "horario")
        Exec("INSERT INTO bsmunicipio VALUES (3550308, 'São Paulo', 35), (3509502, 'Campinas', 35), (3304557, 'Rio de Janeiro', 33)",
             "INSERT INTO categoria VALUES (1, 'Empregado'), (701, 'Contribuinte individual')",
             "INSERT INTO evento (id, descricao, tipo, tipo_calculo, valor, provento) VALUES (50, 'Hora extra 50%', 'P', 'V', 10, 1)",
             "INSERT INTO transporte VALUES (1, 'Ônibus', 4.5)", "INSERT INTO tipo_dependente VALUES (3, 'Filho(a)')",
             "INSERT INTO cbo VALUES (10, 'Analista', '212405')", "INSERT INTO agentenocivo VALUES (7, '01.01.001', 'Ruído')",
             "INSERT INTO tipo_autonomo VALUES (2, 'Pedreiro')", "INSERT INTO horario VALUES (4, 'Comercial', '08:00', '12:00', '13:00', '17:00')")
    End Sub

    ''' <summary>Picks the first row the open search window lists for the text.</summary>
    Private Sub EscolherNaPesquisa(ByVal texto As String)
        Dim p As Apoio.UI.frmPesquisaSimples = Application.OpenForms.OfType(Of Apoio.UI.frmPesquisaSimples)().Single()
        p.txtFiltro.Text = texto
        p.btPesquisar.PerformClick()
        p.lvResultado.Items(0).Selected = True
        p.btSelecionar.PerformClick()
    End Sub

    ''' <summary>A dependant typed into the Dependentes tab and added to the list.</summary>
    Private Sub AdicionarFilho(ByVal f As Form, ByVal nome As String)
        Dim c = Function(n As String) CObj(modCadastroPessoa.Controle(f, n))
        c("TabControl1").SelectedTab = c("Dependentes")
        c("txtNomeFilho").Text = nome
        c("txtDataNasctoFilho").Value = New Date(2015, 5, 10)
        c("txtCpfFilho").Text = "11144477735"
        c("txtSexoFilho").SelectedIndex = 1
        c("cmbEstadoFilho").SelectedValue = 35
        c("cmbMunicipioFilho").SelectedValue = 3509502
        CallByName(f, "LocalizarTipoDependente", CallType.Method, 3.0)
        c("cmbDepIRRF").SelectedIndex = 0
        c("btAddFilho").PerformClick()
    End Sub

    Private Function Colaborador() As frmCadastroColaborador
        Dim f As New frmCadastroColaborador
        f.Show()
        f.txtCodigo.Text = "123"
        f.txtNome.Text = "Maria da Silva"
        f.txtCPF.Text = "52998224725"
        f.rbFeminino.Checked = True
        f.txtDataAdmissao.Value = New Date(2024, 3, 1)
        f.txtSalario.Text = "2.500,50"
        f.LocalizarCBO(10)
        f.cmbCategoria.SelectedValue = 1
        f.cboEstadoColaborador.SelectedValue = 35
        f.cboMunicipioColaborador.SelectedValue = 3550308
        f.txtDescrLogradouro.Text = "Rua A"
        AdicionarFilho(f, "João da Silva")
        f.TabControl1.SelectedTab = f.ConvenioMedico
        f.txtNomeConvenio.Text = "Maria da Silva"
        f.cmbParentesco.SelectedIndex = 0
        f.txtValorAnualConvenio.Text = "1200"
        f.btAdicionarConvenio.PerformClick()
        f.TabControl1.SelectedTab = f.Transporte
        f.LocalizarTransporte(1)
        f.btIncluirTransporte.PerformClick()
        f.TabControl1.SelectedTab = f.idPensao
        f.txtBeneficiario.Text = "Ana Souza"
        f.TextBox6.Text = "20"
        f.chkSalario.Checked = True
        f.btAddBeneficiario.PerformClick()
        f.txtBeneficiario.Text = "Pedro Souza"
        f.TextBox6.Text = "10"
        f.btAddBeneficiario.PerformClick()
        f.LocalizarAgente(7)
        f.txtDescricao.Text = "Operador"
        Return f
    End Function

    <Fact>
    Public Sub ColaboradorSalvoVoltaPorCodigoEPesquisaMudaESaiDaBase()
        Tabelas()
        Using d As New Dialogos(DialogResult.Yes), f = Colaborador()
            f.btSalvar.PerformClick()
            Assert.Equal("00123", f.txtCodigoPrincipal.Text)
            Assert.Equal("Maria da Silva", Valor("SELECT nome FROM colaborador WHERE id = 123"))
            Assert.Equal(2500.5D, CDec(Valor("SELECT salario_base FROM colaborador WHERE id = 123")))
            Assert.Equal("F", Valor("SELECT sexo FROM colaborador WHERE id = 123"))
            Assert.Equal("São Paulo", Valor("SELECT descricao_municipio FROM colaborador WHERE id = 123"))
            Assert.Equal(3, CInt(Valor("SELECT tpDep FROM colaborador_filho WHERE id_colaborador = 123")))
            Assert.Equal(3509502, CInt(Valor("SELECT id_municipio FROM colaborador_filho WHERE id_colaborador = 123")))
            Assert.Equal("S", Valor("SELECT depIrrf FROM colaborador_filho WHERE id_colaborador = 123"))
            Assert.Equal(1200D, CDec(Valor("SELECT valor FROM colaborador_convenio WHERE id_colaborador = 123")))
            Assert.Equal(1, CInt(Valor("SELECT id_transporte FROM colaborador_transporte WHERE id_colaborador = 123")))
            Assert.Equal(30.0, CDbl(Valor("SELECT SUM(percentual) FROM colaborador_pensao WHERE id_colaborador = 123")))
            Assert.Equal("01.01.001", Valor("SELECT codAgNoc FROM colaborador_agente_nocivo WHERE id_colaborador = 123"))

            f.TabControl1.SelectedTab = f.Especificacao
            f.LocalizarEvento(50)
            f.txtQuantEvento.Text = "2"
            f.btAddEvento.PerformClick()
            Assert.Equal(10D, CDec(Valor("SELECT valor FROM colaborador_evento WHERE id_colaborador = 123 AND id_evento = 50 AND fixo = 1")))
            Assert.Single(f.lv.Items)
        End Using

        Using d As New Dialogos(DialogResult.Yes), f As New frmCadastroColaborador
            f.Show()
            f.Localizar(123)
            Assert.Equal("Maria da Silva", f.txtNome.Text)
            Assert.Equal("2.500,50", f.txtSalario.Text)
            Assert.True(f.rbFeminino.Checked)
            Assert.Equal("212405", f.txtNumeroCbo.Text)
            Assert.Equal("São Paulo", f.cboMunicipioColaborador.Text)
            Assert.Equal("João da Silva", f.lvFilho.Items(0).SubItems(1).Text)
            Assert.Equal(2, f.lvBeneficiario.Items.Count)
            Assert.Equal("1.200,00", f.txtTotalTitular.Text)
            Assert.Equal("Ruído", f.txtAgente.Text)
            Assert.Single(f.lv.Items)

            f.TabControl1.SelectedTab = f.Dependentes
            f.lvFilho.Items(0).Selected = True
            f.btEditar.PerformClick()
            Assert.Equal("Campinas", f.cmbMunicipioFilho.Text)
            f.txtNomeFilho.Text = "João Souza"
            f.btAddFilho.PerformClick()
            f.txtNome.Text = "Maria Souza"
            f.btSalvar.PerformClick()
            Assert.Equal("Maria Souza", Valor("SELECT nome FROM colaborador WHERE id = 123"))
            Assert.Equal("João Souza", Valor("SELECT nome FROM colaborador_filho WHERE id_colaborador = 123"))

            f.btPesquisar.PerformClick()
            EscolherNaPesquisa("Souza")
            Assert.Equal("00123", f.txtCodigoPrincipal.Text)

            f.btExcluir.PerformClick()
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador WHERE id = 123")))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador_filho WHERE id_colaborador = 123")))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador_evento WHERE id_colaborador = 123")))
            Assert.Equal("", f.txtCodigoPrincipal.Text)
        End Using
    End Sub

End Class
