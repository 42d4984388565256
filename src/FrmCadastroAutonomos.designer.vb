Partial Class FrmCadastroAutonomos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pessoal = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAtivo = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.cboCentroCusto = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.chkSemVinculo = New System.Windows.Forms.CheckBox
        Me.txtTotalHoras = New System.Windows.Forms.TextBox
        Me.txtHora4 = New System.Windows.Forms.TextBox
        Me.txtHora3 = New System.Windows.Forms.TextBox
        Me.txtHora2 = New System.Windows.Forms.TextBox
        Me.txtHora1 = New System.Windows.Forms.TextBox
        Me.txtDescricaoHorario = New System.Windows.Forms.TextBox
        Me.btLimpaHorario = New System.Windows.Forms.Button
        Me.btPesquisaHorario = New System.Windows.Forms.Button
        Me.txtIdHorario = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.rbCalculoDia = New System.Windows.Forms.RadioButton
        Me.rbCalculoHora = New System.Windows.Forms.RadioButton
        Me.txtDiasMensal = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtAdmissao = New System.Windows.Forms.DateTimePicker
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtHoraMes = New System.Windows.Forms.TextBox
        Me.cmbCategoria = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtSalario = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtSerie = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtDescrCBO = New System.Windows.Forms.TextBox
        Me.btLimparCBO = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtCodigoCBO = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtPis = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.txtCartTrabalho = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.txtDataVencimento = New System.Windows.Forms.DateTimePicker
        Me.Label64 = New System.Windows.Forms.Label
        Me.txtDataEmissao = New System.Windows.Forms.DateTimePicker
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtCategoria = New System.Windows.Forms.TextBox
        Me.txtCNH = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbGrau = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmbDeficiencia = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbRaca = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.btLimparNacionalidade = New System.Windows.Forms.Button
        Me.btPesqNacionalidade = New System.Windows.Forms.Button
        Me.txtCodigoNacionalidade = New System.Windows.Forms.TextBox
        Me.cmbEstadoCivil = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.rbFeminino = New System.Windows.Forms.RadioButton
        Me.rbMasculino = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDescrNacionalidade = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDataNascto = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtOrgao = New System.Windows.Forms.TextBox
        Me.txtRG = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCPF = New System.Windows.Forms.MaskedTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCodigo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.complementar = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtFilhoBrasileiro = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.cboCasado = New System.Windows.Forms.ComboBox
        Me.txtDataChegada = New System.Windows.Forms.DateTimePicker
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.cboClassificacao = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboCadastroInicial = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboCategoria = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDataInicio = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtDataFim = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboNatureza = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtDescricaoTipoLogradouro = New System.Windows.Forms.TextBox
        Me.txtTipoLogradouro = New System.Windows.Forms.TextBox
        Me.btLimparTipoLogradouro = New System.Windows.Forms.Button
        Me.btPesquisaTipoLogradouro = New System.Windows.Forms.Button
        Me.txtIdTipoLogradouro = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.cboMunicipioColaborador = New System.Windows.Forms.ComboBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.cboEstadoColaborador = New System.Windows.Forms.ComboBox
        Me.txtComplemento = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.txtNumero = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtCEP = New System.Windows.Forms.MaskedTextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtBairro = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtDescrLogradouro = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Dependentes = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.cmbDepSF = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmbDepIRRF = New System.Windows.Forms.ComboBox
        Me.txtTipoDependente = New System.Windows.Forms.TextBox
        Me.txtLimparTipoDependente = New System.Windows.Forms.Button
        Me.btPesquisarTipoDependente = New System.Windows.Forms.Button
        Me.txtIdTipoDependente = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.cmbMunicipioFilho = New System.Windows.Forms.ComboBox
        Me.cmbEstadoFilho = New System.Windows.Forms.ComboBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.cmbCreche = New System.Windows.Forms.ComboBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkPensao = New System.Windows.Forms.CheckBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtPensao = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmbDeficienteFilho = New System.Windows.Forms.ComboBox
        Me.chkDeficiente = New System.Windows.Forms.CheckBox
        Me.btnExcluirNacionalidadeFilho = New System.Windows.Forms.Button
        Me.btnPesquisarNacionalidadeFilho = New System.Windows.Forms.Button
        Me.txtIdNacionalidadeFilho = New System.Windows.Forms.TextBox
        Me.txtNacionalidadeFilho = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtSexoFilho = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtCpfFilho = New System.Windows.Forms.MaskedTextBox
        Me.Label45 = New System.Windows.Forms.Label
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
        Me.TipoDependente = New System.Windows.Forms.ColumnHeader
        Me.depIrrf = New System.Windows.Forms.ColumnHeader
        Me.depSl = New System.Windows.Forms.ColumnHeader
        Me.btDelFilho = New System.Windows.Forms.Button
        Me.btAddFilho = New System.Windows.Forms.Button
        Me.txtDataNasctoFilho = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNomeFilho = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.agente = New System.Windows.Forms.TabPage
        Me.cmbUtilizarEPI = New System.Windows.Forms.ComboBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.cmdEstadoOC = New System.Windows.Forms.ComboBox
        Me.txtNumeroOC = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.cmdIdOC = New System.Windows.Forms.ComboBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.txtCpfResponsavel = New System.Windows.Forms.MaskedTextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.cmdEficEPC = New System.Windows.Forms.ComboBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.cmbUtilizEPC = New System.Windows.Forms.ComboBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.txtDescricaoAgente = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.txtAgente = New System.Windows.Forms.TextBox
        Me.btLimparAgente = New System.Windows.Forms.Button
        Me.btPesquisaAgente = New System.Windows.Forms.Button
        Me.txtIdCodAgente = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.txtDescricao = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.dtInicio = New System.Windows.Forms.DateTimePicker
        Me.Label73 = New System.Windows.Forms.Label
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip
        Me.btNovo = New System.Windows.Forms.ToolStripButton
        Me.btSalvar = New System.Windows.Forms.ToolStripButton
        Me.btExcluir = New System.Windows.Forms.ToolStripButton
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator
        Me.btPesquisar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btFechar = New System.Windows.Forms.ToolStripButton
        Me.chkGeracaoSefip = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.pessoal.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.complementar.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Dependentes.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.agente.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.pessoal)
        Me.TabControl1.Controls.Add(Me.complementar)
        Me.TabControl1.Controls.Add(Me.Dependentes)
        Me.TabControl1.Controls.Add(Me.agente)
        Me.TabControl1.Location = New System.Drawing.Point(12, 63)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(781, 502)
        Me.TabControl1.TabIndex = 3
        '
        'pessoal
        '
        Me.pessoal.Controls.Add(Me.GroupBox1)
        Me.pessoal.Location = New System.Drawing.Point(4, 22)
        Me.pessoal.Name = "pessoal"
        Me.pessoal.Padding = New System.Windows.Forms.Padding(3)
        Me.pessoal.Size = New System.Drawing.Size(773, 476)
        Me.pessoal.TabIndex = 0
        Me.pessoal.Text = "Pessoal"
        Me.pessoal.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkAtivo)
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.txtDataVencimento)
        Me.GroupBox1.Controls.Add(Me.Label64)
        Me.GroupBox1.Controls.Add(Me.txtDataEmissao)
        Me.GroupBox1.Controls.Add(Me.Label63)
        Me.GroupBox1.Controls.Add(Me.Label62)
        Me.GroupBox1.Controls.Add(Me.txtCategoria)
        Me.GroupBox1.Controls.Add(Me.txtCNH)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.cmbGrau)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.cmbDeficiencia)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.cmbRaca)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.btLimparNacionalidade)
        Me.GroupBox1.Controls.Add(Me.btPesqNacionalidade)
        Me.GroupBox1.Controls.Add(Me.txtCodigoNacionalidade)
        Me.GroupBox1.Controls.Add(Me.cmbEstadoCivil)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.rbFeminino)
        Me.GroupBox1.Controls.Add(Me.rbMasculino)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtDescrNacionalidade)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDataNascto)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtOrgao)
        Me.GroupBox1.Controls.Add(Me.txtRG)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCPF)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtNome)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCodigo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(761, 464)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dados Cadastrais"
        '
        'chkAtivo
        '
        Me.chkAtivo.AutoSize = True
        Me.chkAtivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAtivo.Location = New System.Drawing.Point(702, 18)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.Size = New System.Drawing.Size(50, 17)
        Me.chkAtivo.TabIndex = 4
        Me.chkAtivo.Text = "Ativo"
        Me.chkAtivo.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkGeracaoSefip)
        Me.GroupBox10.Controls.Add(Me.cboCentroCusto)
        Me.GroupBox10.Controls.Add(Me.Label29)
        Me.GroupBox10.Controls.Add(Me.chkSemVinculo)
        Me.GroupBox10.Controls.Add(Me.txtTotalHoras)
        Me.GroupBox10.Controls.Add(Me.txtHora4)
        Me.GroupBox10.Controls.Add(Me.txtHora3)
        Me.GroupBox10.Controls.Add(Me.txtHora2)
        Me.GroupBox10.Controls.Add(Me.txtHora1)
        Me.GroupBox10.Controls.Add(Me.txtDescricaoHorario)
        Me.GroupBox10.Controls.Add(Me.btLimpaHorario)
        Me.GroupBox10.Controls.Add(Me.btPesquisaHorario)
        Me.GroupBox10.Controls.Add(Me.txtIdHorario)
        Me.GroupBox10.Controls.Add(Me.Label65)
        Me.GroupBox10.Controls.Add(Me.rbCalculoDia)
        Me.GroupBox10.Controls.Add(Me.rbCalculoHora)
        Me.GroupBox10.Controls.Add(Me.txtDiasMensal)
        Me.GroupBox10.Controls.Add(Me.Label51)
        Me.GroupBox10.Controls.Add(Me.txtAdmissao)
        Me.GroupBox10.Controls.Add(Me.Label28)
        Me.GroupBox10.Controls.Add(Me.Label27)
        Me.GroupBox10.Controls.Add(Me.txtHoraMes)
        Me.GroupBox10.Controls.Add(Me.cmbCategoria)
        Me.GroupBox10.Controls.Add(Me.Label43)
        Me.GroupBox10.Controls.Add(Me.txtSalario)
        Me.GroupBox10.Controls.Add(Me.Label23)
        Me.GroupBox10.Controls.Add(Me.txtSerie)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Controls.Add(Me.txtDescrCBO)
        Me.GroupBox10.Controls.Add(Me.btLimparCBO)
        Me.GroupBox10.Controls.Add(Me.Button2)
        Me.GroupBox10.Controls.Add(Me.txtCodigoCBO)
        Me.GroupBox10.Controls.Add(Me.Label47)
        Me.GroupBox10.Controls.Add(Me.txtPis)
        Me.GroupBox10.Controls.Add(Me.Label67)
        Me.GroupBox10.Controls.Add(Me.txtCartTrabalho)
        Me.GroupBox10.Controls.Add(Me.Label68)
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(17, 199)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(731, 242)
        Me.GroupBox10.TabIndex = 42
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Dados trabalhistas"
        '
        'cboCentroCusto
        '
        Me.cboCentroCusto.AccessibleDescription = "Categoria"
        Me.cboCentroCusto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCentroCusto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCentroCusto.FormattingEnabled = True
        Me.cboCentroCusto.Location = New System.Drawing.Point(113, 211)
        Me.cboCentroCusto.Name = "cboCentroCusto"
        Me.cboCentroCusto.Size = New System.Drawing.Size(334, 21)
        Me.cboCentroCusto.TabIndex = 72
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(21, 214)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(86, 13)
        Me.Label29.TabIndex = 71
        Me.Label29.Text = "Centro de Custo:"
        '
        'chkSemVinculo
        '
        Me.chkSemVinculo.AutoSize = True
        Me.chkSemVinculo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSemVinculo.Location = New System.Drawing.Point(23, 190)
        Me.chkSemVinculo.Name = "chkSemVinculo"
        Me.chkSemVinculo.Size = New System.Drawing.Size(138, 17)
        Me.chkSemVinculo.TabIndex = 67
        Me.chkSemVinculo.Text = "Autônomo Sem Vínculo"
        Me.chkSemVinculo.UseVisualStyleBackColor = True
        '
        'txtTotalHoras
        '
        Me.txtTotalHoras.AccessibleDescription = ""
        Me.txtTotalHoras.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalHoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalHoras.Location = New System.Drawing.Point(534, 164)
        Me.txtTotalHoras.Name = "txtTotalHoras"
        Me.txtTotalHoras.ReadOnly = True
        Me.txtTotalHoras.Size = New System.Drawing.Size(73, 20)
        Me.txtTotalHoras.TabIndex = 70
        Me.txtTotalHoras.TabStop = False
        Me.txtTotalHoras.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHora4
        '
        Me.txtHora4.AccessibleDescription = ""
        Me.txtHora4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHora4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora4.Location = New System.Drawing.Point(432, 164)
        Me.txtHora4.Name = "txtHora4"
        Me.txtHora4.ReadOnly = True
        Me.txtHora4.Size = New System.Drawing.Size(59, 20)
        Me.txtHora4.TabIndex = 68
        Me.txtHora4.TabStop = False
        Me.txtHora4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHora3
        '
        Me.txtHora3.AccessibleDescription = ""
        Me.txtHora3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHora3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora3.Location = New System.Drawing.Point(364, 164)
        Me.txtHora3.Name = "txtHora3"
        Me.txtHora3.ReadOnly = True
        Me.txtHora3.Size = New System.Drawing.Size(59, 20)
        Me.txtHora3.TabIndex = 67
        Me.txtHora3.TabStop = False
        Me.txtHora3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHora2
        '
        Me.txtHora2.AccessibleDescription = ""
        Me.txtHora2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHora2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora2.Location = New System.Drawing.Point(279, 164)
        Me.txtHora2.Name = "txtHora2"
        Me.txtHora2.ReadOnly = True
        Me.txtHora2.Size = New System.Drawing.Size(59, 20)
        Me.txtHora2.TabIndex = 66
        Me.txtHora2.TabStop = False
        Me.txtHora2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHora1
        '
        Me.txtHora1.AccessibleDescription = ""
        Me.txtHora1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHora1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora1.Location = New System.Drawing.Point(211, 164)
        Me.txtHora1.Name = "txtHora1"
        Me.txtHora1.ReadOnly = True
        Me.txtHora1.Size = New System.Drawing.Size(59, 20)
        Me.txtHora1.TabIndex = 65
        Me.txtHora1.TabStop = False
        Me.txtHora1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDescricaoHorario
        '
        Me.txtDescricaoHorario.AccessibleDescription = "Descrição CBO"
        Me.txtDescricaoHorario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricaoHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoHorario.Location = New System.Drawing.Point(209, 139)
        Me.txtDescricaoHorario.Name = "txtDescricaoHorario"
        Me.txtDescricaoHorario.ReadOnly = True
        Me.txtDescricaoHorario.Size = New System.Drawing.Size(456, 20)
        Me.txtDescricaoHorario.TabIndex = 64
        Me.txtDescricaoHorario.TabStop = False
        '
        'btLimpaHorario
        '
        Me.btLimpaHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpaHorario.Image = My.Resources.Resources.remove1
        Me.btLimpaHorario.Location = New System.Drawing.Point(180, 137)
        Me.btLimpaHorario.Name = "btLimpaHorario"
        Me.btLimpaHorario.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaHorario.TabIndex = 63
        Me.btLimpaHorario.UseVisualStyleBackColor = True
        '
        'btPesquisaHorario
        '
        Me.btPesquisaHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaHorario.Image = My.Resources.Resources.search1
        Me.btPesquisaHorario.Location = New System.Drawing.Point(156, 137)
        Me.btPesquisaHorario.Name = "btPesquisaHorario"
        Me.btPesquisaHorario.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaHorario.TabIndex = 62
        Me.btPesquisaHorario.UseVisualStyleBackColor = True
        '
        'txtIdHorario
        '
        Me.txtIdHorario.AccessibleDescription = "Código CBO"
        Me.txtIdHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdHorario.Location = New System.Drawing.Point(100, 139)
        Me.txtIdHorario.Name = "txtIdHorario"
        Me.txtIdHorario.Size = New System.Drawing.Size(50, 20)
        Me.txtIdHorario.TabIndex = 61
        Me.txtIdHorario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(21, 142)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(72, 13)
        Me.Label65.TabIndex = 60
        Me.Label65.Text = "Horário Trab.:"
        '
        'rbCalculoDia
        '
        Me.rbCalculoDia.AutoSize = True
        Me.rbCalculoDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCalculoDia.Location = New System.Drawing.Point(596, 212)
        Me.rbCalculoDia.Name = "rbCalculoDia"
        Me.rbCalculoDia.Size = New System.Drawing.Size(129, 17)
        Me.rbCalculoDia.TabIndex = 45
        Me.rbCalculoDia.TabStop = True
        Me.rbCalculoDia.Text = "Cálculo Folha por dias"
        Me.rbCalculoDia.UseVisualStyleBackColor = True
        '
        'rbCalculoHora
        '
        Me.rbCalculoHora.AutoSize = True
        Me.rbCalculoHora.Checked = True
        Me.rbCalculoHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCalculoHora.Location = New System.Drawing.Point(450, 213)
        Me.rbCalculoHora.Name = "rbCalculoHora"
        Me.rbCalculoHora.Size = New System.Drawing.Size(136, 17)
        Me.rbCalculoHora.TabIndex = 44
        Me.rbCalculoHora.TabStop = True
        Me.rbCalculoHora.Text = "Cálculo Folha por horas"
        Me.rbCalculoHora.UseVisualStyleBackColor = True
        '
        'txtDiasMensal
        '
        Me.txtDiasMensal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiasMensal.Location = New System.Drawing.Point(586, 45)
        Me.txtDiasMensal.Name = "txtDiasMensal"
        Me.txtDiasMensal.Size = New System.Drawing.Size(50, 20)
        Me.txtDiasMensal.TabIndex = 43
        Me.txtDiasMensal.Text = "30"
        Me.txtDiasMensal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(510, 48)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(70, 13)
        Me.Label51.TabIndex = 42
        Me.Label51.Text = "Dias/Mensal:"
        '
        'txtAdmissao
        '
        Me.txtAdmissao.AccessibleDescription = "Data Admissão"
        Me.txtAdmissao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdmissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtAdmissao.Location = New System.Drawing.Point(629, 18)
        Me.txtAdmissao.Name = "txtAdmissao"
        Me.txtAdmissao.Size = New System.Drawing.Size(85, 20)
        Me.txtAdmissao.TabIndex = 40
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(574, 22)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 13)
        Me.Label28.TabIndex = 41
        Me.Label28.Text = "Admissão:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(366, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 13)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "Hora/Mês:"
        '
        'txtHoraMes
        '
        Me.txtHoraMes.AccessibleDescription = "Código Evento"
        Me.txtHoraMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraMes.Location = New System.Drawing.Point(429, 45)
        Me.txtHoraMes.MaxLength = 4
        Me.txtHoraMes.Name = "txtHoraMes"
        Me.txtHoraMes.Size = New System.Drawing.Size(59, 20)
        Me.txtHoraMes.TabIndex = 27
        Me.txtHoraMes.Text = "220"
        Me.txtHoraMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCategoria
        '
        Me.cmbCategoria.AccessibleDescription = "Categoria"
        Me.cmbCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCategoria.FormattingEnabled = True
        Me.cmbCategoria.Location = New System.Drawing.Point(99, 107)
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Size = New System.Drawing.Size(626, 21)
        Me.cmbCategoria.TabIndex = 32
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(38, 110)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(55, 13)
        Me.Label43.TabIndex = 25
        Me.Label43.Text = "Categoria:"
        '
        'txtSalario
        '
        Me.txtSalario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalario.Location = New System.Drawing.Point(450, 19)
        Me.txtSalario.Name = "txtSalario"
        Me.txtSalario.Size = New System.Drawing.Size(100, 20)
        Me.txtSalario.TabIndex = 25
        Me.txtSalario.Text = "0,00"
        Me.txtSalario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(357, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(92, 13)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Salário Base (R$):"
        '
        'txtSerie
        '
        Me.txtSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerie.Location = New System.Drawing.Point(245, 19)
        Me.txtSerie.MaxLength = 50
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Size = New System.Drawing.Size(100, 20)
        Me.txtSerie.TabIndex = 24
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(205, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(34, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Série:"
        '
        'txtDescrCBO
        '
        Me.txtDescrCBO.AccessibleDescription = "Descrição CBO"
        Me.txtDescrCBO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrCBO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrCBO.Location = New System.Drawing.Point(208, 73)
        Me.txtDescrCBO.Name = "txtDescrCBO"
        Me.txtDescrCBO.ReadOnly = True
        Me.txtDescrCBO.Size = New System.Drawing.Size(517, 20)
        Me.txtDescrCBO.TabIndex = 31
        Me.txtDescrCBO.TabStop = False
        '
        'btLimparCBO
        '
        Me.btLimparCBO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparCBO.Image = My.Resources.Resources.remove1
        Me.btLimparCBO.Location = New System.Drawing.Point(179, 71)
        Me.btLimparCBO.Name = "btLimparCBO"
        Me.btLimparCBO.Size = New System.Drawing.Size(24, 24)
        Me.btLimparCBO.TabIndex = 30
        Me.btLimparCBO.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = My.Resources.Resources.search1
        Me.Button2.Location = New System.Drawing.Point(155, 71)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 29
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtCodigoCBO
        '
        Me.txtCodigoCBO.AccessibleDescription = "Código CBO"
        Me.txtCodigoCBO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoCBO.Location = New System.Drawing.Point(99, 73)
        Me.txtCodigoCBO.Name = "txtCodigoCBO"
        Me.txtCodigoCBO.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoCBO.TabIndex = 28
        Me.txtCodigoCBO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(40, 76)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 13)
        Me.Label47.TabIndex = 10
        Me.Label47.Text = "Profissão:"
        '
        'txtPis
        '
        Me.txtPis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPis.Location = New System.Drawing.Point(99, 45)
        Me.txtPis.MaxLength = 12
        Me.txtPis.Name = "txtPis"
        Me.txtPis.Size = New System.Drawing.Size(246, 20)
        Me.txtPis.TabIndex = 26
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(26, 48)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(67, 13)
        Me.Label67.TabIndex = 4
        Me.Label67.Text = "PIS/PASEP:"
        '
        'txtCartTrabalho
        '
        Me.txtCartTrabalho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCartTrabalho.Location = New System.Drawing.Point(99, 19)
        Me.txtCartTrabalho.MaxLength = 100
        Me.txtCartTrabalho.Name = "txtCartTrabalho"
        Me.txtCartTrabalho.Size = New System.Drawing.Size(100, 20)
        Me.txtCartTrabalho.TabIndex = 23
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(16, 22)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(77, 13)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Cart. Trabalho:"
        '
        'txtDataVencimento
        '
        Me.txtDataVencimento.AccessibleDescription = "Data Vencimento"
        Me.txtDataVencimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataVencimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataVencimento.Location = New System.Drawing.Point(588, 100)
        Me.txtDataVencimento.Name = "txtDataVencimento"
        Me.txtDataVencimento.Size = New System.Drawing.Size(85, 20)
        Me.txtDataVencimento.TabIndex = 12
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(516, 104)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(66, 13)
        Me.Label64.TabIndex = 40
        Me.Label64.Text = "Vencimento:"
        '
        'txtDataEmissao
        '
        Me.txtDataEmissao.AccessibleDescription = "Data Emissão"
        Me.txtDataEmissao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataEmissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataEmissao.Location = New System.Drawing.Point(424, 100)
        Me.txtDataEmissao.Name = "txtDataEmissao"
        Me.txtDataEmissao.Size = New System.Drawing.Size(85, 20)
        Me.txtDataEmissao.TabIndex = 11
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(372, 104)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(49, 13)
        Me.Label63.TabIndex = 38
        Me.Label63.Text = "Emissão:"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(228, 104)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(55, 13)
        Me.Label62.TabIndex = 37
        Me.Label62.Text = "Categoria:"
        '
        'txtCategoria
        '
        Me.txtCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategoria.Location = New System.Drawing.Point(285, 100)
        Me.txtCategoria.MaxLength = 5
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.Size = New System.Drawing.Size(81, 20)
        Me.txtCategoria.TabIndex = 10
        '
        'txtCNH
        '
        Me.txtCNH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNH.Location = New System.Drawing.Point(78, 100)
        Me.txtCNH.MaxLength = 20
        Me.txtCNH.Name = "txtCNH"
        Me.txtCNH.Size = New System.Drawing.Size(142, 20)
        Me.txtCNH.TabIndex = 9
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(38, 104)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(33, 13)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "CNH:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(322, 73)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 13)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "Orgão:"
        '
        'cmbGrau
        '
        Me.cmbGrau.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGrau.FormattingEnabled = True
        Me.cmbGrau.Location = New System.Drawing.Point(534, 129)
        Me.cmbGrau.Name = "cmbGrau"
        Me.cmbGrau.Size = New System.Drawing.Size(218, 21)
        Me.cmbGrau.TabIndex = 15
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(452, 132)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 13)
        Me.Label40.TabIndex = 22
        Me.Label40.Text = "Grau Instrução:"
        '
        'cmbDeficiencia
        '
        Me.cmbDeficiencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeficiencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDeficiencia.FormattingEnabled = True
        Me.cmbDeficiencia.Location = New System.Drawing.Point(273, 129)
        Me.cmbDeficiencia.Name = "cmbDeficiencia"
        Me.cmbDeficiencia.Size = New System.Drawing.Size(163, 21)
        Me.cmbDeficiencia.TabIndex = 14
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(204, 132)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(63, 13)
        Me.Label39.TabIndex = 20
        Me.Label39.Text = "Deficiência:"
        '
        'cmbRaca
        '
        Me.cmbRaca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRaca.FormattingEnabled = True
        Me.cmbRaca.Location = New System.Drawing.Point(77, 129)
        Me.cmbRaca.Name = "cmbRaca"
        Me.cmbRaca.Size = New System.Drawing.Size(121, 21)
        Me.cmbRaca.TabIndex = 13
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(14, 132)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(57, 13)
        Me.Label38.TabIndex = 18
        Me.Label38.Text = "Raça/Cor:"
        '
        'btLimparNacionalidade
        '
        Me.btLimparNacionalidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparNacionalidade.Image = My.Resources.Resources.remove1
        Me.btLimparNacionalidade.Location = New System.Drawing.Point(175, 160)
        Me.btLimparNacionalidade.Name = "btLimparNacionalidade"
        Me.btLimparNacionalidade.Size = New System.Drawing.Size(23, 23)
        Me.btLimparNacionalidade.TabIndex = 18
        Me.btLimparNacionalidade.UseVisualStyleBackColor = True
        '
        'btPesqNacionalidade
        '
        Me.btPesqNacionalidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqNacionalidade.Image = My.Resources.Resources.search1
        Me.btPesqNacionalidade.Location = New System.Drawing.Point(151, 160)
        Me.btPesqNacionalidade.Name = "btPesqNacionalidade"
        Me.btPesqNacionalidade.Size = New System.Drawing.Size(23, 23)
        Me.btPesqNacionalidade.TabIndex = 17
        Me.btPesqNacionalidade.UseVisualStyleBackColor = True
        '
        'txtCodigoNacionalidade
        '
        Me.txtCodigoNacionalidade.AccessibleDescription = "Código CBO"
        Me.txtCodigoNacionalidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoNacionalidade.Location = New System.Drawing.Point(95, 162)
        Me.txtCodigoNacionalidade.Name = "txtCodigoNacionalidade"
        Me.txtCodigoNacionalidade.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoNacionalidade.TabIndex = 16
        Me.txtCodigoNacionalidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbEstadoCivil
        '
        Me.cmbEstadoCivil.AccessibleDescription = "Estado Civil"
        Me.cmbEstadoCivil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstadoCivil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEstadoCivil.FormattingEnabled = True
        Me.cmbEstadoCivil.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cmbEstadoCivil.Location = New System.Drawing.Point(538, 162)
        Me.cmbEstadoCivil.Name = "cmbEstadoCivil"
        Me.cmbEstadoCivil.Size = New System.Drawing.Size(125, 21)
        Me.cmbEstadoCivil.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(482, 165)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Est. Civil:"
        '
        'rbFeminino
        '
        Me.rbFeminino.AutoSize = True
        Me.rbFeminino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFeminino.Location = New System.Drawing.Point(429, 20)
        Me.rbFeminino.Name = "rbFeminino"
        Me.rbFeminino.Size = New System.Drawing.Size(67, 17)
        Me.rbFeminino.TabIndex = 3
        Me.rbFeminino.TabStop = True
        Me.rbFeminino.Text = "Feminino"
        Me.rbFeminino.UseVisualStyleBackColor = True
        '
        'rbMasculino
        '
        Me.rbMasculino.AutoSize = True
        Me.rbMasculino.Checked = True
        Me.rbMasculino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbMasculino.Location = New System.Drawing.Point(350, 20)
        Me.rbMasculino.Name = "rbMasculino"
        Me.rbMasculino.Size = New System.Drawing.Size(73, 17)
        Me.rbMasculino.TabIndex = 2
        Me.rbMasculino.TabStop = True
        Me.rbMasculino.Text = "Masculino"
        Me.rbMasculino.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(310, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Sexo:"
        '
        'txtDescrNacionalidade
        '
        Me.txtDescrNacionalidade.AccessibleDescription = "Nacionalidade"
        Me.txtDescrNacionalidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrNacionalidade.Location = New System.Drawing.Point(204, 162)
        Me.txtDescrNacionalidade.Name = "txtDescrNacionalidade"
        Me.txtDescrNacionalidade.ReadOnly = True
        Me.txtDescrNacionalidade.Size = New System.Drawing.Size(266, 20)
        Me.txtDescrNacionalidade.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Nacionalidade:"
        '
        'txtDataNascto
        '
        Me.txtDataNascto.AccessibleDescription = "Data de Nascimento"
        Me.txtDataNascto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataNascto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataNascto.Location = New System.Drawing.Point(206, 18)
        Me.txtDataNascto.Name = "txtDataNascto"
        Me.txtDataNascto.Size = New System.Drawing.Size(85, 20)
        Me.txtDataNascto.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(134, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Nascimento:"
        '
        'txtOrgao
        '
        Me.txtOrgao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrgao.Location = New System.Drawing.Point(367, 70)
        Me.txtOrgao.MaxLength = 5
        Me.txtOrgao.Name = "txtOrgao"
        Me.txtOrgao.Size = New System.Drawing.Size(81, 20)
        Me.txtOrgao.TabIndex = 8
        '
        'txtRG
        '
        Me.txtRG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRG.Location = New System.Drawing.Point(216, 70)
        Me.txtRG.MaxLength = 20
        Me.txtRG.Name = "txtRG"
        Me.txtRG.Size = New System.Drawing.Size(100, 20)
        Me.txtRG.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(184, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "RG:"
        '
        'txtCPF
        '
        Me.txtCPF.AccessibleDescription = "CPF"
        Me.txtCPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPF.Location = New System.Drawing.Point(78, 71)
        Me.txtCPF.Mask = "###,###,###-##"
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Size = New System.Drawing.Size(100, 20)
        Me.txtCPF.TabIndex = 6
        Me.txtCPF.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(42, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "CPF:"
        '
        'txtNome
        '
        Me.txtNome.AccessibleDescription = "Nome"
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(78, 44)
        Me.txtNome.MaxLength = 150
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(595, 20)
        Me.txtNome.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(34, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nome:"
        '
        'txtCodigo
        '
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.Location = New System.Drawing.Point(78, 19)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigo.TabIndex = 0
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Código:"
        '
        'complementar
        '
        Me.complementar.Controls.Add(Me.GroupBox4)
        Me.complementar.Controls.Add(Me.GroupBox2)
        Me.complementar.Controls.Add(Me.GroupBox3)
        Me.complementar.Location = New System.Drawing.Point(4, 22)
        Me.complementar.Name = "complementar"
        Me.complementar.Padding = New System.Windows.Forms.Padding(3)
        Me.complementar.Size = New System.Drawing.Size(773, 476)
        Me.complementar.TabIndex = 2
        Me.complementar.Text = "Complementar"
        Me.complementar.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txtFilhoBrasileiro)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.cboCasado)
        Me.GroupBox4.Controls.Add(Me.txtDataChegada)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.cboClassificacao)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(9, 290)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(761, 98)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Estrangerio"
        '
        'txtFilhoBrasileiro
        '
        Me.txtFilhoBrasileiro.AccessibleDescription = "Bairro"
        Me.txtFilhoBrasileiro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilhoBrasileiro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilhoBrasileiro.Location = New System.Drawing.Point(544, 24)
        Me.txtFilhoBrasileiro.MaxLength = 100
        Me.txtFilhoBrasileiro.Name = "txtFilhoBrasileiro"
        Me.txtFilhoBrasileiro.Size = New System.Drawing.Size(80, 20)
        Me.txtFilhoBrasileiro.TabIndex = 45
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(429, 27)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(109, 13)
        Me.Label17.TabIndex = 148
        Me.Label17.Text = "Qtde filhos brasileiros:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(199, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(126, 13)
        Me.Label16.TabIndex = 147
        Me.Label16.Text = "Casado com Brasileiro(a):"
        '
        'cboCasado
        '
        Me.cboCasado.AccessibleDescription = "Estado"
        Me.cboCasado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCasado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCasado.FormattingEnabled = True
        Me.cboCasado.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboCasado.Location = New System.Drawing.Point(331, 23)
        Me.cboCasado.Name = "cboCasado"
        Me.cboCasado.Size = New System.Drawing.Size(76, 21)
        Me.cboCasado.TabIndex = 44
        '
        'txtDataChegada
        '
        Me.txtDataChegada.AccessibleDescription = ""
        Me.txtDataChegada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataChegada.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataChegada.Location = New System.Drawing.Point(96, 24)
        Me.txtDataChegada.Name = "txtDataChegada"
        Me.txtDataChegada.Size = New System.Drawing.Size(85, 20)
        Me.txtDataChegada.TabIndex = 43
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 13)
        Me.Label25.TabIndex = 142
        Me.Label25.Text = "Data chegada:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(16, 62)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 13)
        Me.Label26.TabIndex = 138
        Me.Label26.Text = "Classificação:"
        '
        'cboClassificacao
        '
        Me.cboClassificacao.AccessibleDescription = "Estado"
        Me.cboClassificacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassificacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboClassificacao.FormattingEnabled = True
        Me.cboClassificacao.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboClassificacao.Location = New System.Drawing.Point(96, 59)
        Me.cboClassificacao.Name = "cboClassificacao"
        Me.cboClassificacao.Size = New System.Drawing.Size(311, 21)
        Me.cboClassificacao.TabIndex = 46
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cboCadastroInicial)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.cboCategoria)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtDataInicio)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtDataFim)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.cboNatureza)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 140)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(761, 124)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "eSocial"
        '
        'cboCadastroInicial
        '
        Me.cboCadastroInicial.AccessibleDescription = "Estado"
        Me.cboCadastroInicial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCadastroInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCadastroInicial.FormattingEnabled = True
        Me.cboCadastroInicial.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboCadastroInicial.Location = New System.Drawing.Point(368, 51)
        Me.cboCadastroInicial.Name = "cboCadastroInicial"
        Me.cboCadastroInicial.Size = New System.Drawing.Size(140, 21)
        Me.cboCadastroInicial.TabIndex = 40
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(10, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 13)
        Me.Label15.TabIndex = 147
        Me.Label15.Text = "Categoria:"
        '
        'cboCategoria
        '
        Me.cboCategoria.AccessibleDescription = "Estado"
        Me.cboCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategoria.FormattingEnabled = True
        Me.cboCategoria.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboCategoria.Location = New System.Drawing.Point(69, 19)
        Me.cboCategoria.Name = "cboCategoria"
        Me.cboCategoria.Size = New System.Drawing.Size(679, 21)
        Me.cboCategoria.TabIndex = 38
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(281, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 13)
        Me.Label14.TabIndex = 144
        Me.Label14.Text = "Cadastro inicial:"
        '
        'txtDataInicio
        '
        Me.txtDataInicio.AccessibleDescription = ""
        Me.txtDataInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataInicio.Location = New System.Drawing.Point(150, 83)
        Me.txtDataInicio.Name = "txtDataInicio"
        Me.txtDataInicio.Size = New System.Drawing.Size(85, 20)
        Me.txtDataInicio.TabIndex = 41
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(247, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 13)
        Me.Label12.TabIndex = 142
        Me.Label12.Text = "Data fim das atividades:"
        '
        'txtDataFim
        '
        Me.txtDataFim.AccessibleDescription = ""
        Me.txtDataFim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataFim.Location = New System.Drawing.Point(385, 83)
        Me.txtDataFim.Name = "txtDataFim"
        Me.txtDataFim.Size = New System.Drawing.Size(85, 20)
        Me.txtDataFim.TabIndex = 42
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 138
        Me.Label13.Text = "Natureza:"
        '
        'cboNatureza
        '
        Me.cboNatureza.AccessibleDescription = "Estado"
        Me.cboNatureza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNatureza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNatureza.FormattingEnabled = True
        Me.cboNatureza.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboNatureza.Location = New System.Drawing.Point(70, 51)
        Me.cboNatureza.Name = "cboNatureza"
        Me.cboNatureza.Size = New System.Drawing.Size(196, 21)
        Me.cboNatureza.TabIndex = 39
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(11, 87)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(133, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Data início das atividades:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtDescricaoTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.txtTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.btLimparTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.btPesquisaTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.txtIdTipoLogradouro)
        Me.GroupBox3.Controls.Add(Me.Label66)
        Me.GroupBox3.Controls.Add(Me.cboMunicipioColaborador)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label60)
        Me.GroupBox3.Controls.Add(Me.cboEstadoColaborador)
        Me.GroupBox3.Controls.Add(Me.txtComplemento)
        Me.GroupBox3.Controls.Add(Me.Label59)
        Me.GroupBox3.Controls.Add(Me.txtNumero)
        Me.GroupBox3.Controls.Add(Me.Label58)
        Me.GroupBox3.Controls.Add(Me.txtCEP)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtBairro)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtDescrLogradouro)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(761, 128)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Endereço"
        '
        'txtDescricaoTipoLogradouro
        '
        Me.txtDescricaoTipoLogradouro.AccessibleDescription = "Descrição CBO"
        Me.txtDescricaoTipoLogradouro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricaoTipoLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoTipoLogradouro.Location = New System.Drawing.Point(285, 16)
        Me.txtDescricaoTipoLogradouro.Name = "txtDescricaoTipoLogradouro"
        Me.txtDescricaoTipoLogradouro.ReadOnly = True
        Me.txtDescricaoTipoLogradouro.Size = New System.Drawing.Size(300, 20)
        Me.txtDescricaoTipoLogradouro.TabIndex = 152
        Me.txtDescricaoTipoLogradouro.TabStop = False
        '
        'txtTipoLogradouro
        '
        Me.txtTipoLogradouro.AccessibleDescription = "Descrição CBO"
        Me.txtTipoLogradouro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTipoLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoLogradouro.Location = New System.Drawing.Point(203, 16)
        Me.txtTipoLogradouro.Name = "txtTipoLogradouro"
        Me.txtTipoLogradouro.ReadOnly = True
        Me.txtTipoLogradouro.Size = New System.Drawing.Size(76, 20)
        Me.txtTipoLogradouro.TabIndex = 151
        Me.txtTipoLogradouro.TabStop = False
        '
        'btLimparTipoLogradouro
        '
        Me.btLimparTipoLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparTipoLogradouro.Image = My.Resources.Resources.remove1
        Me.btLimparTipoLogradouro.Location = New System.Drawing.Point(174, 14)
        Me.btLimparTipoLogradouro.Name = "btLimparTipoLogradouro"
        Me.btLimparTipoLogradouro.Size = New System.Drawing.Size(24, 24)
        Me.btLimparTipoLogradouro.TabIndex = 150
        Me.btLimparTipoLogradouro.UseVisualStyleBackColor = True
        '
        'btPesquisaTipoLogradouro
        '
        Me.btPesquisaTipoLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaTipoLogradouro.Image = My.Resources.Resources.search1
        Me.btPesquisaTipoLogradouro.Location = New System.Drawing.Point(150, 14)
        Me.btPesquisaTipoLogradouro.Name = "btPesquisaTipoLogradouro"
        Me.btPesquisaTipoLogradouro.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaTipoLogradouro.TabIndex = 149
        Me.btPesquisaTipoLogradouro.UseVisualStyleBackColor = True
        '
        'txtIdTipoLogradouro
        '
        Me.txtIdTipoLogradouro.AccessibleDescription = "Código CBO"
        Me.txtIdTipoLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdTipoLogradouro.Location = New System.Drawing.Point(94, 16)
        Me.txtIdTipoLogradouro.Name = "txtIdTipoLogradouro"
        Me.txtIdTipoLogradouro.Size = New System.Drawing.Size(50, 20)
        Me.txtIdTipoLogradouro.TabIndex = 148
        Me.txtIdTipoLogradouro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(4, 20)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(88, 13)
        Me.Label66.TabIndex = 147
        Me.Label66.Text = "Tipo Logradouro:"
        '
        'cboMunicipioColaborador
        '
        Me.cboMunicipioColaborador.AccessibleDescription = "Estado"
        Me.cboMunicipioColaborador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMunicipioColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMunicipioColaborador.FormattingEnabled = True
        Me.cboMunicipioColaborador.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboMunicipioColaborador.Location = New System.Drawing.Point(224, 95)
        Me.cboMunicipioColaborador.Name = "cboMunicipioColaborador"
        Me.cboMunicipioColaborador.Size = New System.Drawing.Size(339, 21)
        Me.cboMunicipioColaborador.TabIndex = 37
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(166, 99)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(57, 13)
        Me.Label61.TabIndex = 140
        Me.Label61.Text = "Município:"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(44, 99)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(43, 13)
        Me.Label60.TabIndex = 138
        Me.Label60.Text = "Estado:"
        '
        'cboEstadoColaborador
        '
        Me.cboEstadoColaborador.AccessibleDescription = "Estado"
        Me.cboEstadoColaborador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEstadoColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEstadoColaborador.FormattingEnabled = True
        Me.cboEstadoColaborador.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboEstadoColaborador.Location = New System.Drawing.Point(94, 95)
        Me.cboEstadoColaborador.Name = "cboEstadoColaborador"
        Me.cboEstadoColaborador.Size = New System.Drawing.Size(66, 21)
        Me.cboEstadoColaborador.TabIndex = 36
        '
        'txtComplemento
        '
        Me.txtComplemento.AccessibleDescription = "Cidade"
        Me.txtComplemento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComplemento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplemento.Location = New System.Drawing.Point(93, 69)
        Me.txtComplemento.MaxLength = 100
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Size = New System.Drawing.Size(252, 20)
        Me.txtComplemento.TabIndex = 33
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(13, 73)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(74, 13)
        Me.Label59.TabIndex = 15
        Me.Label59.Text = "Complemento:"
        '
        'txtNumero
        '
        Me.txtNumero.AccessibleDescription = "Bairro"
        Me.txtNumero.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumero.Location = New System.Drawing.Point(618, 44)
        Me.txtNumero.MaxLength = 100
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(137, 20)
        Me.txtNumero.TabIndex = 32
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(590, 47)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(22, 13)
        Me.Label58.TabIndex = 13
        Me.Label58.Text = "Nº:"
        '
        'txtCEP
        '
        Me.txtCEP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCEP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCEP.Location = New System.Drawing.Point(697, 69)
        Me.txtCEP.Mask = "#####-###"
        Me.txtCEP.Name = "txtCEP"
        Me.txtCEP.Size = New System.Drawing.Size(58, 20)
        Me.txtCEP.TabIndex = 35
        Me.txtCEP.Text = "00000000"
        Me.txtCEP.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(660, 73)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(31, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "CEP:"
        '
        'txtBairro
        '
        Me.txtBairro.AccessibleDescription = "Bairro"
        Me.txtBairro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBairro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBairro.Location = New System.Drawing.Point(394, 69)
        Me.txtBairro.MaxLength = 100
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Size = New System.Drawing.Size(260, 20)
        Me.txtBairro.TabIndex = 34
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(351, 73)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "Bairro:"
        '
        'txtDescrLogradouro
        '
        Me.txtDescrLogradouro.AccessibleDescription = "Logradouro"
        Me.txtDescrLogradouro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrLogradouro.Location = New System.Drawing.Point(93, 43)
        Me.txtDescrLogradouro.MaxLength = 200
        Me.txtDescrLogradouro.Name = "txtDescrLogradouro"
        Me.txtDescrLogradouro.Size = New System.Drawing.Size(491, 20)
        Me.txtDescrLogradouro.TabIndex = 31
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(23, 47)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Logradouro:"
        '
        'Dependentes
        '
        Me.Dependentes.Controls.Add(Me.GroupBox7)
        Me.Dependentes.Location = New System.Drawing.Point(4, 22)
        Me.Dependentes.Name = "Dependentes"
        Me.Dependentes.Padding = New System.Windows.Forms.Padding(3)
        Me.Dependentes.Size = New System.Drawing.Size(773, 476)
        Me.Dependentes.TabIndex = 4
        Me.Dependentes.Text = "Dependentes"
        Me.Dependentes.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.Label72)
        Me.GroupBox7.Controls.Add(Me.cmbDepSF)
        Me.GroupBox7.Controls.Add(Me.Label44)
        Me.GroupBox7.Controls.Add(Me.cmbDepIRRF)
        Me.GroupBox7.Controls.Add(Me.txtTipoDependente)
        Me.GroupBox7.Controls.Add(Me.txtLimparTipoDependente)
        Me.GroupBox7.Controls.Add(Me.btPesquisarTipoDependente)
        Me.GroupBox7.Controls.Add(Me.txtIdTipoDependente)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.GroupBox9)
        Me.GroupBox7.Controls.Add(Me.cmbCreche)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.GroupBox8)
        Me.GroupBox7.Controls.Add(Me.GroupBox6)
        Me.GroupBox7.Controls.Add(Me.btnExcluirNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.btnPesquisarNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.txtIdNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.txtNacionalidadeFilho)
        Me.GroupBox7.Controls.Add(Me.Label54)
        Me.GroupBox7.Controls.Add(Me.txtSexoFilho)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.txtCpfFilho)
        Me.GroupBox7.Controls.Add(Me.Label45)
        Me.GroupBox7.Controls.Add(Me.txtCodigoFilho)
        Me.GroupBox7.Controls.Add(Me.lvFilho)
        Me.GroupBox7.Controls.Add(Me.btDelFilho)
        Me.GroupBox7.Controls.Add(Me.btAddFilho)
        Me.GroupBox7.Controls.Add(Me.txtDataNasctoFilho)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.txtNomeFilho)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(761, 406)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Dependente(s)"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(240, 212)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(144, 13)
        Me.Label72.TabIndex = 156
        Me.Label72.Text = "Dependente Salário Família: "
        '
        'cmbDepSF
        '
        Me.cmbDepSF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepSF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepSF.FormattingEnabled = True
        Me.cmbDepSF.Location = New System.Drawing.Point(384, 208)
        Me.cmbDepSF.Name = "cmbDepSF"
        Me.cmbDepSF.Size = New System.Drawing.Size(112, 21)
        Me.cmbDepSF.TabIndex = 153
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(18, 212)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(100, 13)
        Me.Label44.TabIndex = 155
        Me.Label44.Text = "Dependente IRRF: "
        '
        'cmbDepIRRF
        '
        Me.cmbDepIRRF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepIRRF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepIRRF.FormattingEnabled = True
        Me.cmbDepIRRF.Location = New System.Drawing.Point(118, 208)
        Me.cmbDepIRRF.Name = "cmbDepIRRF"
        Me.cmbDepIRRF.Size = New System.Drawing.Size(112, 21)
        Me.cmbDepIRRF.TabIndex = 152
        '
        'txtTipoDependente
        '
        Me.txtTipoDependente.AccessibleDescription = "Descrição CBO"
        Me.txtTipoDependente.Enabled = False
        Me.txtTipoDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoDependente.Location = New System.Drawing.Point(223, 180)
        Me.txtTipoDependente.Name = "txtTipoDependente"
        Me.txtTipoDependente.ReadOnly = True
        Me.txtTipoDependente.Size = New System.Drawing.Size(520, 20)
        Me.txtTipoDependente.TabIndex = 151
        Me.txtTipoDependente.TabStop = False
        '
        'txtLimparTipoDependente
        '
        Me.txtLimparTipoDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimparTipoDependente.Image = My.Resources.Resources.remove1
        Me.txtLimparTipoDependente.Location = New System.Drawing.Point(194, 178)
        Me.txtLimparTipoDependente.Name = "txtLimparTipoDependente"
        Me.txtLimparTipoDependente.Size = New System.Drawing.Size(24, 24)
        Me.txtLimparTipoDependente.TabIndex = 150
        Me.txtLimparTipoDependente.UseVisualStyleBackColor = True
        '
        'btPesquisarTipoDependente
        '
        Me.btPesquisarTipoDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisarTipoDependente.Image = My.Resources.Resources.search1
        Me.btPesquisarTipoDependente.Location = New System.Drawing.Point(170, 178)
        Me.btPesquisarTipoDependente.Name = "btPesquisarTipoDependente"
        Me.btPesquisarTipoDependente.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisarTipoDependente.TabIndex = 149
        Me.btPesquisarTipoDependente.UseVisualStyleBackColor = True
        '
        'txtIdTipoDependente
        '
        Me.txtIdTipoDependente.AccessibleDescription = "Código CBO"
        Me.txtIdTipoDependente.Enabled = False
        Me.txtIdTipoDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdTipoDependente.Location = New System.Drawing.Point(114, 180)
        Me.txtIdTipoDependente.Name = "txtIdTipoDependente"
        Me.txtIdTipoDependente.Size = New System.Drawing.Size(50, 20)
        Me.txtIdTipoDependente.TabIndex = 148
        Me.txtIdTipoDependente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 183)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 13)
        Me.Label9.TabIndex = 154
        Me.Label9.Text = "Tipo Dependente:"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label57)
        Me.GroupBox9.Controls.Add(Me.cmbMunicipioFilho)
        Me.GroupBox9.Controls.Add(Me.cmbEstadoFilho)
        Me.GroupBox9.Controls.Add(Me.Label56)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(227, 112)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(526, 56)
        Me.GroupBox9.TabIndex = 138
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Local Nascimento"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(6, 27)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(43, 13)
        Me.Label57.TabIndex = 136
        Me.Label57.Text = "Estado:"
        '
        'cmbMunicipioFilho
        '
        Me.cmbMunicipioFilho.AccessibleDescription = "Estado"
        Me.cmbMunicipioFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMunicipioFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMunicipioFilho.FormattingEnabled = True
        Me.cmbMunicipioFilho.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cmbMunicipioFilho.Location = New System.Drawing.Point(181, 23)
        Me.cmbMunicipioFilho.Name = "cmbMunicipioFilho"
        Me.cmbMunicipioFilho.Size = New System.Drawing.Size(339, 21)
        Me.cmbMunicipioFilho.TabIndex = 61
        '
        'cmbEstadoFilho
        '
        Me.cmbEstadoFilho.AccessibleDescription = "Estado"
        Me.cmbEstadoFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstadoFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEstadoFilho.FormattingEnabled = True
        Me.cmbEstadoFilho.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cmbEstadoFilho.Location = New System.Drawing.Point(51, 23)
        Me.cmbEstadoFilho.Name = "cmbEstadoFilho"
        Me.cmbEstadoFilho.Size = New System.Drawing.Size(66, 21)
        Me.cmbEstadoFilho.TabIndex = 60
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(124, 27)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(57, 13)
        Me.Label56.TabIndex = 137
        Me.Label56.Text = "Município:"
        '
        'cmbCreche
        '
        Me.cmbCreche.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCreche.FormattingEnabled = True
        Me.cmbCreche.Location = New System.Drawing.Point(682, 50)
        Me.cmbCreche.Name = "cmbCreche"
        Me.cmbCreche.Size = New System.Drawing.Size(71, 21)
        Me.cmbCreche.TabIndex = 53
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(632, 54)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(44, 13)
        Me.Label55.TabIndex = 46
        Me.Label55.Text = "Creche:"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkPensao)
        Me.GroupBox8.Controls.Add(Me.Label52)
        Me.GroupBox8.Controls.Add(Me.txtPensao)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(472, 47)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(154, 56)
        Me.GroupBox8.TabIndex = 45
        Me.GroupBox8.TabStop = False
        '
        'chkPensao
        '
        Me.chkPensao.AutoSize = True
        Me.chkPensao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPensao.Location = New System.Drawing.Point(6, 0)
        Me.chkPensao.Name = "chkPensao"
        Me.chkPensao.Size = New System.Drawing.Size(62, 17)
        Me.chkPensao.TabIndex = 51
        Me.chkPensao.Text = "Pensão"
        Me.chkPensao.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(6, 29)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(87, 13)
        Me.Label52.TabIndex = 35
        Me.Label52.Text = "Valor Pensão (%)"
        '
        'txtPensao
        '
        Me.txtPensao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao.Location = New System.Drawing.Point(99, 26)
        Me.txtPensao.MaxLength = 6
        Me.txtPensao.Name = "txtPensao"
        Me.txtPensao.Size = New System.Drawing.Size(46, 20)
        Me.txtPensao.TabIndex = 52
        Me.txtPensao.Text = "0,00"
        Me.txtPensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbDeficienteFilho)
        Me.GroupBox6.Controls.Add(Me.chkDeficiente)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(19, 112)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(202, 56)
        Me.GroupBox6.TabIndex = 44
        Me.GroupBox6.TabStop = False
        '
        'cmbDeficienteFilho
        '
        Me.cmbDeficienteFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeficienteFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDeficienteFilho.FormattingEnabled = True
        Me.cmbDeficienteFilho.Location = New System.Drawing.Point(6, 22)
        Me.cmbDeficienteFilho.Name = "cmbDeficienteFilho"
        Me.cmbDeficienteFilho.Size = New System.Drawing.Size(190, 21)
        Me.cmbDeficienteFilho.TabIndex = 59
        '
        'chkDeficiente
        '
        Me.chkDeficiente.AutoSize = True
        Me.chkDeficiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeficiente.Location = New System.Drawing.Point(6, -1)
        Me.chkDeficiente.Name = "chkDeficiente"
        Me.chkDeficiente.Size = New System.Drawing.Size(74, 17)
        Me.chkDeficiente.TabIndex = 58
        Me.chkDeficiente.Text = "Deficiente"
        Me.chkDeficiente.UseVisualStyleBackColor = True
        '
        'btnExcluirNacionalidadeFilho
        '
        Me.btnExcluirNacionalidadeFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluirNacionalidadeFilho.Image = My.Resources.Resources.remove1
        Me.btnExcluirNacionalidadeFilho.Location = New System.Drawing.Point(180, 75)
        Me.btnExcluirNacionalidadeFilho.Name = "btnExcluirNacionalidadeFilho"
        Me.btnExcluirNacionalidadeFilho.Size = New System.Drawing.Size(23, 23)
        Me.btnExcluirNacionalidadeFilho.TabIndex = 56
        Me.btnExcluirNacionalidadeFilho.UseVisualStyleBackColor = True
        '
        'btnPesquisarNacionalidadeFilho
        '
        Me.btnPesquisarNacionalidadeFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPesquisarNacionalidadeFilho.Image = My.Resources.Resources.search1
        Me.btnPesquisarNacionalidadeFilho.Location = New System.Drawing.Point(156, 75)
        Me.btnPesquisarNacionalidadeFilho.Name = "btnPesquisarNacionalidadeFilho"
        Me.btnPesquisarNacionalidadeFilho.Size = New System.Drawing.Size(23, 23)
        Me.btnPesquisarNacionalidadeFilho.TabIndex = 55
        Me.btnPesquisarNacionalidadeFilho.UseVisualStyleBackColor = True
        '
        'txtIdNacionalidadeFilho
        '
        Me.txtIdNacionalidadeFilho.AccessibleDescription = "Código CBO"
        Me.txtIdNacionalidadeFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdNacionalidadeFilho.Location = New System.Drawing.Point(100, 77)
        Me.txtIdNacionalidadeFilho.Name = "txtIdNacionalidadeFilho"
        Me.txtIdNacionalidadeFilho.Size = New System.Drawing.Size(50, 20)
        Me.txtIdNacionalidadeFilho.TabIndex = 54
        Me.txtIdNacionalidadeFilho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNacionalidadeFilho
        '
        Me.txtNacionalidadeFilho.AccessibleDescription = "Nacionalidade"
        Me.txtNacionalidadeFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNacionalidadeFilho.Location = New System.Drawing.Point(209, 77)
        Me.txtNacionalidadeFilho.Name = "txtNacionalidadeFilho"
        Me.txtNacionalidadeFilho.ReadOnly = True
        Me.txtNacionalidadeFilho.Size = New System.Drawing.Size(257, 20)
        Me.txtNacionalidadeFilho.TabIndex = 57
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(16, 80)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(78, 13)
        Me.Label54.TabIndex = 39
        Me.Label54.Text = "Nacionalidade:"
        '
        'txtSexoFilho
        '
        Me.txtSexoFilho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtSexoFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSexoFilho.FormattingEnabled = True
        Me.txtSexoFilho.Location = New System.Drawing.Point(365, 46)
        Me.txtSexoFilho.Name = "txtSexoFilho"
        Me.txtSexoFilho.Size = New System.Drawing.Size(101, 21)
        Me.txtSexoFilho.TabIndex = 50
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(325, 50)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(34, 13)
        Me.Label53.TabIndex = 37
        Me.Label53.Text = "Sexo:"
        '
        'txtCpfFilho
        '
        Me.txtCpfFilho.AccessibleDescription = "CPF"
        Me.txtCpfFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCpfFilho.Location = New System.Drawing.Point(45, 47)
        Me.txtCpfFilho.Mask = "###,###,###-##"
        Me.txtCpfFilho.Name = "txtCpfFilho"
        Me.txtCpfFilho.Size = New System.Drawing.Size(85, 20)
        Me.txtCpfFilho.TabIndex = 48
        Me.txtCpfFilho.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(16, 51)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(30, 13)
        Me.Label45.TabIndex = 33
        Me.Label45.Text = "CPF:"
        '
        'txtCodigoFilho
        '
        Me.txtCodigoFilho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoFilho.Location = New System.Drawing.Point(6, 347)
        Me.txtCodigoFilho.Name = "txtCodigoFilho"
        Me.txtCodigoFilho.ReadOnly = True
        Me.txtCodigoFilho.Size = New System.Drawing.Size(10, 20)
        Me.txtCodigoFilho.TabIndex = 2
        Me.txtCodigoFilho.Visible = False
        '
        'lvFilho
        '
        Me.lvFilho.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFilho.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo, Me.nome, Me.cpf, Me.nascimento, Me.pensao, Me.valorPensao, Me.sexo, Me.creche, Me.Nacionalidade, Me.deficiente, Me.tipoDeficiente, Me.estado, Me.municipio, Me.TipoDependente, Me.depIrrf, Me.depSl})
        Me.lvFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFilho.FullRowSelect = True
        Me.lvFilho.HideSelection = False
        Me.lvFilho.Location = New System.Drawing.Point(11, 260)
        Me.lvFilho.MultiSelect = False
        Me.lvFilho.Name = "lvFilho"
        Me.lvFilho.Size = New System.Drawing.Size(742, 140)
        Me.lvFilho.TabIndex = 8
        Me.lvFilho.UseCompatibleStateImageBehavior = False
        Me.lvFilho.View = System.Windows.Forms.View.Details
        '
        'codigo
        '
        Me.codigo.Text = "Código"
        '
        'nome
        '
        Me.nome.Text = "Nome"
        Me.nome.Width = 170
        '
        'cpf
        '
        Me.cpf.Text = "CPF"
        Me.cpf.Width = 90
        '
        'nascimento
        '
        Me.nascimento.Text = "Data Nascto"
        Me.nascimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nascimento.Width = 85
        '
        'pensao
        '
        Me.pensao.Text = "Pensão"
        '
        'valorPensao
        '
        Me.valorPensao.Text = "%"
        Me.valorPensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'sexo
        '
        Me.sexo.Text = "Sexo"
        Me.sexo.Width = 90
        '
        'creche
        '
        Me.creche.Text = "Creche"
        '
        'Nacionalidade
        '
        Me.Nacionalidade.Text = "Nascionalidade"
        Me.Nacionalidade.Width = 100
        '
        'deficiente
        '
        Me.deficiente.Text = "deficiente"
        '
        'tipoDeficiente
        '
        Me.tipoDeficiente.Text = "Grau Deficiente"
        Me.tipoDeficiente.Width = 100
        '
        'estado
        '
        Me.estado.Text = "estado"
        '
        'municipio
        '
        Me.municipio.Text = "Município"
        Me.municipio.Width = 150
        '
        'TipoDependente
        '
        Me.TipoDependente.Text = "Tipo Dependente"
        Me.TipoDependente.Width = 170
        '
        'depIrrf
        '
        Me.depIrrf.Text = "IRRF"
        '
        'depSl
        '
        Me.depSl.Text = "Sal. Família"
        '
        'btDelFilho
        '
        Me.btDelFilho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDelFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelFilho.Image = My.Resources.Resources.remove1
        Me.btDelFilho.Location = New System.Drawing.Point(702, 215)
        Me.btDelFilho.Name = "btDelFilho"
        Me.btDelFilho.Size = New System.Drawing.Size(51, 39)
        Me.btDelFilho.TabIndex = 63
        Me.btDelFilho.UseVisualStyleBackColor = True
        '
        'btAddFilho
        '
        Me.btAddFilho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAddFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAddFilho.Image = My.Resources.Resources.add1
        Me.btAddFilho.Location = New System.Drawing.Point(648, 215)
        Me.btAddFilho.Name = "btAddFilho"
        Me.btAddFilho.Size = New System.Drawing.Size(51, 39)
        Me.btAddFilho.TabIndex = 62
        Me.btAddFilho.UseVisualStyleBackColor = True
        '
        'txtDataNasctoFilho
        '
        Me.txtDataNasctoFilho.AccessibleDescription = "Data de Nascimento do Filho(a)"
        Me.txtDataNasctoFilho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataNasctoFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataNasctoFilho.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataNasctoFilho.Location = New System.Drawing.Point(215, 47)
        Me.txtDataNasctoFilho.Name = "txtDataNasctoFilho"
        Me.txtDataNasctoFilho.Size = New System.Drawing.Size(95, 20)
        Me.txtDataNasctoFilho.TabIndex = 49
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(143, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Nascimento:"
        '
        'txtNomeFilho
        '
        Me.txtNomeFilho.AccessibleDescription = "Nome do Filho(a)"
        Me.txtNomeFilho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomeFilho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFilho.Location = New System.Drawing.Point(60, 19)
        Me.txtNomeFilho.Name = "txtNomeFilho"
        Me.txtNomeFilho.Size = New System.Drawing.Size(694, 20)
        Me.txtNomeFilho.TabIndex = 47
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Nome:"
        '
        'agente
        '
        Me.agente.Controls.Add(Me.cmbUtilizarEPI)
        Me.agente.Controls.Add(Me.Label83)
        Me.agente.Controls.Add(Me.Label82)
        Me.agente.Controls.Add(Me.cmdEstadoOC)
        Me.agente.Controls.Add(Me.txtNumeroOC)
        Me.agente.Controls.Add(Me.Label81)
        Me.agente.Controls.Add(Me.cmdIdOC)
        Me.agente.Controls.Add(Me.Label80)
        Me.agente.Controls.Add(Me.txtCpfResponsavel)
        Me.agente.Controls.Add(Me.Label79)
        Me.agente.Controls.Add(Me.cmdEficEPC)
        Me.agente.Controls.Add(Me.Label78)
        Me.agente.Controls.Add(Me.cmbUtilizEPC)
        Me.agente.Controls.Add(Me.Label77)
        Me.agente.Controls.Add(Me.txtDescricaoAgente)
        Me.agente.Controls.Add(Me.Label76)
        Me.agente.Controls.Add(Me.txtAgente)
        Me.agente.Controls.Add(Me.btLimparAgente)
        Me.agente.Controls.Add(Me.btPesquisaAgente)
        Me.agente.Controls.Add(Me.txtIdCodAgente)
        Me.agente.Controls.Add(Me.Label75)
        Me.agente.Controls.Add(Me.txtDescricao)
        Me.agente.Controls.Add(Me.Label74)
        Me.agente.Controls.Add(Me.dtInicio)
        Me.agente.Controls.Add(Me.Label73)
        Me.agente.Location = New System.Drawing.Point(4, 22)
        Me.agente.Name = "agente"
        Me.agente.Padding = New System.Windows.Forms.Padding(3)
        Me.agente.Size = New System.Drawing.Size(773, 476)
        Me.agente.TabIndex = 5
        Me.agente.Text = "Agente Nocivo"
        Me.agente.UseVisualStyleBackColor = True
        '
        'cmbUtilizarEPI
        '
        Me.cmbUtilizarEPI.AccessibleDescription = ""
        Me.cmbUtilizarEPI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUtilizarEPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUtilizarEPI.FormattingEnabled = True
        Me.cmbUtilizarEPI.Items.AddRange(New Object() {"Solteiro", "Casado", "Separado", "Divorciado", "Viúvo"})
        Me.cmbUtilizarEPI.Location = New System.Drawing.Point(338, 184)
        Me.cmbUtilizarEPI.Name = "cmbUtilizarEPI"
        Me.cmbUtilizarEPI.Size = New System.Drawing.Size(161, 21)
        Me.cmbUtilizarEPI.TabIndex = 152
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(235, 188)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(98, 13)
        Me.Label83.TabIndex = 151
        Me.Label83.Text = "EUtilização de EPI:"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(195, 254)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(61, 13)
        Me.Label82.TabIndex = 150
        Me.Label82.Text = "Estado OC:"
        '
        'cmdEstadoOC
        '
        Me.cmdEstadoOC.AccessibleDescription = "Estado"
        Me.cmdEstadoOC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdEstadoOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEstadoOC.FormattingEnabled = True
        Me.cmdEstadoOC.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cmdEstadoOC.Location = New System.Drawing.Point(261, 250)
        Me.cmdEstadoOC.Name = "cmdEstadoOC"
        Me.cmdEstadoOC.Size = New System.Drawing.Size(66, 21)
        Me.cmdEstadoOC.TabIndex = 149
        '
        'txtNumeroOC
        '
        Me.txtNumeroOC.AccessibleDescription = ""
        Me.txtNumeroOC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumeroOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroOC.Location = New System.Drawing.Point(88, 250)
        Me.txtNumeroOC.MaxLength = 100
        Me.txtNumeroOC.Name = "txtNumeroOC"
        Me.txtNumeroOC.Size = New System.Drawing.Size(78, 20)
        Me.txtNumeroOC.TabIndex = 148
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(15, 254)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(65, 13)
        Me.Label81.TabIndex = 147
        Me.Label81.Text = "Número OC:"
        '
        'cmdIdOC
        '
        Me.cmdIdOC.AccessibleDescription = ""
        Me.cmdIdOC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdIdOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIdOC.FormattingEnabled = True
        Me.cmdIdOC.Items.AddRange(New Object() {"Solteiro", "Casado", "Separado", "Divorciado", "Viúvo"})
        Me.cmdIdOC.Location = New System.Drawing.Point(327, 215)
        Me.cmdIdOC.Name = "cmdIdOC"
        Me.cmdIdOC.Size = New System.Drawing.Size(425, 21)
        Me.cmdIdOC.TabIndex = 146
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(15, 219)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(306, 13)
        Me.Label80.TabIndex = 145
        Me.Label80.Text = "Orgão de classe onde o responsável pelos registros ambientais:"
        '
        'txtCpfResponsavel
        '
        Me.txtCpfResponsavel.AccessibleDescription = "CPF"
        Me.txtCpfResponsavel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCpfResponsavel.Location = New System.Drawing.Point(112, 185)
        Me.txtCpfResponsavel.Mask = "###,###,###-##"
        Me.txtCpfResponsavel.Name = "txtCpfResponsavel"
        Me.txtCpfResponsavel.Size = New System.Drawing.Size(100, 20)
        Me.txtCpfResponsavel.TabIndex = 144
        Me.txtCpfResponsavel.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(15, 188)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(95, 13)
        Me.Label79.TabIndex = 143
        Me.Label79.Text = "CPF Responsável:"
        '
        'cmdEficEPC
        '
        Me.cmdEficEPC.AccessibleDescription = ""
        Me.cmdEficEPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdEficEPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEficEPC.FormattingEnabled = True
        Me.cmdEficEPC.Items.AddRange(New Object() {"Solteiro", "Casado", "Separado", "Divorciado", "Viúvo"})
        Me.cmdEficEPC.Location = New System.Drawing.Point(591, 144)
        Me.cmdEficEPC.Name = "cmdEficEPC"
        Me.cmdEficEPC.Size = New System.Drawing.Size(161, 21)
        Me.cmdEficEPC.TabIndex = 30
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(376, 148)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(209, 13)
        Me.Label78.TabIndex = 29
        Me.Label78.Text = "EPCs eficazes na neutralização dos riscos:"
        '
        'cmbUtilizEPC
        '
        Me.cmbUtilizEPC.AccessibleDescription = ""
        Me.cmbUtilizEPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUtilizEPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUtilizEPC.FormattingEnabled = True
        Me.cmbUtilizEPC.Items.AddRange(New Object() {"Solteiro", "Casado", "Separado", "Divorciado", "Viúvo"})
        Me.cmbUtilizEPC.Location = New System.Drawing.Point(198, 144)
        Me.cmbUtilizEPC.Name = "cmbUtilizEPC"
        Me.cmbUtilizEPC.Size = New System.Drawing.Size(161, 21)
        Me.cmbUtilizEPC.TabIndex = 28
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(15, 148)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(180, 13)
        Me.Label77.TabIndex = 27
        Me.Label77.Text = "Medidas de proteção coletiva (EPC):"
        '
        'txtDescricaoAgente
        '
        Me.txtDescricaoAgente.AccessibleDescription = ""
        Me.txtDescricaoAgente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricaoAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoAgente.Location = New System.Drawing.Point(124, 86)
        Me.txtDescricaoAgente.MaxLength = 900
        Me.txtDescricaoAgente.Multiline = True
        Me.txtDescricaoAgente.Name = "txtDescricaoAgente"
        Me.txtDescricaoAgente.Size = New System.Drawing.Size(628, 52)
        Me.txtDescricaoAgente.TabIndex = 26
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(15, 90)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(95, 13)
        Me.Label76.TabIndex = 25
        Me.Label76.Text = "Descrição Agente:"
        '
        'txtAgente
        '
        Me.txtAgente.AccessibleDescription = "Descrição CBO"
        Me.txtAgente.Enabled = False
        Me.txtAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgente.Location = New System.Drawing.Point(267, 56)
        Me.txtAgente.Name = "txtAgente"
        Me.txtAgente.ReadOnly = True
        Me.txtAgente.Size = New System.Drawing.Size(485, 20)
        Me.txtAgente.TabIndex = 24
        Me.txtAgente.TabStop = False
        '
        'btLimparAgente
        '
        Me.btLimparAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparAgente.Image = My.Resources.Resources.remove1
        Me.btLimparAgente.Location = New System.Drawing.Point(238, 54)
        Me.btLimparAgente.Name = "btLimparAgente"
        Me.btLimparAgente.Size = New System.Drawing.Size(24, 24)
        Me.btLimparAgente.TabIndex = 23
        Me.btLimparAgente.UseVisualStyleBackColor = True
        '
        'btPesquisaAgente
        '
        Me.btPesquisaAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaAgente.Image = My.Resources.Resources.search1
        Me.btPesquisaAgente.Location = New System.Drawing.Point(214, 54)
        Me.btPesquisaAgente.Name = "btPesquisaAgente"
        Me.btPesquisaAgente.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaAgente.TabIndex = 22
        Me.btPesquisaAgente.UseVisualStyleBackColor = True
        '
        'txtIdCodAgente
        '
        Me.txtIdCodAgente.AccessibleDescription = ""
        Me.txtIdCodAgente.Enabled = False
        Me.txtIdCodAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdCodAgente.Location = New System.Drawing.Point(127, 56)
        Me.txtIdCodAgente.Name = "txtIdCodAgente"
        Me.txtIdCodAgente.Size = New System.Drawing.Size(81, 20)
        Me.txtIdCodAgente.TabIndex = 21
        Me.txtIdCodAgente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(15, 60)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(106, 13)
        Me.Label75.TabIndex = 20
        Me.Label75.Text = "Cód. Agente Nocivo:"
        '
        'txtDescricao
        '
        Me.txtDescricao.AccessibleDescription = ""
        Me.txtDescricao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(265, 17)
        Me.txtDescricao.MaxLength = 100
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(485, 20)
        Me.txtDescricao.TabIndex = 9
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(156, 21)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(105, 13)
        Me.Label74.TabIndex = 8
        Me.Label74.Text = "Descrição Atividade:"
        '
        'dtInicio
        '
        Me.dtInicio.AccessibleDescription = ""
        Me.dtInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtInicio.Location = New System.Drawing.Point(54, 17)
        Me.dtInicio.Name = "dtInicio"
        Me.dtInicio.Size = New System.Drawing.Size(85, 20)
        Me.dtInicio.TabIndex = 7
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(15, 21)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(37, 13)
        Me.Label73.TabIndex = 6
        Me.Label73.Text = "Início:"
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(743, 18)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPrincipal.TabIndex = 5
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.separador1, Me.btPesquisar, Me.ToolStripSeparator1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(805, 54)
        Me.tsMenuPrincipal.TabIndex = 4
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btNovo
        '
        Me.btNovo.Image = My.Resources.Resources.add
        Me.btNovo.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btNovo.Name = "btNovo"
        Me.btNovo.Size = New System.Drawing.Size(40, 51)
        Me.btNovo.Text = "&Novo"
        Me.btNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSalvar
        '
        Me.btSalvar.Image = My.Resources.Resources.accept
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btExcluir
        '
        Me.btExcluir.Image = My.Resources.Resources.remove
        Me.btExcluir.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.Size = New System.Drawing.Size(46, 51)
        Me.btExcluir.Text = "&Excluir"
        Me.btExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btExcluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 54)
        '
        'btPesquisar
        '
        Me.btPesquisar.Image = My.Resources.Resources.search
        Me.btPesquisar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btPesquisar.Name = "btPesquisar"
        Me.btPesquisar.Size = New System.Drawing.Size(61, 51)
        Me.btPesquisar.Text = "&Pesquisar"
        Me.btPesquisar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = My.Resources.Resources.home
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'chkGeracaoSefip
        '
        Me.chkGeracaoSefip.AutoSize = True
        Me.chkGeracaoSefip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGeracaoSefip.Location = New System.Drawing.Point(23, 167)
        Me.chkGeracaoSefip.Name = "chkGeracaoSefip"
        Me.chkGeracaoSefip.Size = New System.Drawing.Size(85, 17)
        Me.chkGeracaoSefip.TabIndex = 73
        Me.chkGeracaoSefip.Text = "Gerar SEFIP"
        Me.chkGeracaoSefip.UseVisualStyleBackColor = True
        '
        'FrmCadastroAutonomos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 571)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCadastroAutonomos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Autônomos"
        Me.TabControl1.ResumeLayout(False)
        Me.pessoal.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.complementar.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Dependentes.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.agente.ResumeLayout(False)
        Me.agente.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pessoal As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDataVencimento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtDataEmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtCategoria As System.Windows.Forms.TextBox
    Friend WithEvents txtCNH As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDataNascto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrgao As System.Windows.Forms.TextBox
    Friend WithEvents txtRG As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCPF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents complementar As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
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
    Friend WithEvents Dependentes As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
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
    Friend WithEvents btDelFilho As System.Windows.Forms.Button
    Friend WithEvents btAddFilho As System.Windows.Forms.Button
    Friend WithEvents txtDataNasctoFilho As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFilho As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btPesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSerie As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtDescrCBO As System.Windows.Forms.TextBox
    Friend WithEvents btLimparCBO As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtCodigoCBO As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtPis As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtCartTrabalho As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtSalario As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDataInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDataFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboNatureza As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFilhoBrasileiro As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label

    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboCasado As System.Windows.Forms.ComboBox
    Friend WithEvents txtDataChegada As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboClassificacao As System.Windows.Forms.ComboBox
    Friend WithEvents cboCadastroInicial As System.Windows.Forms.ComboBox
    Friend WithEvents chkAtivo As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtHoraMes As System.Windows.Forms.TextBox
    Friend WithEvents txtAdmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtDiasMensal As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents rbCalculoDia As System.Windows.Forms.RadioButton
    Friend WithEvents rbCalculoHora As System.Windows.Forms.RadioButton
    Friend WithEvents txtHora4 As System.Windows.Forms.TextBox
    Friend WithEvents txtHora3 As System.Windows.Forms.TextBox
    Friend WithEvents txtHora2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHora1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDescricaoHorario As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaHorario As System.Windows.Forms.Button
    Friend WithEvents btPesquisaHorario As System.Windows.Forms.Button
    Friend WithEvents txtIdHorario As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtTotalHoras As System.Windows.Forms.TextBox
    Friend WithEvents txtDescricaoTipoLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents txtTipoLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents btLimparTipoLogradouro As System.Windows.Forms.Button
    Friend WithEvents btPesquisaTipoLogradouro As System.Windows.Forms.Button
    Friend WithEvents txtIdTipoLogradouro As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents chkSemVinculo As System.Windows.Forms.CheckBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents cmbDepSF As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cmbDepIRRF As System.Windows.Forms.ComboBox
    Friend WithEvents txtTipoDependente As System.Windows.Forms.TextBox
    Friend WithEvents txtLimparTipoDependente As System.Windows.Forms.Button
    Friend WithEvents btPesquisarTipoDependente As System.Windows.Forms.Button
    Friend WithEvents txtIdTipoDependente As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TipoDependente As System.Windows.Forms.ColumnHeader
    Friend WithEvents depIrrf As System.Windows.Forms.ColumnHeader
    Friend WithEvents depSl As System.Windows.Forms.ColumnHeader
    Friend WithEvents agente As System.Windows.Forms.TabPage
    Friend WithEvents dtInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents cmdEficEPC As System.Windows.Forms.ComboBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents cmbUtilizEPC As System.Windows.Forms.ComboBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents txtDescricaoAgente As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtAgente As System.Windows.Forms.TextBox
    Friend WithEvents btLimparAgente As System.Windows.Forms.Button
    Friend WithEvents btPesquisaAgente As System.Windows.Forms.Button
    Friend WithEvents txtIdCodAgente As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents cmbUtilizarEPI As System.Windows.Forms.ComboBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents cmdEstadoOC As System.Windows.Forms.ComboBox
    Friend WithEvents txtNumeroOC As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents cmdIdOC As System.Windows.Forms.ComboBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents txtCpfResponsavel As System.Windows.Forms.MaskedTextBox
End Class
