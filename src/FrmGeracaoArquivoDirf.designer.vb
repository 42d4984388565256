Partial Class FrmGeracaoArquivoDirf
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGeracaoArquivoDirf))
        Me.tstPrincipalForm = New System.Windows.Forms.ToolStrip()
        Me.btGerar = New System.Windows.Forms.ToolStripButton()
        Me.menuSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.btPesquisar = New System.Windows.Forms.ToolStripButton()
        Me.gbIdentificadorLayout = New System.Windows.Forms.GroupBox()
        Me.tcPrincipal = New System.Windows.Forms.TabControl()
        Me.tpValores = New System.Windows.Forms.TabPage()
        Me.txtLimiteSalMaternidade = New System.Windows.Forms.TextBox()
        Me.lblLimiteSalMaternidade = New System.Windows.Forms.Label()
        Me.txtDeducao65Anos = New System.Windows.Forms.TextBox()
        Me.lblDeducao65Anos = New System.Windows.Forms.Label()
        Me.txtLimiteIsencao = New System.Windows.Forms.TextBox()
        Me.lblLimiteIsencao = New System.Windows.Forms.Label()
        Me.txtDeducaoDependente = New System.Windows.Forms.TextBox()
        Me.lblDeducaoDependente = New System.Windows.Forms.Label()
        Me.txtNumeroMaxDependentes = New System.Windows.Forms.TextBox()
        Me.lblNumeroMaxDependentes = New System.Windows.Forms.Label()
        Me.txtSalarioMinimo = New System.Windows.Forms.TextBox()
        Me.lblSalarioMinimo = New System.Windows.Forms.Label()
        Me.tpImposto = New System.Windows.Forms.TabPage()
        Me.txtDeducao6 = New System.Windows.Forms.TextBox()
        Me.txtPercentual6 = New System.Windows.Forms.TextBox()
        Me.txtFim6 = New System.Windows.Forms.TextBox()
        Me.txtInicio6 = New System.Windows.Forms.TextBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.txtDeducao5 = New System.Windows.Forms.TextBox()
        Me.txtPercentual5 = New System.Windows.Forms.TextBox()
        Me.txtFim5 = New System.Windows.Forms.TextBox()
        Me.txtInicio5 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.txtDeducao4 = New System.Windows.Forms.TextBox()
        Me.txtPercentual4 = New System.Windows.Forms.TextBox()
        Me.txtFim4 = New System.Windows.Forms.TextBox()
        Me.txtInicio4 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txtDeducao3 = New System.Windows.Forms.TextBox()
        Me.txtPercentual3 = New System.Windows.Forms.TextBox()
        Me.txtFim3 = New System.Windows.Forms.TextBox()
        Me.txtInicio3 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txtDeducao2 = New System.Windows.Forms.TextBox()
        Me.txtPercentual2 = New System.Windows.Forms.TextBox()
        Me.txtFim2 = New System.Windows.Forms.TextBox()
        Me.txtInicio2 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lblDeducao = New System.Windows.Forms.Label()
        Me.lblPercentual = New System.Windows.Forms.Label()
        Me.lblFim = New System.Windows.Forms.Label()
        Me.lblInicio = New System.Windows.Forms.Label()
        Me.lblFaixa = New System.Windows.Forms.Label()
        Me.txtDeducao1 = New System.Windows.Forms.TextBox()
        Me.txtPercentual1 = New System.Windows.Forms.TextBox()
        Me.txtFim1 = New System.Windows.Forms.TextBox()
        Me.txtInicio1 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.txtMesAno = New System.Windows.Forms.MaskedTextBox()
        Me.gbParametros = New System.Windows.Forms.GroupBox()
        Me.txtNumeroRecibo = New System.Windows.Forms.TextBox()
        Me.lblNumeroRecibo = New System.Windows.Forms.Label()
        Me.lblRetificadora = New System.Windows.Forms.Label()
        Me.rbRetificadoraSim = New System.Windows.Forms.RadioButton()
        Me.rbRetificadoraNao = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIdentificadorLayout = New System.Windows.Forms.TextBox()
        Me.tstPrincipalForm.SuspendLayout()
        Me.tcPrincipal.SuspendLayout()
        Me.tpValores.SuspendLayout()
        Me.tpImposto.SuspendLayout()
        Me.gbParametros.SuspendLayout()
        Me.SuspendLayout()
        '
        'tstPrincipalForm
        '
        Me.tstPrincipalForm.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tstPrincipalForm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btGerar, Me.menuSeparador1, Me.btFechar, Me.btPesquisar})
        Me.tstPrincipalForm.Location = New System.Drawing.Point(0, 0)
        Me.tstPrincipalForm.Name = "tstPrincipalForm"
        Me.tstPrincipalForm.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.tstPrincipalForm.Size = New System.Drawing.Size(1079, 66)
        Me.tstPrincipalForm.TabIndex = 2
        Me.tstPrincipalForm.Text = "ToolStrip1"
        '
        'btGerar
        '
        Me.btGerar.Image = CType(resources.GetObject("btGerar.Image"), System.Drawing.Image)
        Me.btGerar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btGerar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btGerar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btGerar.Name = "btGerar"
        Me.btGerar.Size = New System.Drawing.Size(58, 61)
        Me.btGerar.Text = "&Gerar"
        Me.btGerar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btGerar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuSeparador1
        '
        Me.menuSeparador1.Name = "menuSeparador1"
        Me.menuSeparador1.Size = New System.Drawing.Size(6, 66)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btFechar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(67, 61)
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPesquisar
        '
        Me.btPesquisar.Image = My.Resources.Resources.search
        Me.btPesquisar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btPesquisar.Name = "btPesquisar"
        Me.btPesquisar.Size = New System.Drawing.Size(90, 61)
        Me.btPesquisar.Text = "&Pesquisar"
        Me.btPesquisar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'gbIdentificadorLayout
        '
        Me.gbIdentificadorLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbIdentificadorLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbIdentificadorLayout.Location = New System.Drawing.Point(4, 623)
        Me.gbIdentificadorLayout.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbIdentificadorLayout.Name = "gbIdentificadorLayout"
        Me.gbIdentificadorLayout.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbIdentificadorLayout.Size = New System.Drawing.Size(1079, 78)
        Me.gbIdentificadorLayout.TabIndex = 1
        Me.gbIdentificadorLayout.TabStop = False
        Me.gbIdentificadorLayout.Text = "Identificador Layout D.I.R.F."
        Me.gbIdentificadorLayout.Visible = False
        '
        'tcPrincipal
        '
        Me.tcPrincipal.Controls.Add(Me.tpValores)
        Me.tcPrincipal.Controls.Add(Me.tpImposto)
        Me.tcPrincipal.Location = New System.Drawing.Point(4, 164)
        Me.tcPrincipal.Name = "tcPrincipal"
        Me.tcPrincipal.SelectedIndex = 0
        Me.tcPrincipal.Size = New System.Drawing.Size(1067, 451)
        Me.tcPrincipal.TabIndex = 3
        Me.tcPrincipal.Visible = False
        '
        'tpValores
        '
        Me.tpValores.Controls.Add(Me.txtLimiteSalMaternidade)
        Me.tpValores.Controls.Add(Me.lblLimiteSalMaternidade)
        Me.tpValores.Controls.Add(Me.txtDeducao65Anos)
        Me.tpValores.Controls.Add(Me.lblDeducao65Anos)
        Me.tpValores.Controls.Add(Me.txtLimiteIsencao)
        Me.tpValores.Controls.Add(Me.lblLimiteIsencao)
        Me.tpValores.Controls.Add(Me.txtDeducaoDependente)
        Me.tpValores.Controls.Add(Me.lblDeducaoDependente)
        Me.tpValores.Controls.Add(Me.txtNumeroMaxDependentes)
        Me.tpValores.Controls.Add(Me.lblNumeroMaxDependentes)
        Me.tpValores.Controls.Add(Me.txtSalarioMinimo)
        Me.tpValores.Controls.Add(Me.lblSalarioMinimo)
        Me.tpValores.Location = New System.Drawing.Point(4, 29)
        Me.tpValores.Name = "tpValores"
        Me.tpValores.Padding = New System.Windows.Forms.Padding(3)
        Me.tpValores.Size = New System.Drawing.Size(1059, 418)
        Me.tpValores.TabIndex = 0
        Me.tpValores.Text = "Valores"
        Me.tpValores.UseVisualStyleBackColor = True
        '
        'txtLimiteSalMaternidade
        '
        Me.txtLimiteSalMaternidade.AccessibleDescription = "Nome"
        Me.txtLimiteSalMaternidade.BackColor = System.Drawing.SystemColors.Control
        Me.txtLimiteSalMaternidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimiteSalMaternidade.Location = New System.Drawing.Point(266, 305)
        Me.txtLimiteSalMaternidade.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLimiteSalMaternidade.MaxLength = 150
        Me.txtLimiteSalMaternidade.Name = "txtLimiteSalMaternidade"
        Me.txtLimiteSalMaternidade.ReadOnly = True
        Me.txtLimiteSalMaternidade.Size = New System.Drawing.Size(553, 26)
        Me.txtLimiteSalMaternidade.TabIndex = 5
        '
        'lblLimiteSalMaternidade
        '
        Me.lblLimiteSalMaternidade.AutoSize = True
        Me.lblLimiteSalMaternidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimiteSalMaternidade.Location = New System.Drawing.Point(44, 311)
        Me.lblLimiteSalMaternidade.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLimiteSalMaternidade.Name = "lblLimiteSalMaternidade"
        Me.lblLimiteSalMaternidade.Size = New System.Drawing.Size(214, 20)
        Me.lblLimiteSalMaternidade.TabIndex = 16
        Me.lblLimiteSalMaternidade.Text = "Limite Salário Maternidade:"
        '
        'txtDeducao65Anos
        '
        Me.txtDeducao65Anos.AccessibleDescription = "Nome"
        Me.txtDeducao65Anos.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducao65Anos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao65Anos.Location = New System.Drawing.Point(266, 246)
        Me.txtDeducao65Anos.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducao65Anos.MaxLength = 150
        Me.txtDeducao65Anos.Name = "txtDeducao65Anos"
        Me.txtDeducao65Anos.ReadOnly = True
        Me.txtDeducao65Anos.Size = New System.Drawing.Size(553, 26)
        Me.txtDeducao65Anos.TabIndex = 4
        '
        'lblDeducao65Anos
        '
        Me.lblDeducao65Anos.AutoSize = True
        Me.lblDeducao65Anos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeducao65Anos.Location = New System.Drawing.Point(113, 252)
        Me.lblDeducao65Anos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeducao65Anos.Name = "lblDeducao65Anos"
        Me.lblDeducao65Anos.Size = New System.Drawing.Size(147, 20)
        Me.lblDeducao65Anos.TabIndex = 14
        Me.lblDeducao65Anos.Text = "Dedução 65 Anos:"
        '
        'txtLimiteIsencao
        '
        Me.txtLimiteIsencao.AccessibleDescription = "Nome"
        Me.txtLimiteIsencao.BackColor = System.Drawing.SystemColors.Control
        Me.txtLimiteIsencao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimiteIsencao.Location = New System.Drawing.Point(266, 192)
        Me.txtLimiteIsencao.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLimiteIsencao.MaxLength = 150
        Me.txtLimiteIsencao.Name = "txtLimiteIsencao"
        Me.txtLimiteIsencao.ReadOnly = True
        Me.txtLimiteIsencao.Size = New System.Drawing.Size(553, 26)
        Me.txtLimiteIsencao.TabIndex = 3
        '
        'lblLimiteIsencao
        '
        Me.lblLimiteIsencao.AutoSize = True
        Me.lblLimiteIsencao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimiteIsencao.Location = New System.Drawing.Point(135, 198)
        Me.lblLimiteIsencao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLimiteIsencao.Name = "lblLimiteIsencao"
        Me.lblLimiteIsencao.Size = New System.Drawing.Size(123, 20)
        Me.lblLimiteIsencao.TabIndex = 12
        Me.lblLimiteIsencao.Text = "Limite Isenção:"
        '
        'txtDeducaoDependente
        '
        Me.txtDeducaoDependente.AccessibleDescription = "Nome"
        Me.txtDeducaoDependente.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducaoDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducaoDependente.Location = New System.Drawing.Point(266, 137)
        Me.txtDeducaoDependente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducaoDependente.MaxLength = 150
        Me.txtDeducaoDependente.Name = "txtDeducaoDependente"
        Me.txtDeducaoDependente.ReadOnly = True
        Me.txtDeducaoDependente.Size = New System.Drawing.Size(553, 26)
        Me.txtDeducaoDependente.TabIndex = 2
        '
        'lblDeducaoDependente
        '
        Me.lblDeducaoDependente.AutoSize = True
        Me.lblDeducaoDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeducaoDependente.Location = New System.Drawing.Point(53, 143)
        Me.lblDeducaoDependente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeducaoDependente.Name = "lblDeducaoDependente"
        Me.lblDeducaoDependente.Size = New System.Drawing.Size(205, 20)
        Me.lblDeducaoDependente.TabIndex = 10
        Me.lblDeducaoDependente.Text = "Dedução por Dependente:"
        '
        'txtNumeroMaxDependentes
        '
        Me.txtNumeroMaxDependentes.AccessibleDescription = "Nome"
        Me.txtNumeroMaxDependentes.BackColor = System.Drawing.SystemColors.Control
        Me.txtNumeroMaxDependentes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroMaxDependentes.Location = New System.Drawing.Point(266, 78)
        Me.txtNumeroMaxDependentes.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNumeroMaxDependentes.MaxLength = 150
        Me.txtNumeroMaxDependentes.Name = "txtNumeroMaxDependentes"
        Me.txtNumeroMaxDependentes.ReadOnly = True
        Me.txtNumeroMaxDependentes.Size = New System.Drawing.Size(553, 26)
        Me.txtNumeroMaxDependentes.TabIndex = 1
        '
        'lblNumeroMaxDependentes
        '
        Me.lblNumeroMaxDependentes.AutoSize = True
        Me.lblNumeroMaxDependentes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroMaxDependentes.Location = New System.Drawing.Point(21, 84)
        Me.lblNumeroMaxDependentes.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumeroMaxDependentes.Name = "lblNumeroMaxDependentes"
        Me.lblNumeroMaxDependentes.Size = New System.Drawing.Size(240, 20)
        Me.lblNumeroMaxDependentes.TabIndex = 8
        Me.lblNumeroMaxDependentes.Text = "Número Máximo Dependentes:"
        '
        'txtSalarioMinimo
        '
        Me.txtSalarioMinimo.AccessibleDescription = "Nome"
        Me.txtSalarioMinimo.BackColor = System.Drawing.SystemColors.Control
        Me.txtSalarioMinimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalarioMinimo.Location = New System.Drawing.Point(266, 24)
        Me.txtSalarioMinimo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtSalarioMinimo.MaxLength = 150
        Me.txtSalarioMinimo.Name = "txtSalarioMinimo"
        Me.txtSalarioMinimo.ReadOnly = True
        Me.txtSalarioMinimo.Size = New System.Drawing.Size(553, 26)
        Me.txtSalarioMinimo.TabIndex = 0
        '
        'lblSalarioMinimo
        '
        Me.lblSalarioMinimo.AutoSize = True
        Me.lblSalarioMinimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalarioMinimo.Location = New System.Drawing.Point(130, 30)
        Me.lblSalarioMinimo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSalarioMinimo.Name = "lblSalarioMinimo"
        Me.lblSalarioMinimo.Size = New System.Drawing.Size(125, 20)
        Me.lblSalarioMinimo.TabIndex = 6
        Me.lblSalarioMinimo.Text = "Salário Mínimo:"
        '
        'tpImposto
        '
        Me.tpImposto.Controls.Add(Me.txtDeducao6)
        Me.tpImposto.Controls.Add(Me.txtPercentual6)
        Me.tpImposto.Controls.Add(Me.txtFim6)
        Me.tpImposto.Controls.Add(Me.txtInicio6)
        Me.tpImposto.Controls.Add(Me.lbl6)
        Me.tpImposto.Controls.Add(Me.txtDeducao5)
        Me.tpImposto.Controls.Add(Me.txtPercentual5)
        Me.tpImposto.Controls.Add(Me.txtFim5)
        Me.tpImposto.Controls.Add(Me.txtInicio5)
        Me.tpImposto.Controls.Add(Me.lbl5)
        Me.tpImposto.Controls.Add(Me.txtDeducao4)
        Me.tpImposto.Controls.Add(Me.txtPercentual4)
        Me.tpImposto.Controls.Add(Me.txtFim4)
        Me.tpImposto.Controls.Add(Me.txtInicio4)
        Me.tpImposto.Controls.Add(Me.lbl4)
        Me.tpImposto.Controls.Add(Me.txtDeducao3)
        Me.tpImposto.Controls.Add(Me.txtPercentual3)
        Me.tpImposto.Controls.Add(Me.txtFim3)
        Me.tpImposto.Controls.Add(Me.txtInicio3)
        Me.tpImposto.Controls.Add(Me.lbl3)
        Me.tpImposto.Controls.Add(Me.txtDeducao2)
        Me.tpImposto.Controls.Add(Me.txtPercentual2)
        Me.tpImposto.Controls.Add(Me.txtFim2)
        Me.tpImposto.Controls.Add(Me.txtInicio2)
        Me.tpImposto.Controls.Add(Me.lbl2)
        Me.tpImposto.Controls.Add(Me.lblDeducao)
        Me.tpImposto.Controls.Add(Me.lblPercentual)
        Me.tpImposto.Controls.Add(Me.lblFim)
        Me.tpImposto.Controls.Add(Me.lblInicio)
        Me.tpImposto.Controls.Add(Me.lblFaixa)
        Me.tpImposto.Controls.Add(Me.txtDeducao1)
        Me.tpImposto.Controls.Add(Me.txtPercentual1)
        Me.tpImposto.Controls.Add(Me.txtFim1)
        Me.tpImposto.Controls.Add(Me.txtInicio1)
        Me.tpImposto.Controls.Add(Me.lbl1)
        Me.tpImposto.Location = New System.Drawing.Point(4, 29)
        Me.tpImposto.Name = "tpImposto"
        Me.tpImposto.Padding = New System.Windows.Forms.Padding(3)
        Me.tpImposto.Size = New System.Drawing.Size(1059, 418)
        Me.tpImposto.TabIndex = 1
        Me.tpImposto.Text = "Imp. de Renda"
        Me.tpImposto.UseVisualStyleBackColor = True
        '
        'txtDeducao6
        '
        Me.txtDeducao6.AccessibleDescription = "Nome"
        Me.txtDeducao6.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducao6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao6.Location = New System.Drawing.Point(712, 352)
        Me.txtDeducao6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducao6.MaxLength = 150
        Me.txtDeducao6.Name = "txtDeducao6"
        Me.txtDeducao6.ReadOnly = True
        Me.txtDeducao6.Size = New System.Drawing.Size(173, 26)
        Me.txtDeducao6.TabIndex = 23
        Me.txtDeducao6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPercentual6
        '
        Me.txtPercentual6.AccessibleDescription = "Nome"
        Me.txtPercentual6.BackColor = System.Drawing.SystemColors.Control
        Me.txtPercentual6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual6.Location = New System.Drawing.Point(571, 352)
        Me.txtPercentual6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPercentual6.MaxLength = 150
        Me.txtPercentual6.Name = "txtPercentual6"
        Me.txtPercentual6.ReadOnly = True
        Me.txtPercentual6.Size = New System.Drawing.Size(109, 26)
        Me.txtPercentual6.TabIndex = 22
        Me.txtPercentual6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFim6
        '
        Me.txtFim6.AccessibleDescription = "Nome"
        Me.txtFim6.BackColor = System.Drawing.SystemColors.Control
        Me.txtFim6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFim6.Location = New System.Drawing.Point(364, 352)
        Me.txtFim6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFim6.MaxLength = 150
        Me.txtFim6.Name = "txtFim6"
        Me.txtFim6.ReadOnly = True
        Me.txtFim6.Size = New System.Drawing.Size(173, 26)
        Me.txtFim6.TabIndex = 21
        Me.txtFim6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInicio6
        '
        Me.txtInicio6.AccessibleDescription = "Nome"
        Me.txtInicio6.BackColor = System.Drawing.SystemColors.Control
        Me.txtInicio6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInicio6.Location = New System.Drawing.Point(156, 352)
        Me.txtInicio6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInicio6.MaxLength = 150
        Me.txtInicio6.Name = "txtInicio6"
        Me.txtInicio6.ReadOnly = True
        Me.txtInicio6.Size = New System.Drawing.Size(173, 26)
        Me.txtInicio6.TabIndex = 20
        Me.txtInicio6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.Location = New System.Drawing.Point(20, 358)
        Me.lbl6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(18, 20)
        Me.lbl6.TabIndex = 38
        Me.lbl6.Text = "6"
        '
        'txtDeducao5
        '
        Me.txtDeducao5.AccessibleDescription = "Nome"
        Me.txtDeducao5.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducao5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao5.Location = New System.Drawing.Point(712, 297)
        Me.txtDeducao5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducao5.MaxLength = 150
        Me.txtDeducao5.Name = "txtDeducao5"
        Me.txtDeducao5.ReadOnly = True
        Me.txtDeducao5.Size = New System.Drawing.Size(173, 26)
        Me.txtDeducao5.TabIndex = 19
        Me.txtDeducao5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPercentual5
        '
        Me.txtPercentual5.AccessibleDescription = "Nome"
        Me.txtPercentual5.BackColor = System.Drawing.SystemColors.Control
        Me.txtPercentual5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual5.Location = New System.Drawing.Point(571, 297)
        Me.txtPercentual5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPercentual5.MaxLength = 150
        Me.txtPercentual5.Name = "txtPercentual5"
        Me.txtPercentual5.ReadOnly = True
        Me.txtPercentual5.Size = New System.Drawing.Size(109, 26)
        Me.txtPercentual5.TabIndex = 18
        Me.txtPercentual5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFim5
        '
        Me.txtFim5.AccessibleDescription = "Nome"
        Me.txtFim5.BackColor = System.Drawing.SystemColors.Control
        Me.txtFim5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFim5.Location = New System.Drawing.Point(364, 297)
        Me.txtFim5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFim5.MaxLength = 150
        Me.txtFim5.Name = "txtFim5"
        Me.txtFim5.ReadOnly = True
        Me.txtFim5.Size = New System.Drawing.Size(173, 26)
        Me.txtFim5.TabIndex = 17
        Me.txtFim5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInicio5
        '
        Me.txtInicio5.AccessibleDescription = "Nome"
        Me.txtInicio5.BackColor = System.Drawing.SystemColors.Control
        Me.txtInicio5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInicio5.Location = New System.Drawing.Point(156, 297)
        Me.txtInicio5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInicio5.MaxLength = 150
        Me.txtInicio5.Name = "txtInicio5"
        Me.txtInicio5.ReadOnly = True
        Me.txtInicio5.Size = New System.Drawing.Size(173, 26)
        Me.txtInicio5.TabIndex = 16
        Me.txtInicio5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(20, 303)
        Me.lbl5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(18, 20)
        Me.lbl5.TabIndex = 33
        Me.lbl5.Text = "5"
        '
        'txtDeducao4
        '
        Me.txtDeducao4.AccessibleDescription = "Nome"
        Me.txtDeducao4.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducao4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao4.Location = New System.Drawing.Point(712, 242)
        Me.txtDeducao4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducao4.MaxLength = 150
        Me.txtDeducao4.Name = "txtDeducao4"
        Me.txtDeducao4.ReadOnly = True
        Me.txtDeducao4.Size = New System.Drawing.Size(173, 26)
        Me.txtDeducao4.TabIndex = 15
        Me.txtDeducao4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPercentual4
        '
        Me.txtPercentual4.AccessibleDescription = "Nome"
        Me.txtPercentual4.BackColor = System.Drawing.SystemColors.Control
        Me.txtPercentual4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual4.Location = New System.Drawing.Point(571, 242)
        Me.txtPercentual4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPercentual4.MaxLength = 150
        Me.txtPercentual4.Name = "txtPercentual4"
        Me.txtPercentual4.ReadOnly = True
        Me.txtPercentual4.Size = New System.Drawing.Size(109, 26)
        Me.txtPercentual4.TabIndex = 14
        Me.txtPercentual4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFim4
        '
        Me.txtFim4.AccessibleDescription = "Nome"
        Me.txtFim4.BackColor = System.Drawing.SystemColors.Control
        Me.txtFim4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFim4.Location = New System.Drawing.Point(364, 242)
        Me.txtFim4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFim4.MaxLength = 150
        Me.txtFim4.Name = "txtFim4"
        Me.txtFim4.ReadOnly = True
        Me.txtFim4.Size = New System.Drawing.Size(173, 26)
        Me.txtFim4.TabIndex = 13
        Me.txtFim4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInicio4
        '
        Me.txtInicio4.AccessibleDescription = "Nome"
        Me.txtInicio4.BackColor = System.Drawing.SystemColors.Control
        Me.txtInicio4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInicio4.Location = New System.Drawing.Point(156, 242)
        Me.txtInicio4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInicio4.MaxLength = 150
        Me.txtInicio4.Name = "txtInicio4"
        Me.txtInicio4.ReadOnly = True
        Me.txtInicio4.Size = New System.Drawing.Size(173, 26)
        Me.txtInicio4.TabIndex = 12
        Me.txtInicio4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(20, 248)
        Me.lbl4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(18, 20)
        Me.lbl4.TabIndex = 28
        Me.lbl4.Text = "4"
        '
        'txtDeducao3
        '
        Me.txtDeducao3.AccessibleDescription = "Nome"
        Me.txtDeducao3.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducao3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao3.Location = New System.Drawing.Point(712, 189)
        Me.txtDeducao3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducao3.MaxLength = 150
        Me.txtDeducao3.Name = "txtDeducao3"
        Me.txtDeducao3.ReadOnly = True
        Me.txtDeducao3.Size = New System.Drawing.Size(173, 26)
        Me.txtDeducao3.TabIndex = 11
        Me.txtDeducao3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPercentual3
        '
        Me.txtPercentual3.AccessibleDescription = "Nome"
        Me.txtPercentual3.BackColor = System.Drawing.SystemColors.Control
        Me.txtPercentual3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual3.Location = New System.Drawing.Point(571, 189)
        Me.txtPercentual3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPercentual3.MaxLength = 150
        Me.txtPercentual3.Name = "txtPercentual3"
        Me.txtPercentual3.ReadOnly = True
        Me.txtPercentual3.Size = New System.Drawing.Size(109, 26)
        Me.txtPercentual3.TabIndex = 10
        Me.txtPercentual3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFim3
        '
        Me.txtFim3.AccessibleDescription = "Nome"
        Me.txtFim3.BackColor = System.Drawing.SystemColors.Control
        Me.txtFim3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFim3.Location = New System.Drawing.Point(364, 189)
        Me.txtFim3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFim3.MaxLength = 150
        Me.txtFim3.Name = "txtFim3"
        Me.txtFim3.ReadOnly = True
        Me.txtFim3.Size = New System.Drawing.Size(173, 26)
        Me.txtFim3.TabIndex = 9
        Me.txtFim3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInicio3
        '
        Me.txtInicio3.AccessibleDescription = "Nome"
        Me.txtInicio3.BackColor = System.Drawing.SystemColors.Control
        Me.txtInicio3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInicio3.Location = New System.Drawing.Point(156, 189)
        Me.txtInicio3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInicio3.MaxLength = 150
        Me.txtInicio3.Name = "txtInicio3"
        Me.txtInicio3.ReadOnly = True
        Me.txtInicio3.Size = New System.Drawing.Size(173, 26)
        Me.txtInicio3.TabIndex = 8
        Me.txtInicio3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(20, 195)
        Me.lbl3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(18, 20)
        Me.lbl3.TabIndex = 23
        Me.lbl3.Text = "3"
        '
        'txtDeducao2
        '
        Me.txtDeducao2.AccessibleDescription = "Nome"
        Me.txtDeducao2.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducao2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao2.Location = New System.Drawing.Point(712, 133)
        Me.txtDeducao2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducao2.MaxLength = 150
        Me.txtDeducao2.Name = "txtDeducao2"
        Me.txtDeducao2.ReadOnly = True
        Me.txtDeducao2.Size = New System.Drawing.Size(173, 26)
        Me.txtDeducao2.TabIndex = 7
        Me.txtDeducao2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPercentual2
        '
        Me.txtPercentual2.AccessibleDescription = "Nome"
        Me.txtPercentual2.BackColor = System.Drawing.SystemColors.Control
        Me.txtPercentual2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual2.Location = New System.Drawing.Point(571, 133)
        Me.txtPercentual2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPercentual2.MaxLength = 150
        Me.txtPercentual2.Name = "txtPercentual2"
        Me.txtPercentual2.ReadOnly = True
        Me.txtPercentual2.Size = New System.Drawing.Size(109, 26)
        Me.txtPercentual2.TabIndex = 6
        Me.txtPercentual2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFim2
        '
        Me.txtFim2.AccessibleDescription = "Nome"
        Me.txtFim2.BackColor = System.Drawing.SystemColors.Control
        Me.txtFim2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFim2.Location = New System.Drawing.Point(364, 133)
        Me.txtFim2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFim2.MaxLength = 150
        Me.txtFim2.Name = "txtFim2"
        Me.txtFim2.ReadOnly = True
        Me.txtFim2.Size = New System.Drawing.Size(173, 26)
        Me.txtFim2.TabIndex = 5
        Me.txtFim2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInicio2
        '
        Me.txtInicio2.AccessibleDescription = "Nome"
        Me.txtInicio2.BackColor = System.Drawing.SystemColors.Control
        Me.txtInicio2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInicio2.Location = New System.Drawing.Point(156, 133)
        Me.txtInicio2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInicio2.MaxLength = 150
        Me.txtInicio2.Name = "txtInicio2"
        Me.txtInicio2.ReadOnly = True
        Me.txtInicio2.Size = New System.Drawing.Size(173, 26)
        Me.txtInicio2.TabIndex = 4
        Me.txtInicio2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(20, 139)
        Me.lbl2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(18, 20)
        Me.lbl2.TabIndex = 18
        Me.lbl2.Text = "2"
        '
        'lblDeducao
        '
        Me.lblDeducao.AutoSize = True
        Me.lblDeducao.Location = New System.Drawing.Point(708, 21)
        Me.lblDeducao.Name = "lblDeducao"
        Me.lblDeducao.Size = New System.Drawing.Size(74, 20)
        Me.lblDeducao.TabIndex = 17
        Me.lblDeducao.Text = "Dedução"
        '
        'lblPercentual
        '
        Me.lblPercentual.AutoSize = True
        Me.lblPercentual.Location = New System.Drawing.Point(567, 21)
        Me.lblPercentual.Name = "lblPercentual"
        Me.lblPercentual.Size = New System.Drawing.Size(85, 20)
        Me.lblPercentual.TabIndex = 16
        Me.lblPercentual.Text = "Percentual"
        '
        'lblFim
        '
        Me.lblFim.AutoSize = True
        Me.lblFim.Location = New System.Drawing.Point(360, 21)
        Me.lblFim.Name = "lblFim"
        Me.lblFim.Size = New System.Drawing.Size(35, 20)
        Me.lblFim.TabIndex = 15
        Me.lblFim.Text = "Fim"
        '
        'lblInicio
        '
        Me.lblInicio.AutoSize = True
        Me.lblInicio.Location = New System.Drawing.Point(152, 21)
        Me.lblInicio.Name = "lblInicio"
        Me.lblInicio.Size = New System.Drawing.Size(46, 20)
        Me.lblInicio.TabIndex = 14
        Me.lblInicio.Text = "Início"
        '
        'lblFaixa
        '
        Me.lblFaixa.AutoSize = True
        Me.lblFaixa.Location = New System.Drawing.Point(24, 21)
        Me.lblFaixa.Name = "lblFaixa"
        Me.lblFaixa.Size = New System.Drawing.Size(47, 20)
        Me.lblFaixa.TabIndex = 13
        Me.lblFaixa.Text = "Faixa"
        '
        'txtDeducao1
        '
        Me.txtDeducao1.AccessibleDescription = "Nome"
        Me.txtDeducao1.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeducao1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao1.Location = New System.Drawing.Point(712, 77)
        Me.txtDeducao1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDeducao1.MaxLength = 150
        Me.txtDeducao1.Name = "txtDeducao1"
        Me.txtDeducao1.ReadOnly = True
        Me.txtDeducao1.Size = New System.Drawing.Size(173, 26)
        Me.txtDeducao1.TabIndex = 3
        Me.txtDeducao1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPercentual1
        '
        Me.txtPercentual1.AccessibleDescription = "Nome"
        Me.txtPercentual1.BackColor = System.Drawing.SystemColors.Control
        Me.txtPercentual1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual1.Location = New System.Drawing.Point(571, 77)
        Me.txtPercentual1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPercentual1.MaxLength = 150
        Me.txtPercentual1.Name = "txtPercentual1"
        Me.txtPercentual1.ReadOnly = True
        Me.txtPercentual1.Size = New System.Drawing.Size(109, 26)
        Me.txtPercentual1.TabIndex = 2
        Me.txtPercentual1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFim1
        '
        Me.txtFim1.AccessibleDescription = "Nome"
        Me.txtFim1.BackColor = System.Drawing.SystemColors.Control
        Me.txtFim1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFim1.Location = New System.Drawing.Point(364, 77)
        Me.txtFim1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFim1.MaxLength = 150
        Me.txtFim1.Name = "txtFim1"
        Me.txtFim1.ReadOnly = True
        Me.txtFim1.Size = New System.Drawing.Size(173, 26)
        Me.txtFim1.TabIndex = 1
        Me.txtFim1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInicio1
        '
        Me.txtInicio1.AccessibleDescription = "Nome"
        Me.txtInicio1.BackColor = System.Drawing.SystemColors.Control
        Me.txtInicio1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInicio1.Location = New System.Drawing.Point(156, 77)
        Me.txtInicio1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInicio1.MaxLength = 150
        Me.txtInicio1.Name = "txtInicio1"
        Me.txtInicio1.ReadOnly = True
        Me.txtInicio1.Size = New System.Drawing.Size(173, 26)
        Me.txtInicio1.TabIndex = 0
        Me.txtInicio1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(20, 83)
        Me.lbl1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(18, 20)
        Me.lbl1.TabIndex = 8
        Me.lbl1.Text = "1"
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.Location = New System.Drawing.Point(38, 34)
        Me.lblMesAno.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.Size = New System.Drawing.Size(43, 20)
        Me.lblMesAno.TabIndex = 0
        Me.lblMesAno.Text = "Ano:"
        '
        'txtMesAno
        '
        Me.txtMesAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.Location = New System.Drawing.Point(94, 29)
        Me.txtMesAno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMesAno.Mask = "####"
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.Size = New System.Drawing.Size(88, 26)
        Me.txtMesAno.TabIndex = 0
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMesAno.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'gbParametros
        '
        Me.gbParametros.Controls.Add(Me.txtIdentificadorLayout)
        Me.gbParametros.Controls.Add(Me.Label1)
        Me.gbParametros.Controls.Add(Me.txtNumeroRecibo)
        Me.gbParametros.Controls.Add(Me.lblNumeroRecibo)
        Me.gbParametros.Controls.Add(Me.lblRetificadora)
        Me.gbParametros.Controls.Add(Me.rbRetificadoraSim)
        Me.gbParametros.Controls.Add(Me.rbRetificadoraNao)
        Me.gbParametros.Controls.Add(Me.txtMesAno)
        Me.gbParametros.Controls.Add(Me.lblMesAno)
        Me.gbParametros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbParametros.Location = New System.Drawing.Point(0, 84)
        Me.gbParametros.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbParametros.Name = "gbParametros"
        Me.gbParametros.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbParametros.Size = New System.Drawing.Size(1079, 78)
        Me.gbParametros.TabIndex = 0
        Me.gbParametros.TabStop = False
        Me.gbParametros.Text = "Parâmatros para Geração"
        '
        'txtNumeroRecibo
        '
        Me.txtNumeroRecibo.Enabled = False
        Me.txtNumeroRecibo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroRecibo.Location = New System.Drawing.Point(944, 32)
        Me.txtNumeroRecibo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNumeroRecibo.MaxLength = 5
        Me.txtNumeroRecibo.Name = "txtNumeroRecibo"
        Me.txtNumeroRecibo.Size = New System.Drawing.Size(120, 26)
        Me.txtNumeroRecibo.TabIndex = 11
        Me.txtNumeroRecibo.Visible = False
        '
        'lblNumeroRecibo
        '
        Me.lblNumeroRecibo.AutoSize = True
        Me.lblNumeroRecibo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroRecibo.Location = New System.Drawing.Point(840, 37)
        Me.lblNumeroRecibo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumeroRecibo.Name = "lblNumeroRecibo"
        Me.lblNumeroRecibo.Size = New System.Drawing.Size(96, 20)
        Me.lblNumeroRecibo.TabIndex = 4
        Me.lblNumeroRecibo.Text = "No. Recibo:"
        Me.lblNumeroRecibo.Visible = False
        '
        'lblRetificadora
        '
        Me.lblRetificadora.AutoSize = True
        Me.lblRetificadora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetificadora.Location = New System.Drawing.Point(542, 34)
        Me.lblRetificadora.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRetificadora.Name = "lblRetificadora"
        Me.lblRetificadora.Size = New System.Drawing.Size(104, 20)
        Me.lblRetificadora.TabIndex = 3
        Me.lblRetificadora.Text = "Retificadora:"
        Me.lblRetificadora.Visible = False
        '
        'rbRetificadoraSim
        '
        Me.rbRetificadoraSim.AutoSize = True
        Me.rbRetificadoraSim.Location = New System.Drawing.Point(754, 33)
        Me.rbRetificadoraSim.Name = "rbRetificadoraSim"
        Me.rbRetificadoraSim.Size = New System.Drawing.Size(66, 24)
        Me.rbRetificadoraSim.TabIndex = 2
        Me.rbRetificadoraSim.Text = "Sim"
        Me.rbRetificadoraSim.UseVisualStyleBackColor = True
        Me.rbRetificadoraSim.Visible = False
        '
        'rbRetificadoraNao
        '
        Me.rbRetificadoraNao.AutoSize = True
        Me.rbRetificadoraNao.Checked = True
        Me.rbRetificadoraNao.Location = New System.Drawing.Point(670, 33)
        Me.rbRetificadoraNao.Name = "rbRetificadoraNao"
        Me.rbRetificadoraNao.Size = New System.Drawing.Size(67, 24)
        Me.rbRetificadoraNao.TabIndex = 1
        Me.rbRetificadoraNao.TabStop = True
        Me.rbRetificadoraNao.Text = "Não"
        Me.rbRetificadoraNao.UseVisualStyleBackColor = True
        Me.rbRetificadoraNao.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(220, 35)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Layout DIRF:"
        '
        'txtIdentificadorLayout
        '
        Me.txtIdentificadorLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdentificadorLayout.Location = New System.Drawing.Point(336, 28)
        Me.txtIdentificadorLayout.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtIdentificadorLayout.MaxLength = 7
        Me.txtIdentificadorLayout.Name = "txtIdentificadorLayout"
        Me.txtIdentificadorLayout.Size = New System.Drawing.Size(114, 26)
        Me.txtIdentificadorLayout.TabIndex = 13
        Me.txtIdentificadorLayout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmGeracaoArquivoDirf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1079, 759)
        Me.Controls.Add(Me.tcPrincipal)
        Me.Controls.Add(Me.gbIdentificadorLayout)
        Me.Controls.Add(Me.gbParametros)
        Me.Controls.Add(Me.tstPrincipalForm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmGeracaoArquivoDirf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Geração de Arquivo Dirf"
        Me.tstPrincipalForm.ResumeLayout(False)
        Me.tstPrincipalForm.PerformLayout()
        Me.tcPrincipal.ResumeLayout(False)
        Me.tpValores.ResumeLayout(False)
        Me.tpValores.PerformLayout()
        Me.tpImposto.ResumeLayout(False)
        Me.tpImposto.PerformLayout()
        Me.gbParametros.ResumeLayout(False)
        Me.gbParametros.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
