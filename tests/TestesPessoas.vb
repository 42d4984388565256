''' <summary>The people screens: employees (frmCadastroColaborador), third parties (FrmCadastroTerceiro) and autônomos (FrmCadastroAutonomos).</summary>
Public Class TestesPessoas

    Private Sub Tabelas()
        ' Employee ids that the tests in this class save. The text is spliced straight into each
        ' `IN` clause below.
        Const pessoas As String = "(5, 40, 41, 42, 123)"
        ' The child tables of `colaborador` are emptied before the `colaborador` rows themselves.
        ' This way no dependant, agreement, transport, pension, agent or event row from an earlier
        ' run survives.
        For Each t In {"colaborador_filho", "colaborador_convenio", "colaborador_transporte", "colaborador_pensao", "colaborador_agente_nocivo", "colaborador_evento"}
            Exec("DELETE FROM " & t & " WHERE id_colaborador IN " & pessoas)
        Next
        ' `eventosEsocial.identificador` is compared as text, so the same ids are quoted here.
        ' Sectors are removed through their department, because they are inserted under department
        ' 8.
        Exec("DELETE FROM colaborador WHERE id IN " & pessoas, "DELETE FROM eventosEsocial WHERE identificador IN ('5', '40', '41', '42', '123')",
             "DELETE FROM terceiro WHERE id = 77", "DELETE FROM terceiro_filho WHERE id_terceiro = 77", "DELETE FROM terceiro_convenio WHERE id_terceiro = 77",
             "DELETE FROM terceiro_agente_nocivo WHERE id_terceiro = 77", "DELETE FROM autonomo WHERE id = 9", "DELETE FROM autonomo_filho WHERE id_autonomo = 9",
             "DELETE FROM autonomo_agente_nocivo WHERE id_autonomo = 9", "DELETE FROM bsmunicipio WHERE codIBGE_Estado IN (33, 35)",
             "DELETE FROM categoria WHERE id IN (1, 701)", "DELETE FROM evento WHERE id = 50", "DELETE FROM transporte WHERE id = 1",
             "DELETE FROM tipo_dependente WHERE id = 3", "DELETE FROM cbo WHERE id = 10", "DELETE FROM agentenocivo WHERE id = 7",
             "DELETE FROM tipo_autonomo WHERE id = 2", "DELETE FROM horario WHERE id = 4", "DELETE FROM departamento WHERE id = 8",
             "DELETE FROM setor WHERE id_departamento = 8")
        ' Lookup rows the tests pick by id. State 35 gets two municipalities and state 33 gets
        ' one, which `MunicipiosSeguemOEstado` counts on. Sector 7 repeats 'Vendas Pessoas' as its
        ' department description, and both searches in `Colaborador` use that same text.
        Exec("INSERT INTO bsmunicipio (codIBGE, nome, codIBGE_Estado) VALUES (3550308, 'São Paulo', 35), (3509502, 'Campinas', 35), (3304557, 'Rio de Janeiro', 33)",
             "INSERT INTO categoria (id, descricao, idSefip) VALUES (1, 'Empregado', 1), (701, 'Contribuinte individual', 13)",
             "INSERT INTO evento (id, descricao, tipo, tipo_calculo, valor, provento) VALUES (50, 'Hora extra 50%', 'P', 'V', 10, 1)",
             "INSERT INTO transporte (id, descricao, tarifa) VALUES (1, 'Ônibus', 4.5)", "INSERT INTO tipo_dependente (id, descricao) VALUES (3, 'Filho(a)')",
             "INSERT INTO cbo (id, descricao, cbo) VALUES (10, 'Analista', '212405')", "INSERT INTO agentenocivo (id, codigo, descricao) VALUES (7, '01.01.001', 'Ruído')",
             "INSERT INTO tipo_autonomo (id, descricao) VALUES (2, 'Pedreiro')", "INSERT INTO horario (id, descricao, hora1, hora2, hora3, hora4) VALUES (4, 'Comercial', '08:00', '12:00', '13:00', '17:00')",
             "INSERT INTO departamento (id, descricao) VALUES (8, 'Vendas Pessoas')",
             "INSERT INTO setor (id_setor, id_departamento, descricao, descricao_departamento) VALUES (7, 8, 'Montagem', 'Vendas Pessoas')")
    End Sub

    ''' <summary>Picks the first row the open search window lists for the text.</summary>
    Private Sub EscolherNaPesquisa(ByVal texto As String)
        ' `Single` throws when no search window, or more than one, is open. So each call must
        ' follow exactly one click that opens a search.
        Dim p As Apoio.UI.frmPesquisaSimples = Application.OpenForms.OfType(Of Apoio.UI.frmPesquisaSimples)().Single()
        p.txtFiltro.Text = texto
        p.btPesquisar.PerformClick()
        ' The first listed row is taken without checking the count. An empty result throws, so the
        ' filter text must be specific enough to find the wanted record.
        p.lvResultado.Items(0).Selected = True
        p.btSelecionar.PerformClick()
    End Sub

    ''' <summary>A dependant typed into the Dependentes tab and added to the list.</summary>
    Private Sub AdicionarFilho(ByVal f As Form, ByVal nome As String)
        ' The control is returned as `Object`, so `Text`, `Value`, `SelectedValue` and
        ' `PerformClick` bind late. This lets one helper fill the same named controls on the
        ' employee, third-party and autônomo forms.
        Dim c = Function(n As String) CObj(modCadastroPessoa.Controle(f, n))
        c("TabControl1").SelectedTab = c("Dependentes")
        c("txtNomeFilho").Text = nome
        c("txtDataNasctoFilho").Value = New Date(2015, 5, 10)
        c("txtCpfFilho").Text = "11144477735"
        c("txtSexoFilho").SelectedIndex = 1
        ' The state is set before the municipality because the municipality list follows the
        ' chosen state. Campinas (3509502) is only present after state 35 is selected.
        c("cmbEstadoFilho").SelectedValue = 35
        c("cmbMunicipioFilho").SelectedValue = 3509502
        ' The method is called by name so it works on any of the three forms. The argument 3.0 is
        ' the `tipo_dependente` row inserted in `Tabelas`, and the employee test expects `tpDep`
        ' 3.
        CallByName(f, "LocalizarTipoDependente", CallType.Method, 3.0)
        ' The employee test expects index 0 here to be stored as `depIrrf` 'S'.
        c("cmbDepIRRF").SelectedIndex = 0
        c("btAddFilho").PerformClick()
    End Sub

    ''' <summary>
    ''' Builds a filled but unsaved employee form for id 123. It covers the dependant, medical
    ''' agreement, transport, two pension beneficiaries, harmful agent, department and sector. The
    ''' caller disposes the returned form.
    ''' </summary>
    Private Function Colaborador() As frmCadastroColaborador
        Dim f As New frmCadastroColaborador
        f.Show()
        f.txtCodigo.Text = "123"
        f.txtNome.Text = "Maria da Silva"
        f.txtCPF.Text = "52998224725"
        f.rbFeminino.Checked = True
        f.txtDataAdmissao.Value = New Date(2024, 3, 1)
        ' The salary is typed in Brazilian format. The test expects it stored as 2500.5 and shown
        ' again as '2.500,50' after reload.
        f.txtSalario.Text = "2.500,50"
        ' CBO row 10 carries the code '212405', which the reloaded form must show.
        f.LocalizarCBO(10)
        f.cmbCategoria.SelectedValue = 1
        f.cboEstadoColaborador.SelectedValue = 35
        f.cboMunicipioColaborador.SelectedValue = 3550308
        f.txtDescrLogradouro.Text = "Rua A"
        AdicionarFilho(f, "João da Silva")
        f.TabControl1.SelectedTab = f.ConvenioMedico
        f.txtNomeConvenio.Text = "Maria da Silva"
        f.cmbParentesco.SelectedIndex = 0
        ' The 1200 entered here comes back as `valor` 1200 and as the total '1.200,00' on reload.
        f.txtValorAnualConvenio.Text = "1200"
        f.btAdicionarConvenio.PerformClick()
        f.TabControl1.SelectedTab = f.Transporte
        f.LocalizarTransporte(1)
        f.btIncluirTransporte.PerformClick()
        f.TabControl1.SelectedTab = f.idPensao
        ' First beneficiary at 20 percent. The second, added below with 10, reuses the sex and
        ' salary-basis choices still set on the tab, so the pension rows sum to 30.
        f.txtBeneficiario.Text = "Ana Souza"
        f.cboSexoBeneciario.SelectedIndex = 1
        f.TextBox6.Text = "20"
        f.chkSalario.Checked = True
        f.btAddBeneficiario.PerformClick()
        f.txtBeneficiario.Text = "Pedro Souza"
        f.TextBox6.Text = "10"
        f.btAddBeneficiario.PerformClick()
        ' Agent 7 has code '01.01.001' and description 'Ruído', and both are checked later.
        f.LocalizarAgente(7)
        f.txtDescricao.Text = "Operador"
        f.TabControl1.SelectedTab = f.Especificacao
        ' Each button opens one search window, which `EscolherNaPesquisa` closes by selecting. The
        ' test expects '8 Vendas Pessoas' and '7 Montagem' stored.
        f.btPesDepto.PerformClick()
        EscolherNaPesquisa("Vendas Pessoas")
        f.btPesqSetor.PerformClick()
        EscolherNaPesquisa("Vendas Pessoas")
        Return f
    End Function

    <Fact>
    Public Sub ColaboradorSalvoVoltaPorCodigoEPesquisaMudaESaiDaBase()
        Tabelas()
        ' Both objects are disposed at `End Using`, and the form is built only after the
        ' `Dialogos` instance exists.
        Using d As New Dialogos(DialogResult.Yes), f = Colaborador()
            f.btSalvar.PerformClick()
            ' The saved code is shown padded to five digits, so 123 becomes '00123'.
            Assert.Equal("00123", f.txtCodigoPrincipal.Text)
            Assert.Equal("Maria da Silva", Valor("SELECT nome FROM colaborador WHERE id = 123"))
            Assert.Equal(2500.5D, CDec(Valor("SELECT salario_base FROM colaborador WHERE id = 123")))
            Assert.Equal("F", Valor("SELECT sexo FROM colaborador WHERE id = 123"))
            Assert.Equal("São Paulo", Valor("SELECT descricao_municipio FROM colaborador WHERE id = 123"))
            Assert.Equal("8 Vendas Pessoas", Valor("SELECT CONCAT(id_departamento, ' ', descricao_departamento) FROM colaborador WHERE id = 123"))
            Assert.Equal("7 Montagem", Valor("SELECT CONCAT(id_setor, ' ', descricao_setor) FROM colaborador WHERE id = 123"))
            Assert.Equal(3, CInt(Valor("SELECT tpDep FROM colaborador_filho WHERE id_colaborador = 123")))
            Assert.Equal(3509502, CInt(Valor("SELECT id_municipio FROM colaborador_filho WHERE id_colaborador = 123")))
            Assert.Equal("S", Valor("SELECT depIrrf FROM colaborador_filho WHERE id_colaborador = 123"))
            Assert.Equal(1200D, CDec(Valor("SELECT valor FROM colaborador_convenio WHERE id_colaborador = 123")))
            Assert.Equal(1, CInt(Valor("SELECT id_transporte FROM colaborador_transporte WHERE id_colaborador = 123")))
            ' The two beneficiaries add up to 20 + 10 = 30.
            Assert.Equal(30.0, CDbl(Valor("SELECT SUM(percentual) FROM colaborador_pensao WHERE id_colaborador = 123")))
            Assert.Equal("01.01.001", Valor("SELECT codAgNoc FROM colaborador_agente_nocivo WHERE id_colaborador = 123"))

            f.TabControl1.SelectedTab = f.Especificacao
            ' The event is added to an already saved employee. The test expects its row in
            ' `colaborador_evento` at once, with `fixo` = 1 and `valor` 10, the value of event 50
            ' in `Tabelas`. No further Salvar is pressed and quantity 2 is typed.
            f.LocalizarEvento(50)
            f.txtQuantEvento.Text = "2"
            f.btAddEvento.PerformClick()
            Assert.Equal(10D, CDec(Valor("SELECT valor FROM colaborador_evento WHERE id_colaborador = 123 AND id_evento = 50 AND fixo = 1")))
            Assert.Single(f.lv.Items)
        End Using

        ' A new form instance, so every value asserted next must come from the database, not from
        ' the first form.
        Using d As New Dialogos(DialogResult.Yes), f As New frmCadastroColaborador
            f.Show()
            Enter(f, "123")
            Assert.Equal("Maria da Silva", f.txtNome.Text)
            Assert.Equal("2.500,50", f.txtSalario.Text)
            Assert.True(f.rbFeminino.Checked)
            Assert.Equal("212405", f.txtNumeroCbo.Text)
            Assert.Equal("São Paulo", f.cboMunicipioColaborador.Text)
            Assert.Equal("João da Silva", f.lvFilho.Items(0).SubItems(1).Text)
            Assert.Equal(2, f.lvBeneficiario.Items.Count)
            ' The agreement value of 1200 is shown with a thousands dot and two decimals.
            Assert.Equal("1.200,00", f.txtTotalTitular.Text)
            Assert.Equal("Ruído", f.txtAgente.Text)
            Assert.Single(f.lv.Items)

            f.TabControl1.SelectedTab = f.Dependentes
            ' Selecting the row and pressing Editar loads the dependant back into the fields. The
            ' reloaded municipality Campinas proves it. Pressing Adicionar again then stores the
            ' renamed dependant.
            f.lvFilho.Items(0).Selected = True
            f.btEditar.PerformClick()
            Assert.Equal("Campinas", f.cmbMunicipioFilho.Text)
            f.txtNomeFilho.Text = "João Souza"
            f.btAddFilho.PerformClick()
            f.txtNome.Text = "Maria Souza"
            f.btSalvar.PerformClick()
            Assert.Equal("Maria Souza", Valor("SELECT nome FROM colaborador WHERE id = 123"))
            Assert.Equal("João Souza", Valor("SELECT nome FROM colaborador_filho WHERE id_colaborador = 123"))

            ' The search is filtered by the new name, so it only finds the record if the rename
            ' was saved.
            f.btPesquisar.PerformClick()
            EscolherNaPesquisa("Maria Souza")
            Assert.Equal("00123", f.txtCodigoPrincipal.Text)

            ' Deleting removes the employee together with its dependant and event rows, and clears
            ' the displayed code.
            f.btExcluir.PerformClick()
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador WHERE id = 123")))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador_filho WHERE id_colaborador = 123")))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador_evento WHERE id_colaborador = 123")))
            Assert.Equal("", f.txtCodigoPrincipal.Text)
        End Using
    End Sub

    ''' <summary>Types the code and presses Enter in it, as the user loads a record.</summary>
    Private Sub Enter(ByVal f As Form, ByVal codigo As String)
        modCadastroPessoa.Controle(f, "txtCodigo").Text = codigo
        ' The private `KeyDown` handler is called through reflection with a null sender and an
        ' Enter key. If the handler is renamed, `GetMethod` returns `Nothing` and `Invoke` throws.
        f.GetType().GetMethod("txtCodigo_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub TerceiroSalvoVoltaPorCodigoEPesquisaMudaESaiDaBase()
        Tabelas()
        Using d As New Dialogos(DialogResult.Yes), f As New FrmCadastroTerceiro
            f.Show()
            f.txtCodigo.Text = "77"
            f.txtNome.Text = "José Pereira"
            f.txtCPF.Text = "11144477735"
            ' Value 2 matches the `tipo_autonomo` row 'Pedreiro', which the reloaded combo must
            ' display.
            f.cboTipo.SelectedValue = 2
            ' Category 701 carries `idSefip` 13, which is what `id_categoria_sefip` must hold.
            f.cmbCategoria.SelectedValue = 701
            f.txtPis.Text = "12345678900"
            f.RadioButton1.Checked = True
            f.cboEstadoColaborador.SelectedValue = 33
            f.cboMunicipioColaborador.SelectedValue = 3304557
            AdicionarFilho(f, "Lia Pereira")
            f.TabControl1.SelectedTab = f.ConvenioMedico
            f.txtNomeConvenio.Text = "José Pereira"
            f.cmbParentesco.SelectedIndex = 0
            ' An aggregate agreement is stored as `tipo` 2 and listed as 'Agregado' in the sixth
            ' column.
            f.rbAgregado.Checked = True
            f.btAdicionarConvenio.PerformClick()
            f.LocalizarAgente(7)
            f.btSalvar.PerformClick()
            Assert.Equal(2, CInt(Valor("SELECT tipo_terceiro FROM terceiro WHERE id = 77")))
            Assert.Equal(13, CInt(Valor("SELECT id_categoria_sefip FROM terceiro WHERE id = 77")))
            Assert.Equal("12345678900", Valor("SELECT pis_pasep FROM terceiro WHERE id = 77"))
            Assert.Equal(3304557, CInt(Valor("SELECT id_municipio FROM terceiro WHERE id = 77")))
            Assert.Equal("Lia Pereira", Valor("SELECT nome FROM terceiro_filho WHERE id_terceiro = 77"))
            Assert.Equal(2, CInt(Valor("SELECT tipo FROM terceiro_convenio WHERE id_terceiro = 77")))
            Assert.Equal("01.01.001", Valor("SELECT codAgNoc FROM terceiro_agente_nocivo WHERE id_terceiro = 77"))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE identificador = '77'")))
        End Using

        Using d As New Dialogos(DialogResult.Yes), f As New FrmCadastroTerceiro
            f.Show()
            Enter(f, "77")
            Assert.Equal("José Pereira", f.txtNome.Text)
            Assert.Equal("Pedreiro", f.cboTipo.Text)
            Assert.True(f.RadioButton1.Checked)
            Assert.Equal("Rio de Janeiro", f.cboMunicipioColaborador.Text)
            Assert.Equal("Agregado", f.lvConvenio.Items(0).SubItems(5).Text)
            f.txtNome.Text = "José P. Lima"
            f.btSalvar.PerformClick()
            Assert.Equal("José P. Lima", Valor("SELECT nome FROM terceiro WHERE id = 77"))
            ' Saving again after reload must not duplicate the dependant, so one row remains.
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM terceiro_filho WHERE id_terceiro = 77")))

            ' The form is cleared first, so the record shown afterwards can only have come from
            ' the search.
            f.btNovo.PerformClick()
            f.btPesquisar.PerformClick()
            EscolherNaPesquisa("José P. Lima")
            Assert.Equal("00077", f.txtCodigoPrincipal.Text)
            f.btExcluir.PerformClick()
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM terceiro WHERE id = 77")))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM terceiro_filho WHERE id_terceiro = 77")))
        End Using
    End Sub

    <Fact>
    Public Sub AutonomoSalvoVoltaPorCodigoEPesquisaMudaESaiDaBase()
        Tabelas()
        Using d As New Dialogos(DialogResult.Yes), f As New FrmCadastroAutonomos
            f.Show()
            ' A new autônomo form starts with 220 monthly hours.
            Assert.Equal("220", f.txtHoraMes.Text)
            f.txtCodigo.Text = "9"
            f.txtNome.Text = "Carla Dias"
            f.txtCPF.Text = "12345678909"
            f.chkAtivo.Checked = True
            f.txtAdmissao.Value = New Date(2025, 2, 3)
            f.LocalizarHorario(4)
            ' Schedule 4 runs 08:00 to 12:00 and 13:00 to 17:00, so 4 + 4 hours gives '08:00'.
            Assert.Equal("08:00", f.txtTotalHoras.Text)
            ' Index 0 is expected to be stored as eSocial category 701.
            f.cboCategoria.SelectedIndex = 0
            AdicionarFilho(f, "Bia Dias")
            ' This checkbox is reached through `Controle` by name and cast, not through a form
            ' field.
            CType(modCadastroPessoa.Controle(f, "chkPensao"), CheckBox).Checked = True
            f.btSalvar.PerformClick()
            Assert.Equal(New Date(2025, 2, 3), CDate(Valor("SELECT data_admissao FROM autonomo WHERE id = 9")))
            Assert.Equal(1, CInt(Valor("SELECT ativo FROM autonomo WHERE id = 9")))
            Assert.Equal(701, CInt(Valor("SELECT categoria_esocial FROM autonomo WHERE id = 9")))
            Assert.Equal(4, CInt(Valor("SELECT id_horario FROM autonomo WHERE id = 9")))
            Assert.Equal("Bia Dias", Valor("SELECT nome FROM autonomo_filho WHERE id_autonomo = 9"))
        End Using

        Using d As New Dialogos(DialogResult.Yes), f As New FrmCadastroAutonomos
            f.Show()
            Enter(f, "9")
            Assert.Equal("Carla Dias", f.txtNome.Text)
            Assert.True(f.chkAtivo.Checked)
            Assert.Equal("Comercial", f.txtDescricaoHorario.Text)
            Assert.Single(f.lvFilho.Items)
            f.txtNome.Text = "Carla Dias Lopes"
            f.btSalvar.PerformClick()
            Assert.Equal("Carla Dias Lopes", Valor("SELECT nome FROM autonomo WHERE id = 9"))

            f.btNovo.PerformClick()
            f.btPesquisar.PerformClick()
            EscolherNaPesquisa("Carla Dias Lopes")
            Assert.Equal("Carla Dias Lopes", f.txtNome.Text)
            f.btExcluir.PerformClick()
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM autonomo WHERE id = 9")))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM autonomo_filho WHERE id_autonomo = 9")))
        End Using
    End Sub

    <Fact>
    Public Sub CpfInvalidoECamposObrigatoriosRecusamOCadastro()
        Tabelas()
        Using d As New Dialogos(DialogResult.OK), f As New frmCadastroColaborador
            f.Show()
            f.txtCodigo.Text = "5"
            ' This CPF differs from the accepted 52998224725 only in its last digit.
            f.txtCPF.Text = "52998224724"
            f.btSalvar.PerformClick()
            ' Both texts are expected in the one message from the first refused save.
            Assert.Contains("nome é obrigatório", d.Mensagens.Single())
            Assert.Contains("CPF inválido", d.Mensagens.Single())
            f.txtNome.Text = "Sem Nome"
            ' A nine-digit CPF produces a second message and still nothing is stored.
            f.txtCPF.Text = "529982247"
            f.btSalvar.PerformClick()
            Assert.Contains("CPF inválido", d.Mensagens(1))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM colaborador WHERE id = 5")))
            f.TabControl1.SelectedTab = f.Dependentes
            f.txtNomeFilho.Text = "Filho"
            ' Differs from the dependant CPF accepted elsewhere, 11144477735, only in its last
            ' digit.
            f.txtCpfFilho.Text = "11144477736"
            f.btAddFilho.PerformClick()
            Assert.Empty(f.lvFilho.Items)
        End Using
    End Sub

    <Fact>
    Public Sub EsocialRecebeAdmissaoEAlteracoesDoEmpregado()
        Tabelas()
        Using d As New Dialogos(DialogResult.Yes), f As New frmCadastroColaborador
            f.Show()
            f.txtCodigo.Text = "40"
            f.txtNome.Text = "Rui Alves"
            f.txtCPF.Text = "52998224725"
            f.cmbCategoria.SelectedValue = 1
            f.txtDescrLogradouro.Text = "Rua B"
            f.btSalvar.PerformClick()
            ' The first six characters of `evento` hold the event code.
            Assert.Equal("S-2200", Valor("SELECT LEFT(evento, 6) FROM eventosEsocial WHERE identificador = '40'"))
            Assert.Equal(ModPrincipal.eSocialPendenteEnvio, Valor("SELECT status FROM eventosEsocial WHERE identificador = '40'"))

            f.btSalvar.PerformClick()
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM eventosEsocial WHERE identificador = '40'")))

            f.txtDescrLogradouro.Text = "Rua C"
            f.rbAlteracaoContratual.Checked = True
            f.btSalvar.PerformClick()
            Assert.Equal("S-2200,S-2205,S-2206", Valor("SELECT GROUP_CONCAT(LEFT(evento, 6) ORDER BY id) FROM eventosEsocial WHERE identificador = '40'"))
            Assert.Equal(Date.Today, CDate(Valor("SELECT dtAlteracaoEndereco FROM colaborador WHERE id = 40")))
            Assert.False(f.rbAlteracaoContratual.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub EsocialRecebeTrabalhadorSemVinculoERegistroPreliminar()
        Tabelas()
        Using d As New Dialogos(DialogResult.Yes), f As New frmCadastroColaborador
            f.Show()
            f.txtCodigo.Text = "41"
            f.txtNome.Text = "Diretor"
            f.txtCPF.Text = "52998224725"
            f.cmbCategoria.SelectedValue = 701
            Assert.False(f.GroupBox17.Enabled)
            f.btSalvar.PerformClick()
            f.rbAlteracaoContratual.Checked = True
            f.btSalvar.PerformClick()
            Assert.Equal(1, CInt(Valor("SELECT ColaboradorSemVinculo FROM colaborador WHERE id = 41")))

            f.btNovo.PerformClick()
            f.txtCodigo.Text = "42"
            f.txtNome.Text = "Prelim"
            f.txtCPF.Text = "11144477735"
            f.rbCadastroPreliminarSim.Checked = True
            f.btSalvar.PerformClick()
            Assert.Equal("41 S-2300,41 S-2306,42 S-2190", Valor("SELECT GROUP_CONCAT(identificador, ' ', LEFT(evento, 6) ORDER BY id) FROM eventosEsocial WHERE identificador IN ('41', '42')"))
        End Using
    End Sub

    <Fact>
    Public Sub MunicipiosSeguemOEstado()
        Tabelas()
        Using f As New frmCadastroColaborador
            f.Show()
            ' A lambda, so each call reads the combo's current items after the state change.
            Dim nomes = Function() f.cboMunicipioColaborador.Items.Cast(Of DataRowView)().Select(Function(r) r("descricao").ToString()).ToArray()
            f.cboEstadoColaborador.SelectedValue = 35
            Assert.Equal({"Campinas", "São Paulo"}, nomes())
            f.cboEstadoColaborador.SelectedValue = 33
            Assert.Equal({"Rio de Janeiro"}, nomes())
            f.cboEstadoColaborador.SelectedIndex = -1
            Assert.Empty(f.cboMunicipioColaborador.Items)
        End Using
    End Sub

End Class
