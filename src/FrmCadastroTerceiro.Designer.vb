Partial Class FrmCadastroTerceiro
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Pessoal = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCodigo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDataNascto = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.rbMasculino = New System.Windows.Forms.RadioButton
        Me.rbFeminino = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbEstadoCivil = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.cboTipo = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCPF = New System.Windows.Forms.MaskedTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRG = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtOrgao = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cboUF_RG = New System.Windows.Forms.ComboBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.txtDataEmissaoRG = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtCodigoNacionalidade = New System.Windows.Forms.TextBox
        Me.btPesqNacionalidade = New System.Windows.Forms.Button
        Me.btLimparNacionalidade = New System.Windows.Forms.Button
        Me.txtDescrNacionalidade = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtAnoChegada = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.cmbRaca = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbDeficiencia = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmbGrau = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtCNH = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtCategoria = New System.Windows.Forms.TextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.txtDataEmissao = New System.Windows.Forms.DateTimePicker
        Me.Label64 = New System.Windows.Forms.Label
        Me.txtDataVencimento = New System.Windows.Forms.DateTimePicker
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtIdSefip = New System.Windows.Forms.TextBox
        Me.BtPesquisarSefip = New System.Windows.Forms.Button
        Me.btLimparSefip = New System.Windows.Forms.Button
        Me.txtSefip = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label99 = New System.Windows.Forms.Label
        Me.cboBanco = New System.Windows.Forms.ComboBox
        Me.Label98 = New System.Windows.Forms.Label
        Me.txtAgencia = New System.Windows.Forms.TextBox
        Me.txtConta = New System.Windows.Forms.TextBox
        Me.rbContaCorrente = New System.Windows.Forms.RadioButton
        Me.rbPoupanca = New System.Windows.Forms.RadioButton
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.txtPis = New System.Windows.Forms.MaskedTextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtDataPis = New System.Windows.Forms.DateTimePicker
        Me.Label37 = New System.Windows.Forms.Label
        Me.cboBancoPis = New System.Windows.Forms.ComboBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.cboOutrosVinculos = New System.Windows.Forms.ComboBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.txtNumeroTitulo = New System.Windows.Forms.TextBox
        Me.Label101 = New System.Windows.Forms.Label
        Me.txtZonaTitulo = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtSecaoTitulo = New System.Windows.Forms.TextBox
        Me.Profissional = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCartTrabalho = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtSerie = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDataAdmissao = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtDataDemissao = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtCodigoCBO = New System.Windows.Forms.TextBox
        Me.btPesqCBO = New System.Windows.Forms.Button
        Me.btLimparCBO = New System.Windows.Forms.Button
        Me.txtDescrCBO = New System.Windows.Forms.TextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.txtNumeroCbo = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtSalario = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtHoraSemana = New System.Windows.Forms.TextBox
        Me.rbCalculoHora = New System.Windows.Forms.RadioButton
        Me.rbCalculoDia = New System.Windows.Forms.RadioButton
        Me.Label71 = New System.Windows.Forms.Label
        Me.cboTempoParcial = New System.Windows.Forms.ComboBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.cboUnidadePagamento = New System.Windows.Forms.ComboBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.cboCentroCusto = New System.Windows.Forms.ComboBox
        Me.Complementar = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.txtIdTipoLogradouro = New System.Windows.Forms.TextBox
        Me.btPesquisaTipoLogradouro = New System.Windows.Forms.Button
        Me.btLimparTipoLogradouro = New System.Windows.Forms.Button
        Me.txtTipoLogradouro = New System.Windows.Forms.TextBox
        Me.txtDescricaoTipoLogradouro = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtDescrLogradouro = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtNumero = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.txtComplemento = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtBairro = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtCEP = New System.Windows.Forms.MaskedTextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.cboEstadoColaborador = New System.Windows.Forms.ComboBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.cboMunicipioColaborador = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtNomePai = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtDataNasctoPai = New System.Windows.Forms.DateTimePicker
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtCPFPai = New System.Windows.Forms.MaskedTextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtRGPai = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtNomeMae = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtDataNasctoMae = New System.Windows.Forms.DateTimePicker
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtCPFMae = New System.Windows.Forms.MaskedTextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtRGMae = New System.Windows.Forms.TextBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.txtConjuge = New System.Windows.Forms.TextBox
        Me.txtConjugeCPF = New System.Windows.Forms.MaskedTextBox
        Me.Dependentes = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNomeFilho = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtDataNasctoFilho = New System.Windows.Forms.DateTimePicker
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtCpfFilho = New System.Windows.Forms.MaskedTextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtSexoFilho = New System.Windows.Forms.ComboBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.cmbCreche = New System.Windows.Forms.ComboBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtIdNacionalidadeFilho = New System.Windows.Forms.TextBox
        Me.btnPesquisarNacionalidadeFilho = New System.Windows.Forms.Button
        Me.btnExcluirNacionalidadeFilho = New System.Windows.Forms.Button
        Me.txtNacionalidadeFilho = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkDeficiente = New System.Windows.Forms.CheckBox
        Me.cmbDeficienteFilho = New System.Windows.Forms.ComboBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.cmbEstadoFilho = New System.Windows.Forms.ComboBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.cmbMunicipioFilho = New System.Windows.Forms.ComboBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkPensao = New System.Windows.Forms.CheckBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtPensao = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIdTipoDependente = New System.Windows.Forms.TextBox
        Me.btPesquisarTipoDependente = New System.Windows.Forms.Button
        Me.txtLimparTipoDependente = New System.Windows.Forms.Button
        Me.txtTipoDependente = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmbDepIRRF = New System.Windows.Forms.ComboBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.cmbDepSF = New System.Windows.Forms.ComboBox
        Me.btAddFilho = New System.Windows.Forms.Button
        Me.btDelFilho = New System.Windows.Forms.Button
        Me.btEditar = New System.Windows.Forms.Button
        Me.txtCodigoFilho = New System.Windows.Forms.TextBox
        Me.lvFilho = New System.Windows.Forms.ListView
        Me.codigo = New System.Windows.Forms.ColumnHeader
        Me.nome = New System.Windows.Forms.ColumnHeader
        Me.cpf = New System.Windows.Forms.ColumnHeader
        Me.nascimento = New System.Windows.Forms.ColumnHeader
        Me.pensao = New System.Windows.Forms.ColumnHeader
        Me.valorPensao = New System.Windows.Forms.ColumnHeader
        Me.sexo = New System.Windows.Forms.ColumnHeader
        Me.creche = New System.Windows.Forms.ColumnHeader
        Me.Nacionalidade = New System.Windows.Forms.ColumnHeader
        Me.deficiente = New System.Windows.Forms.ColumnHeader
        Me.tipoDeficiente = New System.Windows.Forms.ColumnHeader
        Me.estado = New System.Windows.Forms.ColumnHeader
        Me.municipio = New System.Windows.Forms.ColumnHeader
        Me.tipoDependente = New System.Windows.Forms.ColumnHeader
        Me.depIrrf = New System.Windows.Forms.ColumnHeader
        Me.depSF = New System.Windows.Forms.ColumnHeader
        Me.Especificacao = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtCodigoDepto = New System.Windows.Forms.TextBox
        Me.btPesDepto = New System.Windows.Forms.Button
        Me.btLimparDepto = New System.Windows.Forms.Button
        Me.txtDescrDepto = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtCodigoSetor = New System.Windows.Forms.TextBox
        Me.btPesqSetor = New System.Windows.Forms.Button
        Me.btLimparSetor = New System.Windows.Forms.Button
        Me.txtDescrSetor = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtCodigoSecao = New System.Windows.Forms.TextBox
        Me.btPesqSecao = New System.Windows.Forms.Button
        Me.btLimparSecao = New System.Windows.Forms.Button
        Me.txtDescrSecao = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtCodigoSindicato = New System.Windows.Forms.TextBox
        Me.btPesqSindicato = New System.Windows.Forms.Button
        Me.btLimparSindicato = New System.Windows.Forms.Button
        Me.txtDescrSindicato = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtCodigoContrato = New System.Windows.Forms.TextBox
        Me.btPesqContrato = New System.Windows.Forms.Button
        Me.btLimparContrato = New System.Windows.Forms.Button
        Me.txtDescrContrato = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtCodigoUnidNegocio = New System.Windows.Forms.TextBox
        Me.btPesqUnidNegocio = New System.Windows.Forms.Button
        Me.btLimparUnidNegocio = New System.Windows.Forms.Button
        Me.txtDescrUnidNegocio = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.txtIdTipoAdmissao = New System.Windows.Forms.TextBox
        Me.btTipoAdmissao = New System.Windows.Forms.Button
        Me.btLimpaTipoAdmissao = New System.Windows.Forms.Button
        Me.txtTipoAdmissao = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.txtIdRegimeJornada = New System.Windows.Forms.TextBox
        Me.btPesquisaRegimeJornada = New System.Windows.Forms.Button
        Me.btLimpaRegimeJornada = New System.Windows.Forms.Button
        Me.txtRegimeJornada = New System.Windows.Forms.TextBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtIdTipoJornada = New System.Windows.Forms.TextBox
        Me.btPesquisaTipoJornada = New System.Windows.Forms.Button
        Me.btLimparTipoJornada = New System.Windows.Forms.Button
        Me.txtTipoJornada = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.cmbCategoria = New System.Windows.Forms.ComboBox
        Me.Agente = New System.Windows.Forms.TabPage
        Me.Label73 = New System.Windows.Forms.Label
        Me.dtInicio = New System.Windows.Forms.DateTimePicker
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtDescricao = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.txtIdCodAgente = New System.Windows.Forms.TextBox
        Me.btPesquisaAgente = New System.Windows.Forms.Button
        Me.btLimparAgente = New System.Windows.Forms.Button
        Me.txtAgente = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.txtDescricaoAgente = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.cmbUtilizEPC = New System.Windows.Forms.ComboBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.cmdEficEPC = New System.Windows.Forms.ComboBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.cmbUtilizarEPI = New System.Windows.Forms.ComboBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtCpfResponsavel = New System.Windows.Forms.MaskedTextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.cmdIdOC = New System.Windows.Forms.ComboBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.txtNumeroOC = New System.Windows.Forms.TextBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.cmdEstadoOC = New System.Windows.Forms.ComboBox
        Me.ConvenioMedico = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.txtNomeConvenio = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.txtDataNascimentoConvenio = New System.Windows.Forms.DateTimePicker
        Me.Label93 = New System.Windows.Forms.Label
        Me.txtCpfDependenteConvenio = New System.Windows.Forms.MaskedTextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.cmbParentesco = New System.Windows.Forms.ComboBox
        Me.rbConvenio = New System.Windows.Forms.RadioButton
        Me.rbAgregado = New System.Windows.Forms.RadioButton
        Me.btAdicionarConvenio = New System.Windows.Forms.Button
        Me.btRemoverConvenio = New System.Windows.Forms.Button
        Me.lvConvenio = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.txtCodigoConvenio = New System.Windows.Forms.TextBox
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip
        Me.btNovo = New System.Windows.Forms.ToolStripButton
        Me.btSalvar = New System.Windows.Forms.ToolStripButton
        Me.btExcluir = New System.Windows.Forms.ToolStripButton
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator
        Me.btPesquisar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btFechar = New System.Windows.Forms.ToolStripButton
        Me.TabControl1.SuspendLayout()
        Me.Pessoal.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.Profissional.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Complementar.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.Dependentes.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Especificacao.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Agente.SuspendLayout()
        Me.ConvenioMedico.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        Me.TabControl1.Controls.Add(Me.Pessoal)
        Me.TabControl1.Controls.Add(Me.Profissional)
        Me.TabControl1.Controls.Add(Me.Complementar)
        Me.TabControl1.Controls.Add(Me.Dependentes)
        Me.TabControl1.Controls.Add(Me.Especificacao)
        Me.TabControl1.Controls.Add(Me.Agente)
        Me.TabControl1.Controls.Add(Me.ConvenioMedico)
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(12, 63)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(781, 580)
        Me.TabControl1.TabIndex = 0
        Me.Pessoal.Controls.Add(Me.GroupBox1)
        Me.Pessoal.Padding = New System.Windows.Forms.Padding(3)
        Me.Pessoal.Location = New System.Drawing.Point(4, 22)
        Me.Pessoal.Name = "Pessoal"
        Me.Pessoal.Size = New System.Drawing.Size(773, 554)
        Me.Pessoal.TabIndex = 0
        Me.Pessoal.Text = "Pessoal"
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCodigo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDataNascto)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.rbMasculino)
        Me.GroupBox1.Controls.Add(Me.rbFeminino)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cmbEstadoCivil)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNome)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.cboTipo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCPF)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtRG)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtOrgao)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.cboUF_RG)
        Me.GroupBox1.Controls.Add(Me.Label87)
        Me.GroupBox1.Controls.Add(Me.txtDataEmissaoRG)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtCodigoNacionalidade)
        Me.GroupBox1.Controls.Add(Me.btPesqNacionalidade)
        Me.GroupBox1.Controls.Add(Me.btLimparNacionalidade)
        Me.GroupBox1.Controls.Add(Me.txtDescrNacionalidade)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.txtAnoChegada)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.cmbRaca)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.cmbDeficiencia)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.cmbGrau)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtCNH)
        Me.GroupBox1.Controls.Add(Me.Label62)
        Me.GroupBox1.Controls.Add(Me.txtCategoria)
        Me.GroupBox1.Controls.Add(Me.Label63)
        Me.GroupBox1.Controls.Add(Me.txtDataEmissao)
        Me.GroupBox1.Controls.Add(Me.Label64)
        Me.GroupBox1.Controls.Add(Me.txtDataVencimento)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.txtIdSefip)
        Me.GroupBox1.Controls.Add(Me.BtPesquisarSefip)
        Me.GroupBox1.Controls.Add(Me.btLimparSefip)
        Me.GroupBox1.Controls.Add(Me.txtSefip)
        Me.GroupBox1.Controls.Add(Me.GroupBox11)
        Me.GroupBox1.Controls.Add(Me.GroupBox12)
        Me.GroupBox1.Controls.Add(Me.GroupBox13)
        Me.GroupBox1.Controls.Add(Me.GroupBox15)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(761, 540)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dados Cadastrais"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.Text = "Código:"
        Me.txtCodigo.Location = New System.Drawing.Point(60, 19)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(60, 20)
        Me.txtCodigo.TabIndex = 1
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(126, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.Text = "Nascimento:"
        Me.txtDataNascto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataNascto.Location = New System.Drawing.Point(200, 19)
        Me.txtDataNascto.Name = "txtDataNascto"
        Me.txtDataNascto.Size = New System.Drawing.Size(95, 20)
        Me.txtDataNascto.TabIndex = 3
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(301, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.Text = "Sexo:"
        Me.rbMasculino.AutoSize = True
        Me.rbMasculino.Location = New System.Drawing.Point(339, 20)
        Me.rbMasculino.Name = "rbMasculino"
        Me.rbMasculino.Size = New System.Drawing.Size(84, 17)
        Me.rbMasculino.TabIndex = 5
        Me.rbMasculino.Text = "Masculino"
        Me.rbFeminino.AutoSize = True
        Me.rbFeminino.Location = New System.Drawing.Point(429, 20)
        Me.rbFeminino.Name = "rbFeminino"
        Me.rbFeminino.Size = New System.Drawing.Size(78, 17)
        Me.rbFeminino.TabIndex = 6
        Me.rbFeminino.Text = "Feminino"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(513, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.Text = "Est. Civil:"
        Me.cmbEstadoCivil.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cmbEstadoCivil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstadoCivil.Location = New System.Drawing.Point(587, 19)
        Me.cmbEstadoCivil.Name = "cmbEstadoCivil"
        Me.cmbEstadoCivil.Size = New System.Drawing.Size(120, 21)
        Me.cmbEstadoCivil.TabIndex = 8
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.Text = "Nome:"
        Me.txtNome.MaxLength = 100
        Me.txtNome.Location = New System.Drawing.Point(48, 46)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(430, 20)
        Me.txtNome.TabIndex = 10
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(484, 49)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(90, 13)
        Me.Label35.Text = "Tipo Terceiro:"
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.Location = New System.Drawing.Point(576, 46)
        Me.cboTipo.Name = "cboTipo"
        Me.cboTipo.Size = New System.Drawing.Size(170, 21)
        Me.cboTipo.TabIndex = 12
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.Text = "CPF:"
        Me.txtCPF.Mask = "###,###,###-##"
        Me.txtCPF.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtCPF.Location = New System.Drawing.Point(42, 73)
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Size = New System.Drawing.Size(100, 20)
        Me.txtCPF.TabIndex = 14
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(148, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.Text = "RG:"
        Me.txtRG.Location = New System.Drawing.Point(174, 73)
        Me.txtRG.Name = "txtRG"
        Me.txtRG.Size = New System.Drawing.Size(100, 20)
        Me.txtRG.TabIndex = 16
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(280, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.Text = "Orgão:"
        Me.txtOrgao.Location = New System.Drawing.Point(324, 73)
        Me.txtOrgao.Name = "txtOrgao"
        Me.txtOrgao.Size = New System.Drawing.Size(70, 20)
        Me.txtOrgao.TabIndex = 18
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(400, 76)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(42, 13)
        Me.Label36.Text = "UF RG:"
        Me.cboUF_RG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUF_RG.Location = New System.Drawing.Point(444, 73)
        Me.cboUF_RG.Name = "cboUF_RG"
        Me.cboUF_RG.Size = New System.Drawing.Size(60, 21)
        Me.cboUF_RG.TabIndex = 20
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(510, 76)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(72, 13)
        Me.Label87.Text = "Emissão RG:"
        Me.txtDataEmissaoRG.Checked = False
        Me.txtDataEmissaoRG.ShowCheckBox = True
        Me.txtDataEmissaoRG.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataEmissaoRG.Location = New System.Drawing.Point(584, 73)
        Me.txtDataEmissaoRG.Name = "txtDataEmissaoRG"
        Me.txtDataEmissaoRG.Size = New System.Drawing.Size(95, 20)
        Me.txtDataEmissaoRG.TabIndex = 22
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 103)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 13)
        Me.Label21.Text = "Nacionalidade:"
        Me.txtCodigoNacionalidade.Location = New System.Drawing.Point(102, 100)
        Me.txtCodigoNacionalidade.Name = "txtCodigoNacionalidade"
        Me.txtCodigoNacionalidade.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoNacionalidade.TabIndex = 24
        Me.btPesqNacionalidade.Image = My.Resources.Resources.search1
        Me.btPesqNacionalidade.Location = New System.Drawing.Point(158, 98)
        Me.btPesqNacionalidade.Name = "btPesqNacionalidade"
        Me.btPesqNacionalidade.Size = New System.Drawing.Size(24, 24)
        Me.btPesqNacionalidade.TabIndex = 25
        Me.btLimparNacionalidade.Image = My.Resources.Resources.remove1
        Me.btLimparNacionalidade.Location = New System.Drawing.Point(182, 98)
        Me.btLimparNacionalidade.Name = "btLimparNacionalidade"
        Me.btLimparNacionalidade.Size = New System.Drawing.Size(24, 24)
        Me.btLimparNacionalidade.TabIndex = 26
        Me.txtDescrNacionalidade.ReadOnly = True
        Me.txtDescrNacionalidade.TabStop = False
        Me.txtDescrNacionalidade.Location = New System.Drawing.Point(206, 100)
        Me.txtDescrNacionalidade.Name = "txtDescrNacionalidade"
        Me.txtDescrNacionalidade.Size = New System.Drawing.Size(300, 20)
        Me.txtDescrNacionalidade.TabIndex = 27
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(512, 103)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(78, 13)
        Me.Label41.Text = "Ano Chegada:"
        Me.txtAnoChegada.MaxLength = 4
        Me.txtAnoChegada.Location = New System.Drawing.Point(592, 100)
        Me.txtAnoChegada.Name = "txtAnoChegada"
        Me.txtAnoChegada.Size = New System.Drawing.Size(50, 20)
        Me.txtAnoChegada.TabIndex = 29
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 130)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(60, 13)
        Me.Label38.Text = "Raça/Cor:"
        Me.cmbRaca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaca.Location = New System.Drawing.Point(72, 127)
        Me.cmbRaca.Name = "cmbRaca"
        Me.cmbRaca.Size = New System.Drawing.Size(120, 21)
        Me.cmbRaca.TabIndex = 31
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(198, 130)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(78, 13)
        Me.Label39.Text = "Deficiência:"
        Me.cmbDeficiencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeficiencia.Location = New System.Drawing.Point(278, 127)
        Me.cmbDeficiencia.Name = "cmbDeficiencia"
        Me.cmbDeficiencia.Size = New System.Drawing.Size(150, 21)
        Me.cmbDeficiencia.TabIndex = 33
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(434, 130)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(96, 13)
        Me.Label40.Text = "Grau Instrução:"
        Me.cmbGrau.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrau.Location = New System.Drawing.Point(532, 127)
        Me.cmbGrau.Name = "cmbGrau"
        Me.cmbGrau.Size = New System.Drawing.Size(200, 21)
        Me.cmbGrau.TabIndex = 35
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 157)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(30, 13)
        Me.Label22.Text = "CNH:"
        Me.txtCNH.Location = New System.Drawing.Point(42, 154)
        Me.txtCNH.Name = "txtCNH"
        Me.txtCNH.Size = New System.Drawing.Size(130, 20)
        Me.txtCNH.TabIndex = 37
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(178, 157)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(66, 13)
        Me.Label62.Text = "Categoria:"
        Me.txtCategoria.MaxLength = 2
        Me.txtCategoria.Location = New System.Drawing.Point(246, 154)
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.Size = New System.Drawing.Size(50, 20)
        Me.txtCategoria.TabIndex = 39
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(302, 157)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(54, 13)
        Me.Label63.Text = "Emissão:"
        Me.txtDataEmissao.Checked = False
        Me.txtDataEmissao.ShowCheckBox = True
        Me.txtDataEmissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataEmissao.Location = New System.Drawing.Point(358, 154)
        Me.txtDataEmissao.Name = "txtDataEmissao"
        Me.txtDataEmissao.Size = New System.Drawing.Size(95, 20)
        Me.txtDataEmissao.TabIndex = 41
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(459, 157)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(72, 13)
        Me.Label64.Text = "Vencimento:"
        Me.txtDataVencimento.Checked = False
        Me.txtDataVencimento.ShowCheckBox = True
        Me.txtDataVencimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataVencimento.Location = New System.Drawing.Point(533, 154)
        Me.txtDataVencimento.Name = "txtDataVencimento"
        Me.txtDataVencimento.Size = New System.Drawing.Size(95, 20)
        Me.txtDataVencimento.TabIndex = 43
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(10, 184)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(102, 13)
        Me.Label51.Text = "Categoria SEFIP:"
        Me.txtIdSefip.Location = New System.Drawing.Point(114, 181)
        Me.txtIdSefip.Name = "txtIdSefip"
        Me.txtIdSefip.Size = New System.Drawing.Size(50, 20)
        Me.txtIdSefip.TabIndex = 45
        Me.BtPesquisarSefip.Image = My.Resources.Resources.search1
        Me.BtPesquisarSefip.Location = New System.Drawing.Point(170, 179)
        Me.BtPesquisarSefip.Name = "BtPesquisarSefip"
        Me.BtPesquisarSefip.Size = New System.Drawing.Size(24, 24)
        Me.BtPesquisarSefip.TabIndex = 46
        Me.btLimparSefip.Image = My.Resources.Resources.remove1
        Me.btLimparSefip.Location = New System.Drawing.Point(194, 179)
        Me.btLimparSefip.Name = "btLimparSefip"
        Me.btLimparSefip.Size = New System.Drawing.Size(24, 24)
        Me.btLimparSefip.TabIndex = 47
        Me.txtSefip.ReadOnly = True
        Me.txtSefip.TabStop = False
        Me.txtSefip.Location = New System.Drawing.Point(218, 181)
        Me.txtSefip.Name = "txtSefip"
        Me.txtSefip.Size = New System.Drawing.Size(400, 20)
        Me.txtSefip.TabIndex = 48
        Me.GroupBox11.Controls.Add(Me.Label99)
        Me.GroupBox11.Controls.Add(Me.cboBanco)
        Me.GroupBox11.Controls.Add(Me.Label98)
        Me.GroupBox11.Controls.Add(Me.txtAgencia)
        Me.GroupBox11.Controls.Add(Me.txtConta)
        Me.GroupBox11.Controls.Add(Me.rbContaCorrente)
        Me.GroupBox11.Controls.Add(Me.rbPoupanca)
        Me.GroupBox11.Location = New System.Drawing.Point(10, 210)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(741, 50)
        Me.GroupBox11.TabIndex = 49
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Dados Bancários"
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(10, 22)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(42, 13)
        Me.Label99.Text = "Banco:"
        Me.cboBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBanco.Location = New System.Drawing.Point(54, 19)
        Me.cboBanco.Name = "cboBanco"
        Me.cboBanco.Size = New System.Drawing.Size(190, 21)
        Me.cboBanco.TabIndex = 1
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(250, 22)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(90, 13)
        Me.Label98.Text = "Agência/Conta:"
        Me.txtAgencia.Location = New System.Drawing.Point(342, 19)
        Me.txtAgencia.Name = "txtAgencia"
        Me.txtAgencia.Size = New System.Drawing.Size(70, 20)
        Me.txtAgencia.TabIndex = 3
        Me.txtConta.Location = New System.Drawing.Point(418, 19)
        Me.txtConta.Name = "txtConta"
        Me.txtConta.Size = New System.Drawing.Size(100, 20)
        Me.txtConta.TabIndex = 4
        Me.rbContaCorrente.AutoSize = True
        Me.rbContaCorrente.Location = New System.Drawing.Point(524, 20)
        Me.rbContaCorrente.Name = "rbContaCorrente"
        Me.rbContaCorrente.Size = New System.Drawing.Size(114, 17)
        Me.rbContaCorrente.TabIndex = 5
        Me.rbContaCorrente.Text = "Conta Corrente"
        Me.rbPoupanca.AutoSize = True
        Me.rbPoupanca.Location = New System.Drawing.Point(644, 20)
        Me.rbPoupanca.Name = "rbPoupanca"
        Me.rbPoupanca.Size = New System.Drawing.Size(78, 17)
        Me.rbPoupanca.TabIndex = 6
        Me.rbPoupanca.Text = "Poupança"
        Me.GroupBox12.Controls.Add(Me.txtPis)
        Me.GroupBox12.Controls.Add(Me.Label46)
        Me.GroupBox12.Controls.Add(Me.txtDataPis)
        Me.GroupBox12.Controls.Add(Me.Label37)
        Me.GroupBox12.Controls.Add(Me.cboBancoPis)
        Me.GroupBox12.Location = New System.Drawing.Point(10, 266)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(741, 50)
        Me.GroupBox12.TabIndex = 50
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "PIS/PASEP"
        Me.txtPis.Mask = "###,#####,##-#"
        Me.txtPis.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtPis.Location = New System.Drawing.Point(10, 19)
        Me.txtPis.Name = "txtPis"
        Me.txtPis.Size = New System.Drawing.Size(100, 20)
        Me.txtPis.TabIndex = 0
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(116, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(60, 13)
        Me.Label46.Text = "Data PIS:"
        Me.txtDataPis.Checked = False
        Me.txtDataPis.ShowCheckBox = True
        Me.txtDataPis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataPis.Location = New System.Drawing.Point(178, 19)
        Me.txtDataPis.Name = "txtDataPis"
        Me.txtDataPis.Size = New System.Drawing.Size(95, 20)
        Me.txtDataPis.TabIndex = 2
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(279, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(66, 13)
        Me.Label37.Text = "Banco PIS:"
        Me.cboBancoPis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBancoPis.Location = New System.Drawing.Point(347, 19)
        Me.cboBancoPis.Name = "cboBancoPis"
        Me.cboBancoPis.Size = New System.Drawing.Size(260, 21)
        Me.cboBancoPis.TabIndex = 4
        Me.GroupBox13.Controls.Add(Me.Label47)
        Me.GroupBox13.Controls.Add(Me.RadioButton1)
        Me.GroupBox13.Controls.Add(Me.RadioButton2)
        Me.GroupBox13.Controls.Add(Me.Label17)
        Me.GroupBox13.Controls.Add(Me.cboOutrosVinculos)
        Me.GroupBox13.Location = New System.Drawing.Point(10, 322)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(741, 50)
        Me.GroupBox13.TabIndex = 51
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Outros Vínculos (INSS)"
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(10, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(48, 13)
        Me.Label47.Text = "Possui:"
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(60, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(48, 17)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.Text = "Sim"
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(114, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(48, 17)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "Não"
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(168, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 13)
        Me.Label17.Text = "Indicador:"
        Me.cboOutrosVinculos.Items.AddRange(New Object() {"1 - Desconto sobre a remuneração total", "2 - Desconto sobre a diferença até o teto", "3 - Teto já descontado em outro vínculo"})
        Me.cboOutrosVinculos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutrosVinculos.Location = New System.Drawing.Point(236, 19)
        Me.cboOutrosVinculos.Name = "cboOutrosVinculos"
        Me.cboOutrosVinculos.Size = New System.Drawing.Size(420, 21)
        Me.cboOutrosVinculos.TabIndex = 4
        Me.GroupBox15.Controls.Add(Me.Label102)
        Me.GroupBox15.Controls.Add(Me.txtNumeroTitulo)
        Me.GroupBox15.Controls.Add(Me.Label101)
        Me.GroupBox15.Controls.Add(Me.txtZonaTitulo)
        Me.GroupBox15.Controls.Add(Me.Label89)
        Me.GroupBox15.Controls.Add(Me.txtSecaoTitulo)
        Me.GroupBox15.Location = New System.Drawing.Point(10, 378)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(741, 50)
        Me.GroupBox15.TabIndex = 52
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Título de Eleitor"
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(10, 22)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(48, 13)
        Me.Label102.Text = "Número:"
        Me.txtNumeroTitulo.Location = New System.Drawing.Point(60, 19)
        Me.txtNumeroTitulo.Name = "txtNumeroTitulo"
        Me.txtNumeroTitulo.Size = New System.Drawing.Size(130, 20)
        Me.txtNumeroTitulo.TabIndex = 1
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(196, 22)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(36, 13)
        Me.Label101.Text = "Zona:"
        Me.txtZonaTitulo.Location = New System.Drawing.Point(234, 19)
        Me.txtZonaTitulo.Name = "txtZonaTitulo"
        Me.txtZonaTitulo.Size = New System.Drawing.Size(60, 20)
        Me.txtZonaTitulo.TabIndex = 3
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(300, 22)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(42, 13)
        Me.Label89.Text = "Seção:"
        Me.txtSecaoTitulo.Location = New System.Drawing.Point(344, 19)
        Me.txtSecaoTitulo.Name = "txtSecaoTitulo"
        Me.txtSecaoTitulo.Size = New System.Drawing.Size(60, 20)
        Me.txtSecaoTitulo.TabIndex = 5
        Me.Profissional.Controls.Add(Me.GroupBox2)
        Me.Profissional.Padding = New System.Windows.Forms.Padding(3)
        Me.Profissional.Location = New System.Drawing.Point(4, 22)
        Me.Profissional.Name = "Profissional"
        Me.Profissional.Size = New System.Drawing.Size(773, 554)
        Me.Profissional.TabIndex = 1
        Me.Profissional.Text = "Profissional"
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtCartTrabalho)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.txtSerie)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtDataAdmissao)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtDataDemissao)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtCodigoCBO)
        Me.GroupBox2.Controls.Add(Me.btPesqCBO)
        Me.GroupBox2.Controls.Add(Me.btLimparCBO)
        Me.GroupBox2.Controls.Add(Me.txtDescrCBO)
        Me.GroupBox2.Controls.Add(Me.Label85)
        Me.GroupBox2.Controls.Add(Me.txtNumeroCbo)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.txtSalario)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtHoraSemana)
        Me.GroupBox2.Controls.Add(Me.rbCalculoHora)
        Me.GroupBox2.Controls.Add(Me.rbCalculoDia)
        Me.GroupBox2.Controls.Add(Me.Label71)
        Me.GroupBox2.Controls.Add(Me.cboTempoParcial)
        Me.GroupBox2.Controls.Add(Me.Label70)
        Me.GroupBox2.Controls.Add(Me.cboUnidadePagamento)
        Me.GroupBox2.Controls.Add(Me.Label84)
        Me.GroupBox2.Controls.Add(Me.cboCentroCusto)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(761, 165)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dados Profissionais"
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 13)
        Me.Label12.Text = "Cart. Trabalho:"
        Me.txtCartTrabalho.Location = New System.Drawing.Point(108, 19)
        Me.txtCartTrabalho.Name = "txtCartTrabalho"
        Me.txtCartTrabalho.Size = New System.Drawing.Size(90, 20)
        Me.txtCartTrabalho.TabIndex = 1
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(204, 22)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(42, 13)
        Me.Label42.Text = "Série:"
        Me.txtSerie.Location = New System.Drawing.Point(248, 19)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Size = New System.Drawing.Size(60, 20)
        Me.txtSerie.TabIndex = 3
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(314, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.Text = "Admissão:"
        Me.txtDataAdmissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataAdmissao.Location = New System.Drawing.Point(376, 19)
        Me.txtDataAdmissao.Name = "txtDataAdmissao"
        Me.txtDataAdmissao.Size = New System.Drawing.Size(95, 20)
        Me.txtDataAdmissao.TabIndex = 5
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(477, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 13)
        Me.Label15.Text = "Demissão:"
        Me.txtDataDemissao.Checked = False
        Me.txtDataDemissao.ShowCheckBox = True
        Me.txtDataDemissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataDemissao.Location = New System.Drawing.Point(539, 19)
        Me.txtDataDemissao.Name = "txtDataDemissao"
        Me.txtDataDemissao.Size = New System.Drawing.Size(95, 20)
        Me.txtDataDemissao.TabIndex = 7
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 13)
        Me.Label16.Text = "CBO:"
        Me.txtCodigoCBO.Location = New System.Drawing.Point(42, 46)
        Me.txtCodigoCBO.Name = "txtCodigoCBO"
        Me.txtCodigoCBO.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoCBO.TabIndex = 9
        Me.btPesqCBO.Image = My.Resources.Resources.search1
        Me.btPesqCBO.Location = New System.Drawing.Point(98, 44)
        Me.btPesqCBO.Name = "btPesqCBO"
        Me.btPesqCBO.Size = New System.Drawing.Size(24, 24)
        Me.btPesqCBO.TabIndex = 10
        Me.btLimparCBO.Image = My.Resources.Resources.remove1
        Me.btLimparCBO.Location = New System.Drawing.Point(122, 44)
        Me.btLimparCBO.Name = "btLimparCBO"
        Me.btLimparCBO.Size = New System.Drawing.Size(24, 24)
        Me.btLimparCBO.TabIndex = 11
        Me.txtDescrCBO.ReadOnly = True
        Me.txtDescrCBO.TabStop = False
        Me.txtDescrCBO.Location = New System.Drawing.Point(146, 46)
        Me.txtDescrCBO.Name = "txtDescrCBO"
        Me.txtDescrCBO.Size = New System.Drawing.Size(380, 20)
        Me.txtDescrCBO.TabIndex = 12
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(532, 49)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(48, 13)
        Me.Label85.Text = "Nº CBO:"
        Me.txtNumeroCbo.ReadOnly = True
        Me.txtNumeroCbo.TabStop = False
        Me.txtNumeroCbo.Location = New System.Drawing.Point(582, 46)
        Me.txtNumeroCbo.Name = "txtNumeroCbo"
        Me.txtNumeroCbo.Size = New System.Drawing.Size(70, 20)
        Me.txtNumeroCbo.TabIndex = 14
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 76)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(114, 13)
        Me.Label23.Text = "Salário Base (R$):"
        Me.txtSalario.Location = New System.Drawing.Point(126, 73)
        Me.txtSalario.Name = "txtSalario"
        Me.txtSalario.Size = New System.Drawing.Size(100, 20)
        Me.txtSalario.TabIndex = 16
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(232, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.Text = "Horas/Mês:"
        Me.txtHoraSemana.Location = New System.Drawing.Point(300, 73)
        Me.txtHoraSemana.Name = "txtHoraSemana"
        Me.txtHoraSemana.Size = New System.Drawing.Size(50, 20)
        Me.txtHoraSemana.TabIndex = 18
        Me.rbCalculoHora.AutoSize = True
        Me.rbCalculoHora.Location = New System.Drawing.Point(356, 74)
        Me.rbCalculoHora.Name = "rbCalculoHora"
        Me.rbCalculoHora.Size = New System.Drawing.Size(168, 17)
        Me.rbCalculoHora.TabIndex = 19
        Me.rbCalculoHora.Text = "Cálculo Folha por horas"
        Me.rbCalculoDia.AutoSize = True
        Me.rbCalculoDia.Location = New System.Drawing.Point(530, 74)
        Me.rbCalculoDia.Name = "rbCalculoDia"
        Me.rbCalculoDia.Size = New System.Drawing.Size(162, 17)
        Me.rbCalculoDia.TabIndex = 20
        Me.rbCalculoDia.Text = "Cálculo Folha por dias"
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(10, 103)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(90, 13)
        Me.Label71.Text = "Tempo Parcial:"
        Me.cboTempoParcial.Items.AddRange(New Object() {"0 - Não é contrato em tempo parcial", "1 - Limitado a 25 horas semanais", "2 - Limitado a 30 horas semanais", "3 - Limitado a 26 horas semanais"})
        Me.cboTempoParcial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTempoParcial.Location = New System.Drawing.Point(102, 100)
        Me.cboTempoParcial.Name = "cboTempoParcial"
        Me.cboTempoParcial.Size = New System.Drawing.Size(250, 21)
        Me.cboTempoParcial.TabIndex = 22
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(358, 103)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(102, 13)
        Me.Label70.Text = "Unid. Pagamento:"
        Me.cboUnidadePagamento.Items.AddRange(New Object() {"1 - Por hora", "2 - Por dia", "3 - Por semana", "4 - Por quinzena", "5 - Por mês", "6 - Por tarefa", "7 - Não aplicável"})
        Me.cboUnidadePagamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnidadePagamento.Location = New System.Drawing.Point(462, 100)
        Me.cboUnidadePagamento.Name = "cboUnidadePagamento"
        Me.cboUnidadePagamento.Size = New System.Drawing.Size(250, 21)
        Me.cboUnidadePagamento.TabIndex = 24
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(10, 130)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(102, 13)
        Me.Label84.Text = "Centro de Custo:"
        Me.cboCentroCusto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCentroCusto.Location = New System.Drawing.Point(114, 127)
        Me.cboCentroCusto.Name = "cboCentroCusto"
        Me.cboCentroCusto.Size = New System.Drawing.Size(330, 21)
        Me.cboCentroCusto.TabIndex = 26
        Me.Complementar.Controls.Add(Me.GroupBox3)
        Me.Complementar.Controls.Add(Me.GroupBox4)
        Me.Complementar.Controls.Add(Me.GroupBox14)
        Me.Complementar.Padding = New System.Windows.Forms.Padding(3)
        Me.Complementar.Location = New System.Drawing.Point(4, 22)
        Me.Complementar.Name = "Complementar"
        Me.Complementar.Size = New System.Drawing.Size(773, 554)
        Me.Complementar.TabIndex = 2
        Me.Complementar.Text = "Complementar"
        Me.GroupBox3.Controls.Add(Me.Label66)
        Me.GroupBox3.Controls.Add(Me.txtIdTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.btPesquisaTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.btLimparTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.txtTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.txtDescricaoTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtDescrLogradouro)
        Me.GroupBox3.Controls.Add(Me.Label58)
        Me.GroupBox3.Controls.Add(Me.txtNumero)
        Me.GroupBox3.Controls.Add(Me.Label59)
        Me.GroupBox3.Controls.Add(Me.txtComplemento)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtBairro)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtCEP)
        Me.GroupBox3.Controls.Add(Me.Label60)
        Me.GroupBox3.Controls.Add(Me.cboEstadoColaborador)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.cboMunicipioColaborador)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(761, 130)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Endereço"
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(10, 22)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(102, 13)
        Me.Label66.Text = "Tipo Logradouro:"
        Me.txtIdTipoLogradouro.Location = New System.Drawing.Point(114, 19)
        Me.txtIdTipoLogradouro.Name = "txtIdTipoLogradouro"
        Me.txtIdTipoLogradouro.Size = New System.Drawing.Size(50, 20)
        Me.txtIdTipoLogradouro.TabIndex = 1
        Me.btPesquisaTipoLogradouro.Image = My.Resources.Resources.search1
        Me.btPesquisaTipoLogradouro.Location = New System.Drawing.Point(170, 17)
        Me.btPesquisaTipoLogradouro.Name = "btPesquisaTipoLogradouro"
        Me.btPesquisaTipoLogradouro.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaTipoLogradouro.TabIndex = 2
        Me.btLimparTipoLogradouro.Image = My.Resources.Resources.remove1
        Me.btLimparTipoLogradouro.Location = New System.Drawing.Point(194, 17)
        Me.btLimparTipoLogradouro.Name = "btLimparTipoLogradouro"
        Me.btLimparTipoLogradouro.Size = New System.Drawing.Size(24, 24)
        Me.btLimparTipoLogradouro.TabIndex = 3
        Me.txtTipoLogradouro.ReadOnly = True
        Me.txtTipoLogradouro.TabStop = False
        Me.txtTipoLogradouro.Location = New System.Drawing.Point(218, 19)
        Me.txtTipoLogradouro.Name = "txtTipoLogradouro"
        Me.txtTipoLogradouro.Size = New System.Drawing.Size(60, 20)
        Me.txtTipoLogradouro.TabIndex = 4
        Me.txtDescricaoTipoLogradouro.ReadOnly = True
        Me.txtDescricaoTipoLogradouro.TabStop = False
        Me.txtDescricaoTipoLogradouro.Location = New System.Drawing.Point(284, 19)
        Me.txtDescricaoTipoLogradouro.Name = "txtDescricaoTipoLogradouro"
        Me.txtDescricaoTipoLogradouro.Size = New System.Drawing.Size(300, 20)
        Me.txtDescricaoTipoLogradouro.TabIndex = 5
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 13)
        Me.Label18.Text = "Logradouro:"
        Me.txtDescrLogradouro.Location = New System.Drawing.Point(84, 46)
        Me.txtDescrLogradouro.Name = "txtDescrLogradouro"
        Me.txtDescrLogradouro.Size = New System.Drawing.Size(480, 20)
        Me.txtDescrLogradouro.TabIndex = 7
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(570, 49)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(24, 13)
        Me.Label58.Text = "Nº:"
        Me.txtNumero.Location = New System.Drawing.Point(596, 46)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(100, 20)
        Me.txtNumero.TabIndex = 9
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 76)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(78, 13)
        Me.Label59.Text = "Complemento:"
        Me.txtComplemento.Location = New System.Drawing.Point(90, 73)
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Size = New System.Drawing.Size(210, 20)
        Me.txtComplemento.TabIndex = 11
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(306, 76)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 13)
        Me.Label19.Text = "Bairro:"
        Me.txtBairro.Location = New System.Drawing.Point(356, 73)
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Size = New System.Drawing.Size(220, 20)
        Me.txtBairro.TabIndex = 13
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(582, 76)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 13)
        Me.Label20.Text = "CEP:"
        Me.txtCEP.Mask = "#####-###"
        Me.txtCEP.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtCEP.Location = New System.Drawing.Point(614, 73)
        Me.txtCEP.Name = "txtCEP"
        Me.txtCEP.Size = New System.Drawing.Size(70, 20)
        Me.txtCEP.TabIndex = 15
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(10, 103)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(48, 13)
        Me.Label60.Text = "Estado:"
        Me.cboEstadoColaborador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEstadoColaborador.Location = New System.Drawing.Point(60, 100)
        Me.cboEstadoColaborador.Name = "cboEstadoColaborador"
        Me.cboEstadoColaborador.Size = New System.Drawing.Size(66, 21)
        Me.cboEstadoColaborador.TabIndex = 17
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(132, 103)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(66, 13)
        Me.Label61.Text = "Município:"
        Me.cboMunicipioColaborador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMunicipioColaborador.Location = New System.Drawing.Point(200, 100)
        Me.cboMunicipioColaborador.Name = "cboMunicipioColaborador"
        Me.cboMunicipioColaborador.Size = New System.Drawing.Size(340, 21)
        Me.cboMunicipioColaborador.TabIndex = 19
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.txtNomePai)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.txtDataNasctoPai)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.txtCPFPai)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.txtRGPai)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.txtNomeMae)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.txtDataNasctoMae)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.txtCPFMae)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.txtRGMae)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 142)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(761, 130)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filiação"
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 13)
        Me.Label24.Text = "Nome Pai:"
        Me.txtNomePai.Location = New System.Drawing.Point(72, 19)
        Me.txtNomePai.Name = "txtNomePai"
        Me.txtNomePai.Size = New System.Drawing.Size(420, 20)
        Me.txtNomePai.TabIndex = 1
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(498, 22)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 13)
        Me.Label25.Text = "Nascimento:"
        Me.txtDataNasctoPai.Checked = False
        Me.txtDataNasctoPai.ShowCheckBox = True
        Me.txtDataNasctoPai.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataNasctoPai.Location = New System.Drawing.Point(572, 19)
        Me.txtDataNasctoPai.Name = "txtDataNasctoPai"
        Me.txtDataNasctoPai.Size = New System.Drawing.Size(95, 20)
        Me.txtDataNasctoPai.TabIndex = 3
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 49)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(30, 13)
        Me.Label26.Text = "CPF:"
        Me.txtCPFPai.Mask = "###,###,###-##"
        Me.txtCPFPai.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtCPFPai.Location = New System.Drawing.Point(42, 46)
        Me.txtCPFPai.Name = "txtCPFPai"
        Me.txtCPFPai.Size = New System.Drawing.Size(100, 20)
        Me.txtCPFPai.TabIndex = 5
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(148, 49)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 13)
        Me.Label27.Text = "RG:"
        Me.txtRGPai.Location = New System.Drawing.Point(174, 46)
        Me.txtRGPai.Name = "txtRGPai"
        Me.txtRGPai.Size = New System.Drawing.Size(110, 20)
        Me.txtRGPai.TabIndex = 7
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 76)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 13)
        Me.Label31.Text = "Nome Mãe:"
        Me.txtNomeMae.Location = New System.Drawing.Point(72, 73)
        Me.txtNomeMae.Name = "txtNomeMae"
        Me.txtNomeMae.Size = New System.Drawing.Size(420, 20)
        Me.txtNomeMae.TabIndex = 9
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(498, 76)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 13)
        Me.Label30.Text = "Nascimento:"
        Me.txtDataNasctoMae.Checked = False
        Me.txtDataNasctoMae.ShowCheckBox = True
        Me.txtDataNasctoMae.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataNasctoMae.Location = New System.Drawing.Point(572, 73)
        Me.txtDataNasctoMae.Name = "txtDataNasctoMae"
        Me.txtDataNasctoMae.Size = New System.Drawing.Size(95, 20)
        Me.txtDataNasctoMae.TabIndex = 11
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 103)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(30, 13)
        Me.Label29.Text = "CPF:"
        Me.txtCPFMae.Mask = "###,###,###-##"
        Me.txtCPFMae.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtCPFMae.Location = New System.Drawing.Point(42, 100)
        Me.txtCPFMae.Name = "txtCPFMae"
        Me.txtCPFMae.Size = New System.Drawing.Size(100, 20)
        Me.txtCPFMae.TabIndex = 13
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(148, 103)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 13)
        Me.Label28.Text = "RG:"
        Me.txtRGMae.Location = New System.Drawing.Point(174, 100)
        Me.txtRGMae.Name = "txtRGMae"
        Me.txtRGMae.Size = New System.Drawing.Size(110, 20)
        Me.txtRGMae.TabIndex = 15
        Me.GroupBox14.Controls.Add(Me.txtConjuge)
        Me.GroupBox14.Controls.Add(Me.txtConjugeCPF)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 278)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(761, 50)
        Me.GroupBox14.TabIndex = 2
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Cônjuge (Nome / CPF)"
        Me.txtConjuge.Location = New System.Drawing.Point(10, 19)
        Me.txtConjuge.Name = "txtConjuge"
        Me.txtConjuge.Size = New System.Drawing.Size(420, 20)
        Me.txtConjuge.TabIndex = 0
        Me.txtConjugeCPF.Mask = "###,###,###-##"
        Me.txtConjugeCPF.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtConjugeCPF.Location = New System.Drawing.Point(436, 19)
        Me.txtConjugeCPF.Name = "txtConjugeCPF"
        Me.txtConjugeCPF.Size = New System.Drawing.Size(100, 20)
        Me.txtConjugeCPF.TabIndex = 1
        Me.Dependentes.Controls.Add(Me.GroupBox7)
        Me.Dependentes.Padding = New System.Windows.Forms.Padding(3)
        Me.Dependentes.Location = New System.Drawing.Point(4, 22)
        Me.Dependentes.Name = "Dependentes"
        Me.Dependentes.Size = New System.Drawing.Size(773, 554)
        Me.Dependentes.TabIndex = 3
        Me.Dependentes.Text = "Dependentes"
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.txtNomeFilho)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.txtDataNasctoFilho)
        Me.GroupBox7.Controls.Add(Me.Label45)
        Me.GroupBox7.Controls.Add(Me.txtCpfFilho)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.txtSexoFilho)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.cmbCreche)
        Me.GroupBox7.Controls.Add(Me.Label54)
        Me.GroupBox7.Controls.Add(Me.txtIdNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.btnPesquisarNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.btnExcluirNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.txtNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.GroupBox6)
        Me.GroupBox7.Controls.Add(Me.GroupBox9)
        Me.GroupBox7.Controls.Add(Me.GroupBox8)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.txtIdTipoDependente)
        Me.GroupBox7.Controls.Add(Me.btPesquisarTipoDependente)
        Me.GroupBox7.Controls.Add(Me.txtLimparTipoDependente)
        Me.GroupBox7.Controls.Add(Me.txtTipoDependente)
        Me.GroupBox7.Controls.Add(Me.Label44)
        Me.GroupBox7.Controls.Add(Me.cmbDepIRRF)
        Me.GroupBox7.Controls.Add(Me.Label72)
        Me.GroupBox7.Controls.Add(Me.cmbDepSF)
        Me.GroupBox7.Controls.Add(Me.btAddFilho)
        Me.GroupBox7.Controls.Add(Me.btDelFilho)
        Me.GroupBox7.Controls.Add(Me.btEditar)
        Me.GroupBox7.Controls.Add(Me.txtCodigoFilho)
        Me.GroupBox7.Controls.Add(Me.lvFilho)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(761, 540)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Dependente(s)"
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 13)
        Me.Label10.Text = "Nome:"
        Me.txtNomeFilho.Location = New System.Drawing.Point(48, 19)
        Me.txtNomeFilho.Name = "txtNomeFilho"
        Me.txtNomeFilho.Size = New System.Drawing.Size(390, 20)
        Me.txtNomeFilho.TabIndex = 1
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(444, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.Text = "Nascimento:"
        Me.txtDataNasctoFilho.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataNasctoFilho.Location = New System.Drawing.Point(518, 19)
        Me.txtDataNasctoFilho.Name = "txtDataNasctoFilho"
        Me.txtDataNasctoFilho.Size = New System.Drawing.Size(95, 20)
        Me.txtDataNasctoFilho.TabIndex = 3
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(619, 22)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(30, 13)
        Me.Label45.Text = "CPF:"
        Me.txtCpfFilho.Mask = "###,###,###-##"
        Me.txtCpfFilho.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtCpfFilho.Location = New System.Drawing.Point(651, 19)
        Me.txtCpfFilho.Name = "txtCpfFilho"
        Me.txtCpfFilho.Size = New System.Drawing.Size(100, 20)
        Me.txtCpfFilho.TabIndex = 5
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(10, 49)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(36, 13)
        Me.Label53.Text = "Sexo:"
        Me.txtSexoFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtSexoFilho.Location = New System.Drawing.Point(48, 46)
        Me.txtSexoFilho.Name = "txtSexoFilho"
        Me.txtSexoFilho.Size = New System.Drawing.Size(100, 21)
        Me.txtSexoFilho.TabIndex = 7
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(154, 49)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(48, 13)
        Me.Label55.Text = "Creche:"
        Me.cmbCreche.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreche.Location = New System.Drawing.Point(204, 46)
        Me.cmbCreche.Name = "cmbCreche"
        Me.cmbCreche.Size = New System.Drawing.Size(60, 21)
        Me.cmbCreche.TabIndex = 9
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(270, 49)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(90, 13)
        Me.Label54.Text = "Nacionalidade:"
        Me.txtIdNacionalidadeFilho.Location = New System.Drawing.Point(362, 46)
        Me.txtIdNacionalidadeFilho.Name = "txtIdNacionalidadeFilho"
        Me.txtIdNacionalidadeFilho.Size = New System.Drawing.Size(50, 20)
        Me.txtIdNacionalidadeFilho.TabIndex = 11
        Me.btnPesquisarNacionalidadeFilho.Image = My.Resources.Resources.search1
        Me.btnPesquisarNacionalidadeFilho.Location = New System.Drawing.Point(418, 44)
        Me.btnPesquisarNacionalidadeFilho.Name = "btnPesquisarNacionalidadeFilho"
        Me.btnPesquisarNacionalidadeFilho.Size = New System.Drawing.Size(24, 24)
        Me.btnPesquisarNacionalidadeFilho.TabIndex = 12
        Me.btnExcluirNacionalidadeFilho.Image = My.Resources.Resources.remove1
        Me.btnExcluirNacionalidadeFilho.Location = New System.Drawing.Point(442, 44)
        Me.btnExcluirNacionalidadeFilho.Name = "btnExcluirNacionalidadeFilho"
        Me.btnExcluirNacionalidadeFilho.Size = New System.Drawing.Size(24, 24)
        Me.btnExcluirNacionalidadeFilho.TabIndex = 13
        Me.txtNacionalidadeFilho.ReadOnly = True
        Me.txtNacionalidadeFilho.TabStop = False
        Me.txtNacionalidadeFilho.Location = New System.Drawing.Point(466, 46)
        Me.txtNacionalidadeFilho.Name = "txtNacionalidadeFilho"
        Me.txtNacionalidadeFilho.Size = New System.Drawing.Size(250, 20)
        Me.txtNacionalidadeFilho.TabIndex = 14
        Me.GroupBox6.Controls.Add(Me.chkDeficiente)
        Me.GroupBox6.Controls.Add(Me.cmbDeficienteFilho)
        Me.GroupBox6.Location = New System.Drawing.Point(10, 75)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(200, 52)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        Me.chkDeficiente.AutoSize = True
        Me.chkDeficiente.Location = New System.Drawing.Point(6, 0)
        Me.chkDeficiente.Name = "chkDeficiente"
        Me.chkDeficiente.Size = New System.Drawing.Size(80, 17)
        Me.chkDeficiente.TabIndex = 0
        Me.chkDeficiente.Text = "Deficiente"
        Me.cmbDeficienteFilho.Enabled = False
        Me.cmbDeficienteFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeficienteFilho.Location = New System.Drawing.Point(6, 22)
        Me.cmbDeficienteFilho.Name = "cmbDeficienteFilho"
        Me.cmbDeficienteFilho.Size = New System.Drawing.Size(188, 21)
        Me.cmbDeficienteFilho.TabIndex = 1
        Me.GroupBox9.Controls.Add(Me.Label57)
        Me.GroupBox9.Controls.Add(Me.cmbEstadoFilho)
        Me.GroupBox9.Controls.Add(Me.Label56)
        Me.GroupBox9.Controls.Add(Me.cmbMunicipioFilho)
        Me.GroupBox9.Location = New System.Drawing.Point(216, 75)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(390, 52)
        Me.GroupBox9.TabIndex = 16
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Local Nascimento"
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(6, 25)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(48, 13)
        Me.Label57.Text = "Estado:"
        Me.cmbEstadoFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstadoFilho.Location = New System.Drawing.Point(56, 22)
        Me.cmbEstadoFilho.Name = "cmbEstadoFilho"
        Me.cmbEstadoFilho.Size = New System.Drawing.Size(60, 21)
        Me.cmbEstadoFilho.TabIndex = 1
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(122, 25)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(66, 13)
        Me.Label56.Text = "Município:"
        Me.cmbMunicipioFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMunicipioFilho.Location = New System.Drawing.Point(190, 22)
        Me.cmbMunicipioFilho.Name = "cmbMunicipioFilho"
        Me.cmbMunicipioFilho.Size = New System.Drawing.Size(190, 21)
        Me.cmbMunicipioFilho.TabIndex = 3
        Me.GroupBox8.Controls.Add(Me.chkPensao)
        Me.GroupBox8.Controls.Add(Me.Label52)
        Me.GroupBox8.Controls.Add(Me.txtPensao)
        Me.GroupBox8.Location = New System.Drawing.Point(612, 75)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(140, 52)
        Me.GroupBox8.TabIndex = 17
        Me.GroupBox8.TabStop = False
        Me.chkPensao.AutoSize = True
        Me.chkPensao.Location = New System.Drawing.Point(6, 0)
        Me.chkPensao.Name = "chkPensao"
        Me.chkPensao.Size = New System.Drawing.Size(62, 17)
        Me.chkPensao.TabIndex = 0
        Me.chkPensao.Text = "Pensão"
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 25)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(66, 13)
        Me.Label52.Text = "Valor (%):"
        Me.txtPensao.Enabled = False
        Me.txtPensao.Location = New System.Drawing.Point(74, 22)
        Me.txtPensao.Name = "txtPensao"
        Me.txtPensao.Size = New System.Drawing.Size(50, 20)
        Me.txtPensao.TabIndex = 2
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 13)
        Me.Label9.Text = "Tipo Dependente:"
        Me.txtIdTipoDependente.Location = New System.Drawing.Point(114, 137)
        Me.txtIdTipoDependente.Name = "txtIdTipoDependente"
        Me.txtIdTipoDependente.Size = New System.Drawing.Size(50, 20)
        Me.txtIdTipoDependente.TabIndex = 19
        Me.btPesquisarTipoDependente.Image = My.Resources.Resources.search1
        Me.btPesquisarTipoDependente.Location = New System.Drawing.Point(170, 135)
        Me.btPesquisarTipoDependente.Name = "btPesquisarTipoDependente"
        Me.btPesquisarTipoDependente.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisarTipoDependente.TabIndex = 20
        Me.txtLimparTipoDependente.Image = My.Resources.Resources.remove1
        Me.txtLimparTipoDependente.Location = New System.Drawing.Point(194, 135)
        Me.txtLimparTipoDependente.Name = "txtLimparTipoDependente"
        Me.txtLimparTipoDependente.Size = New System.Drawing.Size(24, 24)
        Me.txtLimparTipoDependente.TabIndex = 21
        Me.txtTipoDependente.ReadOnly = True
        Me.txtTipoDependente.TabStop = False
        Me.txtTipoDependente.Location = New System.Drawing.Point(218, 137)
        Me.txtTipoDependente.Name = "txtTipoDependente"
        Me.txtTipoDependente.Size = New System.Drawing.Size(400, 20)
        Me.txtTipoDependente.TabIndex = 22
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 167)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(102, 13)
        Me.Label44.Text = "Dependente IRRF:"
        Me.cmbDepIRRF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepIRRF.Location = New System.Drawing.Point(114, 164)
        Me.cmbDepIRRF.Name = "cmbDepIRRF"
        Me.cmbDepIRRF.Size = New System.Drawing.Size(90, 21)
        Me.cmbDepIRRF.TabIndex = 24
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(210, 167)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(168, 13)
        Me.Label72.Text = "Dependente Salário Família:"
        Me.cmbDepSF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepSF.Location = New System.Drawing.Point(380, 164)
        Me.cmbDepSF.Name = "cmbDepSF"
        Me.cmbDepSF.Size = New System.Drawing.Size(90, 21)
        Me.cmbDepSF.TabIndex = 26
        Me.btAddFilho.Image = My.Resources.Resources.add1
        Me.btAddFilho.Location = New System.Drawing.Point(590, 160)
        Me.btAddFilho.Name = "btAddFilho"
        Me.btAddFilho.Size = New System.Drawing.Size(51, 39)
        Me.btAddFilho.TabIndex = 27
        Me.btDelFilho.Image = My.Resources.Resources.remove1
        Me.btDelFilho.Location = New System.Drawing.Point(645, 160)
        Me.btDelFilho.Name = "btDelFilho"
        Me.btDelFilho.Size = New System.Drawing.Size(51, 39)
        Me.btDelFilho.TabIndex = 28
        Me.btEditar.Location = New System.Drawing.Point(700, 160)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.Size = New System.Drawing.Size(51, 39)
        Me.btEditar.TabIndex = 29
        Me.btEditar.Text = "Editar"
        Me.txtCodigoFilho.TabStop = False
        Me.txtCodigoFilho.Visible = False
        Me.txtCodigoFilho.Location = New System.Drawing.Point(6, 170)
        Me.txtCodigoFilho.Name = "txtCodigoFilho"
        Me.txtCodigoFilho.Size = New System.Drawing.Size(10, 20)
        Me.txtCodigoFilho.TabIndex = 30
        Me.lvFilho.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo, Me.nome, Me.cpf, Me.nascimento, Me.pensao, Me.valorPensao, Me.sexo, Me.creche, Me.Nacionalidade, Me.deficiente, Me.tipoDeficiente, Me.estado, Me.municipio, Me.tipoDependente, Me.depIrrf, Me.depSF})
        Me.lvFilho.FullRowSelect = True
        Me.lvFilho.GridLines = True
        Me.lvFilho.HideSelection = False
        Me.lvFilho.MultiSelect = False
        Me.lvFilho.Location = New System.Drawing.Point(10, 205)
        Me.lvFilho.Name = "lvFilho"
        Me.lvFilho.Size = New System.Drawing.Size(741, 325)
        Me.lvFilho.TabIndex = 31
        Me.lvFilho.UseCompatibleStateImageBehavior = False
        Me.lvFilho.View = System.Windows.Forms.View.Details
        Me.codigo.Text = "Código"
        Me.codigo.Width = 50
        Me.nome.Text = "Nome"
        Me.nome.Width = 200
        Me.cpf.Text = "CPF"
        Me.cpf.Width = 90
        Me.nascimento.Text = "Nascimento"
        Me.nascimento.Width = 75
        Me.pensao.Text = "Pensão"
        Me.pensao.Width = 50
        Me.valorPensao.Text = "%"
        Me.valorPensao.Width = 45
        Me.sexo.Text = "Sexo"
        Me.sexo.Width = 70
        Me.creche.Text = "Creche"
        Me.creche.Width = 50
        Me.Nacionalidade.Text = "Nacionalidade"
        Me.Nacionalidade.Width = 120
        Me.deficiente.Text = "Deficiente"
        Me.deficiente.Width = 60
        Me.tipoDeficiente.Text = "Grau Deficiência"
        Me.tipoDeficiente.Width = 120
        Me.estado.Text = "Estado"
        Me.estado.Width = 50
        Me.municipio.Text = "Município"
        Me.municipio.Width = 120
        Me.tipoDependente.Text = "Tipo Dependente"
        Me.tipoDependente.Width = 150
        Me.depIrrf.Text = "IRRF"
        Me.depIrrf.Width = 40
        Me.depSF.Text = "Sal. Família"
        Me.depSF.Width = 70
        Me.Especificacao.Controls.Add(Me.GroupBox5)
        Me.Especificacao.Padding = New System.Windows.Forms.Padding(3)
        Me.Especificacao.Location = New System.Drawing.Point(4, 22)
        Me.Especificacao.Name = "Especificacao"
        Me.Especificacao.Size = New System.Drawing.Size(773, 554)
        Me.Especificacao.TabIndex = 4
        Me.Especificacao.Text = "Especificação"
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.txtCodigoDepto)
        Me.GroupBox5.Controls.Add(Me.btPesDepto)
        Me.GroupBox5.Controls.Add(Me.btLimparDepto)
        Me.GroupBox5.Controls.Add(Me.txtDescrDepto)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.txtCodigoSetor)
        Me.GroupBox5.Controls.Add(Me.btPesqSetor)
        Me.GroupBox5.Controls.Add(Me.btLimparSetor)
        Me.GroupBox5.Controls.Add(Me.txtDescrSetor)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.txtCodigoSecao)
        Me.GroupBox5.Controls.Add(Me.btPesqSecao)
        Me.GroupBox5.Controls.Add(Me.btLimparSecao)
        Me.GroupBox5.Controls.Add(Me.txtDescrSecao)
        Me.GroupBox5.Controls.Add(Me.Label50)
        Me.GroupBox5.Controls.Add(Me.txtCodigoSindicato)
        Me.GroupBox5.Controls.Add(Me.btPesqSindicato)
        Me.GroupBox5.Controls.Add(Me.btLimparSindicato)
        Me.GroupBox5.Controls.Add(Me.txtDescrSindicato)
        Me.GroupBox5.Controls.Add(Me.Label49)
        Me.GroupBox5.Controls.Add(Me.txtCodigoContrato)
        Me.GroupBox5.Controls.Add(Me.btPesqContrato)
        Me.GroupBox5.Controls.Add(Me.btLimparContrato)
        Me.GroupBox5.Controls.Add(Me.txtDescrContrato)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Controls.Add(Me.txtCodigoUnidNegocio)
        Me.GroupBox5.Controls.Add(Me.btPesqUnidNegocio)
        Me.GroupBox5.Controls.Add(Me.btLimparUnidNegocio)
        Me.GroupBox5.Controls.Add(Me.txtDescrUnidNegocio)
        Me.GroupBox5.Controls.Add(Me.Label67)
        Me.GroupBox5.Controls.Add(Me.txtIdTipoAdmissao)
        Me.GroupBox5.Controls.Add(Me.btTipoAdmissao)
        Me.GroupBox5.Controls.Add(Me.btLimpaTipoAdmissao)
        Me.GroupBox5.Controls.Add(Me.txtTipoAdmissao)
        Me.GroupBox5.Controls.Add(Me.Label68)
        Me.GroupBox5.Controls.Add(Me.txtIdRegimeJornada)
        Me.GroupBox5.Controls.Add(Me.btPesquisaRegimeJornada)
        Me.GroupBox5.Controls.Add(Me.btLimpaRegimeJornada)
        Me.GroupBox5.Controls.Add(Me.txtRegimeJornada)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Controls.Add(Me.txtIdTipoJornada)
        Me.GroupBox5.Controls.Add(Me.btPesquisaTipoJornada)
        Me.GroupBox5.Controls.Add(Me.btLimparTipoJornada)
        Me.GroupBox5.Controls.Add(Me.txtTipoJornada)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.cmbCategoria)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(761, 300)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Especificação"
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 22)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(95, 13)
        Me.Label32.Text = "Departamento:"
        Me.txtCodigoDepto.Location = New System.Drawing.Point(110, 19)
        Me.txtCodigoDepto.Name = "txtCodigoDepto"
        Me.txtCodigoDepto.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoDepto.TabIndex = 1
        Me.btPesDepto.Image = My.Resources.Resources.search1
        Me.btPesDepto.Location = New System.Drawing.Point(166, 17)
        Me.btPesDepto.Name = "btPesDepto"
        Me.btPesDepto.Size = New System.Drawing.Size(24, 24)
        Me.btPesDepto.TabIndex = 2
        Me.btLimparDepto.Image = My.Resources.Resources.remove1
        Me.btLimparDepto.Location = New System.Drawing.Point(190, 17)
        Me.btLimparDepto.Name = "btLimparDepto"
        Me.btLimparDepto.Size = New System.Drawing.Size(24, 24)
        Me.btLimparDepto.TabIndex = 3
        Me.txtDescrDepto.ReadOnly = True
        Me.txtDescrDepto.TabStop = False
        Me.txtDescrDepto.Location = New System.Drawing.Point(214, 19)
        Me.txtDescrDepto.Name = "txtDescrDepto"
        Me.txtDescrDepto.Size = New System.Drawing.Size(500, 20)
        Me.txtDescrDepto.TabIndex = 4
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 49)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(95, 13)
        Me.Label33.Text = "Setor:"
        Me.txtCodigoSetor.Location = New System.Drawing.Point(110, 46)
        Me.txtCodigoSetor.Name = "txtCodigoSetor"
        Me.txtCodigoSetor.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoSetor.TabIndex = 6
        Me.btPesqSetor.Image = My.Resources.Resources.search1
        Me.btPesqSetor.Location = New System.Drawing.Point(166, 44)
        Me.btPesqSetor.Name = "btPesqSetor"
        Me.btPesqSetor.Size = New System.Drawing.Size(24, 24)
        Me.btPesqSetor.TabIndex = 7
        Me.btLimparSetor.Image = My.Resources.Resources.remove1
        Me.btLimparSetor.Location = New System.Drawing.Point(190, 44)
        Me.btLimparSetor.Name = "btLimparSetor"
        Me.btLimparSetor.Size = New System.Drawing.Size(24, 24)
        Me.btLimparSetor.TabIndex = 8
        Me.txtDescrSetor.ReadOnly = True
        Me.txtDescrSetor.TabStop = False
        Me.txtDescrSetor.Location = New System.Drawing.Point(214, 46)
        Me.txtDescrSetor.Name = "txtDescrSetor"
        Me.txtDescrSetor.Size = New System.Drawing.Size(500, 20)
        Me.txtDescrSetor.TabIndex = 9
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 76)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(95, 13)
        Me.Label34.Text = "Seção:"
        Me.txtCodigoSecao.Location = New System.Drawing.Point(110, 73)
        Me.txtCodigoSecao.Name = "txtCodigoSecao"
        Me.txtCodigoSecao.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoSecao.TabIndex = 11
        Me.btPesqSecao.Image = My.Resources.Resources.search1
        Me.btPesqSecao.Location = New System.Drawing.Point(166, 71)
        Me.btPesqSecao.Name = "btPesqSecao"
        Me.btPesqSecao.Size = New System.Drawing.Size(24, 24)
        Me.btPesqSecao.TabIndex = 12
        Me.btLimparSecao.Image = My.Resources.Resources.remove1
        Me.btLimparSecao.Location = New System.Drawing.Point(190, 71)
        Me.btLimparSecao.Name = "btLimparSecao"
        Me.btLimparSecao.Size = New System.Drawing.Size(24, 24)
        Me.btLimparSecao.TabIndex = 13
        Me.txtDescrSecao.ReadOnly = True
        Me.txtDescrSecao.TabStop = False
        Me.txtDescrSecao.Location = New System.Drawing.Point(214, 73)
        Me.txtDescrSecao.Name = "txtDescrSecao"
        Me.txtDescrSecao.Size = New System.Drawing.Size(500, 20)
        Me.txtDescrSecao.TabIndex = 14
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(10, 103)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(95, 13)
        Me.Label50.Text = "Sindicato:"
        Me.txtCodigoSindicato.Location = New System.Drawing.Point(110, 100)
        Me.txtCodigoSindicato.Name = "txtCodigoSindicato"
        Me.txtCodigoSindicato.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoSindicato.TabIndex = 16
        Me.btPesqSindicato.Image = My.Resources.Resources.search1
        Me.btPesqSindicato.Location = New System.Drawing.Point(166, 98)
        Me.btPesqSindicato.Name = "btPesqSindicato"
        Me.btPesqSindicato.Size = New System.Drawing.Size(24, 24)
        Me.btPesqSindicato.TabIndex = 17
        Me.btLimparSindicato.Image = My.Resources.Resources.remove1
        Me.btLimparSindicato.Location = New System.Drawing.Point(190, 98)
        Me.btLimparSindicato.Name = "btLimparSindicato"
        Me.btLimparSindicato.Size = New System.Drawing.Size(24, 24)
        Me.btLimparSindicato.TabIndex = 18
        Me.txtDescrSindicato.ReadOnly = True
        Me.txtDescrSindicato.TabStop = False
        Me.txtDescrSindicato.Location = New System.Drawing.Point(214, 100)
        Me.txtDescrSindicato.Name = "txtDescrSindicato"
        Me.txtDescrSindicato.Size = New System.Drawing.Size(500, 20)
        Me.txtDescrSindicato.TabIndex = 19
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(10, 130)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(95, 13)
        Me.Label49.Text = "Contrato:"
        Me.txtCodigoContrato.Location = New System.Drawing.Point(110, 127)
        Me.txtCodigoContrato.Name = "txtCodigoContrato"
        Me.txtCodigoContrato.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoContrato.TabIndex = 21
        Me.btPesqContrato.Image = My.Resources.Resources.search1
        Me.btPesqContrato.Location = New System.Drawing.Point(166, 125)
        Me.btPesqContrato.Name = "btPesqContrato"
        Me.btPesqContrato.Size = New System.Drawing.Size(24, 24)
        Me.btPesqContrato.TabIndex = 22
        Me.btLimparContrato.Image = My.Resources.Resources.remove1
        Me.btLimparContrato.Location = New System.Drawing.Point(190, 125)
        Me.btLimparContrato.Name = "btLimparContrato"
        Me.btLimparContrato.Size = New System.Drawing.Size(24, 24)
        Me.btLimparContrato.TabIndex = 23
        Me.txtDescrContrato.ReadOnly = True
        Me.txtDescrContrato.TabStop = False
        Me.txtDescrContrato.Location = New System.Drawing.Point(214, 127)
        Me.txtDescrContrato.Name = "txtDescrContrato"
        Me.txtDescrContrato.Size = New System.Drawing.Size(500, 20)
        Me.txtDescrContrato.TabIndex = 24
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 157)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(95, 13)
        Me.Label48.Text = "Unid. Negócio:"
        Me.txtCodigoUnidNegocio.Location = New System.Drawing.Point(110, 154)
        Me.txtCodigoUnidNegocio.Name = "txtCodigoUnidNegocio"
        Me.txtCodigoUnidNegocio.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoUnidNegocio.TabIndex = 26
        Me.btPesqUnidNegocio.Image = My.Resources.Resources.search1
        Me.btPesqUnidNegocio.Location = New System.Drawing.Point(166, 152)
        Me.btPesqUnidNegocio.Name = "btPesqUnidNegocio"
        Me.btPesqUnidNegocio.Size = New System.Drawing.Size(24, 24)
        Me.btPesqUnidNegocio.TabIndex = 27
        Me.btLimparUnidNegocio.Image = My.Resources.Resources.remove1
        Me.btLimparUnidNegocio.Location = New System.Drawing.Point(190, 152)
        Me.btLimparUnidNegocio.Name = "btLimparUnidNegocio"
        Me.btLimparUnidNegocio.Size = New System.Drawing.Size(24, 24)
        Me.btLimparUnidNegocio.TabIndex = 28
        Me.txtDescrUnidNegocio.ReadOnly = True
        Me.txtDescrUnidNegocio.TabStop = False
        Me.txtDescrUnidNegocio.Location = New System.Drawing.Point(214, 154)
        Me.txtDescrUnidNegocio.Name = "txtDescrUnidNegocio"
        Me.txtDescrUnidNegocio.Size = New System.Drawing.Size(500, 20)
        Me.txtDescrUnidNegocio.TabIndex = 29
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(10, 184)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(95, 13)
        Me.Label67.Text = "Tipo Admissão:"
        Me.txtIdTipoAdmissao.Location = New System.Drawing.Point(110, 181)
        Me.txtIdTipoAdmissao.Name = "txtIdTipoAdmissao"
        Me.txtIdTipoAdmissao.Size = New System.Drawing.Size(50, 20)
        Me.txtIdTipoAdmissao.TabIndex = 31
        Me.btTipoAdmissao.Image = My.Resources.Resources.search1
        Me.btTipoAdmissao.Location = New System.Drawing.Point(166, 179)
        Me.btTipoAdmissao.Name = "btTipoAdmissao"
        Me.btTipoAdmissao.Size = New System.Drawing.Size(24, 24)
        Me.btTipoAdmissao.TabIndex = 32
        Me.btLimpaTipoAdmissao.Image = My.Resources.Resources.remove1
        Me.btLimpaTipoAdmissao.Location = New System.Drawing.Point(190, 179)
        Me.btLimpaTipoAdmissao.Name = "btLimpaTipoAdmissao"
        Me.btLimpaTipoAdmissao.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaTipoAdmissao.TabIndex = 33
        Me.txtTipoAdmissao.ReadOnly = True
        Me.txtTipoAdmissao.TabStop = False
        Me.txtTipoAdmissao.Location = New System.Drawing.Point(214, 181)
        Me.txtTipoAdmissao.Name = "txtTipoAdmissao"
        Me.txtTipoAdmissao.Size = New System.Drawing.Size(500, 20)
        Me.txtTipoAdmissao.TabIndex = 34
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(10, 211)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(95, 13)
        Me.Label68.Text = "Regime Jornada:"
        Me.txtIdRegimeJornada.Location = New System.Drawing.Point(110, 208)
        Me.txtIdRegimeJornada.Name = "txtIdRegimeJornada"
        Me.txtIdRegimeJornada.Size = New System.Drawing.Size(50, 20)
        Me.txtIdRegimeJornada.TabIndex = 36
        Me.btPesquisaRegimeJornada.Image = My.Resources.Resources.search1
        Me.btPesquisaRegimeJornada.Location = New System.Drawing.Point(166, 206)
        Me.btPesquisaRegimeJornada.Name = "btPesquisaRegimeJornada"
        Me.btPesquisaRegimeJornada.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaRegimeJornada.TabIndex = 37
        Me.btLimpaRegimeJornada.Image = My.Resources.Resources.remove1
        Me.btLimpaRegimeJornada.Location = New System.Drawing.Point(190, 206)
        Me.btLimpaRegimeJornada.Name = "btLimpaRegimeJornada"
        Me.btLimpaRegimeJornada.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaRegimeJornada.TabIndex = 38
        Me.txtRegimeJornada.ReadOnly = True
        Me.txtRegimeJornada.TabStop = False
        Me.txtRegimeJornada.Location = New System.Drawing.Point(214, 208)
        Me.txtRegimeJornada.Name = "txtRegimeJornada"
        Me.txtRegimeJornada.Size = New System.Drawing.Size(500, 20)
        Me.txtRegimeJornada.TabIndex = 39
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(10, 238)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(95, 13)
        Me.Label69.Text = "Tipo Jornada:"
        Me.txtIdTipoJornada.Location = New System.Drawing.Point(110, 235)
        Me.txtIdTipoJornada.Name = "txtIdTipoJornada"
        Me.txtIdTipoJornada.Size = New System.Drawing.Size(50, 20)
        Me.txtIdTipoJornada.TabIndex = 41
        Me.btPesquisaTipoJornada.Image = My.Resources.Resources.search1
        Me.btPesquisaTipoJornada.Location = New System.Drawing.Point(166, 233)
        Me.btPesquisaTipoJornada.Name = "btPesquisaTipoJornada"
        Me.btPesquisaTipoJornada.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaTipoJornada.TabIndex = 42
        Me.btLimparTipoJornada.Image = My.Resources.Resources.remove1
        Me.btLimparTipoJornada.Location = New System.Drawing.Point(190, 233)
        Me.btLimparTipoJornada.Name = "btLimparTipoJornada"
        Me.btLimparTipoJornada.Size = New System.Drawing.Size(24, 24)
        Me.btLimparTipoJornada.TabIndex = 43
        Me.txtTipoJornada.ReadOnly = True
        Me.txtTipoJornada.TabStop = False
        Me.txtTipoJornada.Location = New System.Drawing.Point(214, 235)
        Me.txtTipoJornada.Name = "txtTipoJornada"
        Me.txtTipoJornada.Size = New System.Drawing.Size(500, 20)
        Me.txtTipoJornada.TabIndex = 44
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(10, 265)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(95, 13)
        Me.Label43.Text = "Categoria:"
        Me.cmbCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoria.Location = New System.Drawing.Point(110, 262)
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Size = New System.Drawing.Size(640, 21)
        Me.cmbCategoria.TabIndex = 46
        Me.Agente.Controls.Add(Me.Label73)
        Me.Agente.Controls.Add(Me.dtInicio)
        Me.Agente.Controls.Add(Me.Label74)
        Me.Agente.Controls.Add(Me.txtDescricao)
        Me.Agente.Controls.Add(Me.Label75)
        Me.Agente.Controls.Add(Me.txtIdCodAgente)
        Me.Agente.Controls.Add(Me.btPesquisaAgente)
        Me.Agente.Controls.Add(Me.btLimparAgente)
        Me.Agente.Controls.Add(Me.txtAgente)
        Me.Agente.Controls.Add(Me.Label76)
        Me.Agente.Controls.Add(Me.txtDescricaoAgente)
        Me.Agente.Controls.Add(Me.Label77)
        Me.Agente.Controls.Add(Me.cmbUtilizEPC)
        Me.Agente.Controls.Add(Me.Label78)
        Me.Agente.Controls.Add(Me.cmdEficEPC)
        Me.Agente.Controls.Add(Me.Label83)
        Me.Agente.Controls.Add(Me.cmbUtilizarEPI)
        Me.Agente.Controls.Add(Me.Label79)
        Me.Agente.Controls.Add(Me.txtCpfResponsavel)
        Me.Agente.Controls.Add(Me.Label80)
        Me.Agente.Controls.Add(Me.cmdIdOC)
        Me.Agente.Controls.Add(Me.Label81)
        Me.Agente.Controls.Add(Me.txtNumeroOC)
        Me.Agente.Controls.Add(Me.Label82)
        Me.Agente.Controls.Add(Me.cmdEstadoOC)
        Me.Agente.Padding = New System.Windows.Forms.Padding(3)
        Me.Agente.Location = New System.Drawing.Point(4, 22)
        Me.Agente.Name = "Agente"
        Me.Agente.Size = New System.Drawing.Size(773, 554)
        Me.Agente.TabIndex = 5
        Me.Agente.Text = "Agente Nocivo"
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(15, 20)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(48, 13)
        Me.Label73.Text = "Início:"
        Me.dtInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtInicio.Location = New System.Drawing.Point(65, 17)
        Me.dtInicio.Name = "dtInicio"
        Me.dtInicio.Size = New System.Drawing.Size(95, 20)
        Me.dtInicio.TabIndex = 1
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(166, 20)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(126, 13)
        Me.Label74.Text = "Descrição Atividade:"
        Me.txtDescricao.MaxLength = 100
        Me.txtDescricao.Location = New System.Drawing.Point(294, 17)
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(470, 20)
        Me.txtDescricao.TabIndex = 3
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(15, 59)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(120, 13)
        Me.Label75.Text = "Cód. Agente Nocivo:"
        Me.txtIdCodAgente.ReadOnly = True
        Me.txtIdCodAgente.Location = New System.Drawing.Point(137, 56)
        Me.txtIdCodAgente.Name = "txtIdCodAgente"
        Me.txtIdCodAgente.Size = New System.Drawing.Size(50, 20)
        Me.txtIdCodAgente.TabIndex = 5
        Me.btPesquisaAgente.Image = My.Resources.Resources.search1
        Me.btPesquisaAgente.Location = New System.Drawing.Point(193, 54)
        Me.btPesquisaAgente.Name = "btPesquisaAgente"
        Me.btPesquisaAgente.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaAgente.TabIndex = 6
        Me.btLimparAgente.Image = My.Resources.Resources.remove1
        Me.btLimparAgente.Location = New System.Drawing.Point(217, 54)
        Me.btLimparAgente.Name = "btLimparAgente"
        Me.btLimparAgente.Size = New System.Drawing.Size(24, 24)
        Me.btLimparAgente.TabIndex = 7
        Me.txtAgente.ReadOnly = True
        Me.txtAgente.TabStop = False
        Me.txtAgente.Location = New System.Drawing.Point(241, 56)
        Me.txtAgente.Name = "txtAgente"
        Me.txtAgente.Size = New System.Drawing.Size(480, 20)
        Me.txtAgente.TabIndex = 8
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(15, 89)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(108, 13)
        Me.Label76.Text = "Descrição Agente:"
        Me.txtDescricaoAgente.Multiline = True
        Me.txtDescricaoAgente.Location = New System.Drawing.Point(125, 86)
        Me.txtDescricaoAgente.Name = "txtDescricaoAgente"
        Me.txtDescricaoAgente.Size = New System.Drawing.Size(620, 52)
        Me.txtDescricaoAgente.TabIndex = 10
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(15, 149)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(216, 13)
        Me.Label77.Text = "Medidas de proteção coletiva (EPC):"
        Me.cmbUtilizEPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUtilizEPC.Location = New System.Drawing.Point(233, 146)
        Me.cmbUtilizEPC.Name = "cmbUtilizEPC"
        Me.cmbUtilizEPC.Size = New System.Drawing.Size(160, 21)
        Me.cmbUtilizEPC.TabIndex = 12
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(399, 149)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(258, 13)
        Me.Label78.Text = "EPCs eficazes na neutralização dos riscos:"
        Me.cmdEficEPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdEficEPC.Location = New System.Drawing.Point(659, 146)
        Me.cmdEficEPC.Name = "cmdEficEPC"
        Me.cmdEficEPC.Size = New System.Drawing.Size(90, 21)
        Me.cmdEficEPC.TabIndex = 14
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(15, 187)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(114, 13)
        Me.Label83.Text = "Utilização de EPI:"
        Me.cmbUtilizarEPI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUtilizarEPI.Location = New System.Drawing.Point(131, 184)
        Me.cmbUtilizarEPI.Name = "cmbUtilizarEPI"
        Me.cmbUtilizarEPI.Size = New System.Drawing.Size(160, 21)
        Me.cmbUtilizarEPI.TabIndex = 16
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(297, 187)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(102, 13)
        Me.Label79.Text = "CPF Responsável:"
        Me.txtCpfResponsavel.Mask = "###,###,###-##"
        Me.txtCpfResponsavel.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtCpfResponsavel.Location = New System.Drawing.Point(401, 184)
        Me.txtCpfResponsavel.Name = "txtCpfResponsavel"
        Me.txtCpfResponsavel.Size = New System.Drawing.Size(100, 20)
        Me.txtCpfResponsavel.TabIndex = 18
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(15, 218)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(354, 13)
        Me.Label80.Text = "Orgão de classe do responsável pelos registros ambientais:"
        Me.cmdIdOC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdIdOC.Location = New System.Drawing.Point(371, 215)
        Me.cmdIdOC.Name = "cmdIdOC"
        Me.cmdIdOC.Size = New System.Drawing.Size(330, 21)
        Me.cmdIdOC.TabIndex = 20
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(15, 253)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(66, 13)
        Me.Label81.Text = "Número OC:"
        Me.txtNumeroOC.Location = New System.Drawing.Point(83, 250)
        Me.txtNumeroOC.Name = "txtNumeroOC"
        Me.txtNumeroOC.Size = New System.Drawing.Size(100, 20)
        Me.txtNumeroOC.TabIndex = 22
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(189, 253)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(66, 13)
        Me.Label82.Text = "Estado OC:"
        Me.cmdEstadoOC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdEstadoOC.Location = New System.Drawing.Point(257, 250)
        Me.cmdEstadoOC.Name = "cmdEstadoOC"
        Me.cmdEstadoOC.Size = New System.Drawing.Size(66, 21)
        Me.cmdEstadoOC.TabIndex = 24
        Me.ConvenioMedico.Controls.Add(Me.GroupBox10)
        Me.ConvenioMedico.Padding = New System.Windows.Forms.Padding(3)
        Me.ConvenioMedico.Location = New System.Drawing.Point(4, 22)
        Me.ConvenioMedico.Name = "ConvenioMedico"
        Me.ConvenioMedico.Size = New System.Drawing.Size(773, 554)
        Me.ConvenioMedico.TabIndex = 6
        Me.ConvenioMedico.Text = "Convênio Médico"
        Me.GroupBox10.Controls.Add(Me.Label97)
        Me.GroupBox10.Controls.Add(Me.txtNomeConvenio)
        Me.GroupBox10.Controls.Add(Me.Label96)
        Me.GroupBox10.Controls.Add(Me.txtDataNascimentoConvenio)
        Me.GroupBox10.Controls.Add(Me.Label93)
        Me.GroupBox10.Controls.Add(Me.txtCpfDependenteConvenio)
        Me.GroupBox10.Controls.Add(Me.Label86)
        Me.GroupBox10.Controls.Add(Me.cmbParentesco)
        Me.GroupBox10.Controls.Add(Me.rbConvenio)
        Me.GroupBox10.Controls.Add(Me.rbAgregado)
        Me.GroupBox10.Controls.Add(Me.btAdicionarConvenio)
        Me.GroupBox10.Controls.Add(Me.btRemoverConvenio)
        Me.GroupBox10.Controls.Add(Me.lvConvenio)
        Me.GroupBox10.Controls.Add(Me.txtCodigoConvenio)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(761, 540)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Convênio Médico"
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(10, 22)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(36, 13)
        Me.Label97.Text = "Nome:"
        Me.txtNomeConvenio.Location = New System.Drawing.Point(48, 19)
        Me.txtNomeConvenio.Name = "txtNomeConvenio"
        Me.txtNomeConvenio.Size = New System.Drawing.Size(390, 20)
        Me.txtNomeConvenio.TabIndex = 1
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(444, 22)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(72, 13)
        Me.Label96.Text = "Nascimento:"
        Me.txtDataNascimentoConvenio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataNascimentoConvenio.Location = New System.Drawing.Point(518, 19)
        Me.txtDataNascimentoConvenio.Name = "txtDataNascimentoConvenio"
        Me.txtDataNascimentoConvenio.Size = New System.Drawing.Size(95, 20)
        Me.txtDataNascimentoConvenio.TabIndex = 3
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(619, 22)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(30, 13)
        Me.Label93.Text = "CPF:"
        Me.txtCpfDependenteConvenio.Mask = "###,###,###-##"
        Me.txtCpfDependenteConvenio.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtCpfDependenteConvenio.Location = New System.Drawing.Point(651, 19)
        Me.txtCpfDependenteConvenio.Name = "txtCpfDependenteConvenio"
        Me.txtCpfDependenteConvenio.Size = New System.Drawing.Size(100, 20)
        Me.txtCpfDependenteConvenio.TabIndex = 5
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(10, 55)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(72, 13)
        Me.Label86.Text = "Parentesco:"
        Me.cmbParentesco.Items.AddRange(New Object() {"01 - Titular", "03 - Cônjuge/Companheiro(a)", "04 - Filho(a)", "06 - Enteado(a)", "08 - Pai/Mãe", "10 - Agregado/Outros"})
        Me.cmbParentesco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParentesco.Location = New System.Drawing.Point(84, 52)
        Me.cmbParentesco.Name = "cmbParentesco"
        Me.cmbParentesco.Size = New System.Drawing.Size(200, 21)
        Me.cmbParentesco.TabIndex = 7
        Me.rbConvenio.AutoSize = True
        Me.rbConvenio.Location = New System.Drawing.Point(290, 53)
        Me.rbConvenio.Name = "rbConvenio"
        Me.rbConvenio.Size = New System.Drawing.Size(78, 17)
        Me.rbConvenio.TabIndex = 8
        Me.rbConvenio.Text = "Convênio"
        Me.rbAgregado.AutoSize = True
        Me.rbAgregado.Location = New System.Drawing.Point(374, 53)
        Me.rbAgregado.Name = "rbAgregado"
        Me.rbAgregado.Size = New System.Drawing.Size(78, 17)
        Me.rbAgregado.TabIndex = 9
        Me.rbAgregado.Text = "Agregado"
        Me.btAdicionarConvenio.Image = My.Resources.Resources.add1
        Me.btAdicionarConvenio.Location = New System.Drawing.Point(645, 42)
        Me.btAdicionarConvenio.Name = "btAdicionarConvenio"
        Me.btAdicionarConvenio.Size = New System.Drawing.Size(51, 39)
        Me.btAdicionarConvenio.TabIndex = 10
        Me.btRemoverConvenio.Image = My.Resources.Resources.remove1
        Me.btRemoverConvenio.Location = New System.Drawing.Point(700, 42)
        Me.btRemoverConvenio.Name = "btRemoverConvenio"
        Me.btRemoverConvenio.Size = New System.Drawing.Size(51, 39)
        Me.btRemoverConvenio.TabIndex = 11
        Me.lvConvenio.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader14})
        Me.lvConvenio.FullRowSelect = True
        Me.lvConvenio.GridLines = True
        Me.lvConvenio.HideSelection = False
        Me.lvConvenio.MultiSelect = False
        Me.lvConvenio.Location = New System.Drawing.Point(10, 86)
        Me.lvConvenio.Name = "lvConvenio"
        Me.lvConvenio.Size = New System.Drawing.Size(741, 444)
        Me.lvConvenio.TabIndex = 12
        Me.lvConvenio.UseCompatibleStateImageBehavior = False
        Me.lvConvenio.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "Código"
        Me.ColumnHeader1.Width = 55
        Me.ColumnHeader2.Text = "Nome"
        Me.ColumnHeader2.Width = 250
        Me.ColumnHeader9.Text = "Nascimento"
        Me.ColumnHeader9.Width = 75
        Me.ColumnHeader10.Text = "Parentesco"
        Me.ColumnHeader10.Width = 130
        Me.ColumnHeader11.Text = "CPF"
        Me.ColumnHeader11.Width = 90
        Me.ColumnHeader14.Text = "Tipo"
        Me.ColumnHeader14.Width = 70
        Me.txtCodigoConvenio.TabStop = False
        Me.txtCodigoConvenio.Visible = False
        Me.txtCodigoConvenio.Location = New System.Drawing.Point(6, 506)
        Me.txtCodigoConvenio.Name = "txtCodigoConvenio"
        Me.txtCodigoConvenio.Size = New System.Drawing.Size(10, 20)
        Me.txtCodigoConvenio.TabIndex = 13
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(743, 18)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPrincipal.TabIndex = 1
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.separador1, Me.btPesquisar, Me.ToolStripSeparator1, Me.btFechar})
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(805, 54)
        Me.tsMenuPrincipal.TabIndex = 2
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        Me.btNovo.Image = My.Resources.Resources.add
        Me.btNovo.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btNovo.Name = "btNovo"
        Me.btNovo.Text = "&Novo"
        Me.btSalvar.Image = My.Resources.Resources.accept
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Text = "&Salvar"
        Me.btExcluir.Image = My.Resources.Resources.remove
        Me.btExcluir.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btExcluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.Text = "&Excluir"
        Me.separador1.Name = "separador1"
        Me.btPesquisar.Image = My.Resources.Resources.search
        Me.btPesquisar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btPesquisar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btPesquisar.Name = "btPesquisar"
        Me.btPesquisar.Text = "&Pesquisar"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.btFechar.Image = My.Resources.Resources.home
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Text = "Fechar"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 650)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCadastroTerceiro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Terceiros"
        Me.TabControl1.ResumeLayout(False)
        Me.Pessoal.ResumeLayout(False)
        Me.Pessoal.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.Profissional.ResumeLayout(False)
        Me.Profissional.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Complementar.ResumeLayout(False)
        Me.Complementar.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.Dependentes.ResumeLayout(False)
        Me.Dependentes.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Especificacao.ResumeLayout(False)
        Me.Especificacao.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Agente.ResumeLayout(False)
        Me.Agente.PerformLayout()
        Me.ConvenioMedico.ResumeLayout(False)
        Me.ConvenioMedico.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btPesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Agente As System.Windows.Forms.TabPage
    Friend WithEvents cmbUtilizarEPI As System.Windows.Forms.ComboBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents cmdEstadoOC As System.Windows.Forms.ComboBox
    Friend WithEvents txtNumeroOC As System.Windows.Forms.TextBox
    Friend WithEvents txtDescricaoAgente As System.Windows.Forms.TextBox
    Friend WithEvents txtAgente As System.Windows.Forms.TextBox
    Friend WithEvents txtIdCodAgente As System.Windows.Forms.TextBox
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents cmdIdOC As System.Windows.Forms.ComboBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents txtCpfResponsavel As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents cmdEficEPC As System.Windows.Forms.ComboBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents cmbUtilizEPC As System.Windows.Forms.ComboBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents btLimparAgente As System.Windows.Forms.Button
    Friend WithEvents btPesquisaAgente As System.Windows.Forms.Button
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents dtInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Especificacao As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTipoJornada As System.Windows.Forms.TextBox
    Friend WithEvents btLimparTipoJornada As System.Windows.Forms.Button
    Friend WithEvents btPesquisaTipoJornada As System.Windows.Forms.Button
    Friend WithEvents txtIdTipoJornada As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtTipoAdmissao As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaTipoAdmissao As System.Windows.Forms.Button
    Friend WithEvents btTipoAdmissao As System.Windows.Forms.Button
    Friend WithEvents txtIdTipoAdmissao As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtRegimeJornada As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaRegimeJornada As System.Windows.Forms.Button
    Friend WithEvents btPesquisaRegimeJornada As System.Windows.Forms.Button
    Friend WithEvents txtIdRegimeJornada As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtDescrUnidNegocio As System.Windows.Forms.TextBox
    Friend WithEvents btLimparUnidNegocio As System.Windows.Forms.Button
    Friend WithEvents btPesqUnidNegocio As System.Windows.Forms.Button
    Friend WithEvents txtCodigoUnidNegocio As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtDescrContrato As System.Windows.Forms.TextBox
    Friend WithEvents btLimparContrato As System.Windows.Forms.Button
    Friend WithEvents btPesqContrato As System.Windows.Forms.Button
    Friend WithEvents txtCodigoContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtDescrSindicato As System.Windows.Forms.TextBox
    Friend WithEvents btLimparSindicato As System.Windows.Forms.Button
    Friend WithEvents btPesqSindicato As System.Windows.Forms.Button

    Friend WithEvents txtCodigoSindicato As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents cmbCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtDescrSecao As System.Windows.Forms.TextBox
    Friend WithEvents btLimparSecao As System.Windows.Forms.Button
    Friend WithEvents btPesqSecao As System.Windows.Forms.Button
    Friend WithEvents txtCodigoSecao As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtDescrSetor As System.Windows.Forms.TextBox
    Friend WithEvents btLimparSetor As System.Windows.Forms.Button
    Friend WithEvents btPesqSetor As System.Windows.Forms.Button
    Friend WithEvents txtCodigoSetor As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtDescrDepto As System.Windows.Forms.TextBox
    Friend WithEvents btLimparDepto As System.Windows.Forms.Button
    Friend WithEvents btPesDepto As System.Windows.Forms.Button
    Friend WithEvents txtCodigoDepto As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ConvenioMedico As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCpfDependenteConvenio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents rbAgregado As System.Windows.Forms.RadioButton
    Friend WithEvents rbConvenio As System.Windows.Forms.RadioButton
    Friend WithEvents cmbParentesco As System.Windows.Forms.ComboBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoConvenio As System.Windows.Forms.TextBox
    Friend WithEvents lvConvenio As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btRemoverConvenio As System.Windows.Forms.Button
    Friend WithEvents btAdicionarConvenio As System.Windows.Forms.Button
    Friend WithEvents txtDataNascimentoConvenio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents txtNomeConvenio As System.Windows.Forms.TextBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Dependentes As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btEditar As System.Windows.Forms.Button
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents cmbDepSF As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cmbDepIRRF As System.Windows.Forms.ComboBox
    Friend WithEvents txtTipoDependente As System.Windows.Forms.TextBox
    Friend WithEvents txtLimparTipoDependente As System.Windows.Forms.Button
    Friend WithEvents btPesquisarTipoDependente As System.Windows.Forms.Button
    Friend WithEvents txtIdTipoDependente As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents cmbMunicipioFilho As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEstadoFilho As System.Windows.Forms.ComboBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents cmbCreche As System.Windows.Forms.ComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPensao As System.Windows.Forms.CheckBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtPensao As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDeficienteFilho As System.Windows.Forms.ComboBox
    Friend WithEvents chkDeficiente As System.Windows.Forms.CheckBox

    Friend WithEvents btnExcluirNacionalidadeFilho As System.Windows.Forms.Button
    Friend WithEvents btnPesquisarNacionalidadeFilho As System.Windows.Forms.Button
    Friend WithEvents txtIdNacionalidadeFilho As System.Windows.Forms.TextBox
    Friend WithEvents txtNacionalidadeFilho As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtSexoFilho As System.Windows.Forms.ComboBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtCpfFilho As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoFilho As System.Windows.Forms.TextBox
    Friend WithEvents lvFilho As System.Windows.Forms.ListView
    Friend WithEvents codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents nome As System.Windows.Forms.ColumnHeader
    Friend WithEvents cpf As System.Windows.Forms.ColumnHeader
    Friend WithEvents nascimento As System.Windows.Forms.ColumnHeader
    Friend WithEvents pensao As System.Windows.Forms.ColumnHeader
    Friend WithEvents valorPensao As System.Windows.Forms.ColumnHeader
    Friend WithEvents sexo As System.Windows.Forms.ColumnHeader
    Friend WithEvents creche As System.Windows.Forms.ColumnHeader
    Friend WithEvents Nacionalidade As System.Windows.Forms.ColumnHeader
    Friend WithEvents deficiente As System.Windows.Forms.ColumnHeader
    Friend WithEvents tipoDeficiente As System.Windows.Forms.ColumnHeader
    Friend WithEvents estado As System.Windows.Forms.ColumnHeader
    Friend WithEvents municipio As System.Windows.Forms.ColumnHeader
    Friend WithEvents tipoDependente As System.Windows.Forms.ColumnHeader
    Friend WithEvents depIrrf As System.Windows.Forms.ColumnHeader
    Friend WithEvents depSF As System.Windows.Forms.ColumnHeader
    Friend WithEvents btDelFilho As System.Windows.Forms.Button
    Friend WithEvents btAddFilho As System.Windows.Forms.Button
    Friend WithEvents txtDataNasctoFilho As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFilho As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Complementar As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents txtConjugeCPF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtConjuge As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRGMae As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtCPFMae As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtDataNasctoMae As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtNomeMae As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtRGPai As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtCPFPai As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDataNasctoPai As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNomePai As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDescricaoTipoLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents txtTipoLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents btLimparTipoLogradouro As System.Windows.Forms.Button
    Friend WithEvents btPesquisaTipoLogradouro As System.Windows.Forms.Button
    Friend WithEvents txtIdTipoLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents cboMunicipioColaborador As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cboEstadoColaborador As System.Windows.Forms.ComboBox
    Friend WithEvents txtComplemento As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtCEP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtBairro As System.Windows.Forms.TextBox

    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDescrLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Profissional As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroCbo As System.Windows.Forms.TextBox
    Friend WithEvents cboCentroCusto As System.Windows.Forms.ComboBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents cboTempoParcial As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents cboUnidadePagamento As System.Windows.Forms.ComboBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents rbCalculoDia As System.Windows.Forms.RadioButton
    Friend WithEvents rbCalculoHora As System.Windows.Forms.RadioButton
    Friend WithEvents txtSerie As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtSalario As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtHoraSemana As System.Windows.Forms.TextBox
    Friend WithEvents txtDescrCBO As System.Windows.Forms.TextBox
    Friend WithEvents btLimparCBO As System.Windows.Forms.Button
    Friend WithEvents btPesqCBO As System.Windows.Forms.Button
    Friend WithEvents txtCodigoCBO As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDataDemissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDataAdmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCartTrabalho As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Pessoal As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPoupanca As System.Windows.Forms.RadioButton
    Friend WithEvents rbContaCorrente As System.Windows.Forms.RadioButton
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents cboBanco As System.Windows.Forms.ComboBox
    Friend WithEvents txtConta As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents txtAgencia As System.Windows.Forms.TextBox
    Friend WithEvents txtDataVencimento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtDataEmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtCategoria As System.Windows.Forms.TextBox
    Friend WithEvents txtCNH As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtAnoChegada As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cmbGrau As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmbDeficiencia As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmbRaca As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents btLimparNacionalidade As System.Windows.Forms.Button
    Friend WithEvents btPesqNacionalidade As System.Windows.Forms.Button
    Friend WithEvents txtCodigoNacionalidade As System.Windows.Forms.TextBox
    Friend WithEvents cmbEstadoCivil As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rbFeminino As System.Windows.Forms.RadioButton
    Friend WithEvents rbMasculino As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDescrNacionalidade As System.Windows.Forms.TextBox
End Class
