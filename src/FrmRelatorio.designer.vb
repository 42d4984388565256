<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRelatorio
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btImprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.txtTipoContrato = New System.Windows.Forms.TextBox()
        Me.btLimparTipoContrato = New System.Windows.Forms.Button()
        Me.btPesquisaTipoContrato = New System.Windows.Forms.Button()
        Me.txtCodigoTipoContrato = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtMesAnoFinal = New System.Windows.Forms.MaskedTextBox()
        Me.txtMesAnoInicial = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCadeira = New System.Windows.Forms.TextBox()
        Me.btLimparCadeira = New System.Windows.Forms.Button()
        Me.btPesquisaCadeira = New System.Windows.Forms.Button()
        Me.txtCodigoCadeira = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSede = New System.Windows.Forms.TextBox()
        Me.btLimparSede = New System.Windows.Forms.Button()
        Me.btPesquisaSede = New System.Windows.Forms.Button()
        Me.txtCodigoSede = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtContrato = New System.Windows.Forms.TextBox()
        Me.btLimparContrato = New System.Windows.Forms.Button()
        Me.btPesquisaContrato = New System.Windows.Forms.Button()
        Me.txtCodigoContrato = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtUnidadeNegocio = New System.Windows.Forms.TextBox()
        Me.btLimparUnidadeNegocio = New System.Windows.Forms.Button()
        Me.btPesquisaUnidadeNegocio = New System.Windows.Forms.Button()
        Me.txtCodigoUnidadeNegocio = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEvento = New System.Windows.Forms.TextBox()
        Me.btLimparEvento = New System.Windows.Forms.Button()
        Me.btPesquisaEvento = New System.Windows.Forms.Button()
        Me.txtCodigoEvento = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtColaborador = New System.Windows.Forms.TextBox()
        Me.btLimparColaborador = New System.Windows.Forms.Button()
        Me.btPesquisaColaborador = New System.Windows.Forms.Button()
        Me.txtCodColaborador = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDepartamento = New System.Windows.Forms.TextBox()
        Me.btLimparDepartamento = New System.Windows.Forms.Button()
        Me.btPesquisaDepartamento = New System.Windows.Forms.Button()
        Me.txtCodDepartamento = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rbFerias = New System.Windows.Forms.RadioButton()
        Me.cboTipoRecebimento = New System.Windows.Forms.ComboBox()
        Me.cboImpostoEmpresa = New System.Windows.Forms.ComboBox()
        Me.CboRelatorio = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboTipoContabil = New System.Windows.Forms.ComboBox()
        Me.cboTipoINSS = New System.Windows.Forms.ComboBox()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbNome = New System.Windows.Forms.RadioButton()
        Me.rbMatricula = New System.Windows.Forms.RadioButton()
        Me.cboTipoExtrato = New System.Windows.Forms.ComboBox()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btImprimir, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(844, 54)
        Me.tsMenuPrincipal.TabIndex = 25
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btImprimir
        '
        Me.btImprimir.Image = My.Resources.Resources.printer
        Me.btImprimir.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(57, 51)
        Me.btImprimir.Text = "&Imprimir"
        Me.btImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 54)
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
        'txtTipoContrato
        '
        Me.txtTipoContrato.AccessibleDescription = "Descrição Tipo Contrato"
        Me.txtTipoContrato.Enabled = False
        Me.txtTipoContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoContrato.Location = New System.Drawing.Point(578, 375)
        Me.txtTipoContrato.Name = "txtTipoContrato"
        Me.txtTipoContrato.ReadOnly = True
        Me.txtTipoContrato.Size = New System.Drawing.Size(225, 20)
        Me.txtTipoContrato.TabIndex = 85
        Me.txtTipoContrato.TabStop = False
        Me.txtTipoContrato.Visible = False
        '
        'btLimparTipoContrato
        '
        Me.btLimparTipoContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparTipoContrato.Image = My.Resources.Resources.remove1
        Me.btLimparTipoContrato.Location = New System.Drawing.Point(549, 373)
        Me.btLimparTipoContrato.Name = "btLimparTipoContrato"
        Me.btLimparTipoContrato.Size = New System.Drawing.Size(24, 24)
        Me.btLimparTipoContrato.TabIndex = 84
        Me.btLimparTipoContrato.UseVisualStyleBackColor = True
        Me.btLimparTipoContrato.Visible = False
        '
        'btPesquisaTipoContrato
        '
        Me.btPesquisaTipoContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaTipoContrato.Image = My.Resources.Resources.search1
        Me.btPesquisaTipoContrato.Location = New System.Drawing.Point(524, 373)
        Me.btPesquisaTipoContrato.Name = "btPesquisaTipoContrato"
        Me.btPesquisaTipoContrato.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaTipoContrato.TabIndex = 83
        Me.btPesquisaTipoContrato.UseVisualStyleBackColor = True
        Me.btPesquisaTipoContrato.Visible = False
        '
        'txtCodigoTipoContrato
        '
        Me.txtCodigoTipoContrato.AccessibleDescription = "Código Tipo Contrato"
        Me.txtCodigoTipoContrato.Enabled = False
        Me.txtCodigoTipoContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoTipoContrato.Location = New System.Drawing.Point(468, 375)
        Me.txtCodigoTipoContrato.Name = "txtCodigoTipoContrato"
        Me.txtCodigoTipoContrato.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoTipoContrato.TabIndex = 82
        Me.txtCodigoTipoContrato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigoTipoContrato.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtMesAnoFinal)
        Me.GroupBox3.Controls.Add(Me.txtMesAnoInicial)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(360, 70)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(322, 51)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Período"
        '
        'txtMesAnoFinal
        '
        Me.txtMesAnoFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAnoFinal.Location = New System.Drawing.Point(211, 19)
        Me.txtMesAnoFinal.Mask = "##/####"
        Me.txtMesAnoFinal.Name = "txtMesAnoFinal"
        Me.txtMesAnoFinal.Size = New System.Drawing.Size(60, 20)
        Me.txtMesAnoFinal.TabIndex = 45
        Me.txtMesAnoFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMesAnoFinal.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtMesAnoFinal.Visible = False
        '
        'txtMesAnoInicial
        '
        Me.txtMesAnoInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAnoInicial.Location = New System.Drawing.Point(57, 19)
        Me.txtMesAnoInicial.Mask = "##/####"
        Me.txtMesAnoInicial.Name = "txtMesAnoInicial"
        Me.txtMesAnoInicial.Size = New System.Drawing.Size(60, 20)
        Me.txtMesAnoInicial.TabIndex = 44
        Me.txtMesAnoInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMesAnoInicial.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(167, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Final:"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Inicial:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(376, 378)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 81
        Me.Label10.Text = "Tipo Contrato:"
        Me.Label10.Visible = False
        '
        'txtCadeira
        '
        Me.txtCadeira.AccessibleDescription = "Descrição Cadeira"
        Me.txtCadeira.Enabled = False
        Me.txtCadeira.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCadeira.Location = New System.Drawing.Point(577, 349)
        Me.txtCadeira.Name = "txtCadeira"
        Me.txtCadeira.ReadOnly = True
        Me.txtCadeira.Size = New System.Drawing.Size(225, 20)
        Me.txtCadeira.TabIndex = 80
        Me.txtCadeira.TabStop = False
        Me.txtCadeira.Visible = False
        '
        'btLimparCadeira
        '
        Me.btLimparCadeira.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparCadeira.Image = My.Resources.Resources.remove1
        Me.btLimparCadeira.Location = New System.Drawing.Point(548, 347)
        Me.btLimparCadeira.Name = "btLimparCadeira"
        Me.btLimparCadeira.Size = New System.Drawing.Size(24, 24)
        Me.btLimparCadeira.TabIndex = 79
        Me.btLimparCadeira.UseVisualStyleBackColor = True
        Me.btLimparCadeira.Visible = False
        '
        'btPesquisaCadeira
        '
        Me.btPesquisaCadeira.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaCadeira.Image = My.Resources.Resources.search1
        Me.btPesquisaCadeira.Location = New System.Drawing.Point(524, 347)
        Me.btPesquisaCadeira.Name = "btPesquisaCadeira"
        Me.btPesquisaCadeira.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaCadeira.TabIndex = 78
        Me.btPesquisaCadeira.UseVisualStyleBackColor = True
        Me.btPesquisaCadeira.Visible = False
        '
        'txtCodigoCadeira
        '
        Me.txtCodigoCadeira.AccessibleDescription = "Código Cadeira"
        Me.txtCodigoCadeira.Enabled = False
        Me.txtCodigoCadeira.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoCadeira.Location = New System.Drawing.Point(468, 349)
        Me.txtCodigoCadeira.Name = "txtCodigoCadeira"
        Me.txtCodigoCadeira.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoCadeira.TabIndex = 77
        Me.txtCodigoCadeira.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigoCadeira.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(378, 352)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 76
        Me.Label9.Text = "Cadeira:"
        Me.Label9.Visible = False
        '
        'txtSede
        '
        Me.txtSede.AccessibleDescription = "Descrição Sede"
        Me.txtSede.Enabled = False
        Me.txtSede.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSede.Location = New System.Drawing.Point(576, 318)
        Me.txtSede.Name = "txtSede"
        Me.txtSede.ReadOnly = True
        Me.txtSede.Size = New System.Drawing.Size(225, 20)
        Me.txtSede.TabIndex = 75
        Me.txtSede.TabStop = False
        Me.txtSede.Visible = False
        '
        'btLimparSede
        '
        Me.btLimparSede.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparSede.Image = My.Resources.Resources.remove1
        Me.btLimparSede.Location = New System.Drawing.Point(547, 316)
        Me.btLimparSede.Name = "btLimparSede"
        Me.btLimparSede.Size = New System.Drawing.Size(24, 24)
        Me.btLimparSede.TabIndex = 74
        Me.btLimparSede.UseVisualStyleBackColor = True
        Me.btLimparSede.Visible = False
        '
        'btPesquisaSede
        '
        Me.btPesquisaSede.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaSede.Image = My.Resources.Resources.search1
        Me.btPesquisaSede.Location = New System.Drawing.Point(523, 316)
        Me.btPesquisaSede.Name = "btPesquisaSede"
        Me.btPesquisaSede.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaSede.TabIndex = 73
        Me.btPesquisaSede.UseVisualStyleBackColor = True
        Me.btPesquisaSede.Visible = False
        '
        'txtCodigoSede
        '
        Me.txtCodigoSede.AccessibleDescription = "Código Sede"
        Me.txtCodigoSede.Enabled = False
        Me.txtCodigoSede.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoSede.Location = New System.Drawing.Point(467, 318)
        Me.txtCodigoSede.Name = "txtCodigoSede"
        Me.txtCodigoSede.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoSede.TabIndex = 72
        Me.txtCodigoSede.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigoSede.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(377, 321)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "Sede:"
        Me.Label8.Visible = False
        '
        'txtContrato
        '
        Me.txtContrato.AccessibleDescription = "Descrição Contrato"
        Me.txtContrato.Enabled = False
        Me.txtContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContrato.Location = New System.Drawing.Point(577, 286)
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.ReadOnly = True
        Me.txtContrato.Size = New System.Drawing.Size(225, 20)
        Me.txtContrato.TabIndex = 70
        Me.txtContrato.TabStop = False
        Me.txtContrato.Visible = False
        '
        'btLimparContrato
        '
        Me.btLimparContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparContrato.Image = My.Resources.Resources.remove1
        Me.btLimparContrato.Location = New System.Drawing.Point(548, 284)
        Me.btLimparContrato.Name = "btLimparContrato"
        Me.btLimparContrato.Size = New System.Drawing.Size(24, 24)
        Me.btLimparContrato.TabIndex = 69
        Me.btLimparContrato.UseVisualStyleBackColor = True
        Me.btLimparContrato.Visible = False
        '
        'btPesquisaContrato
        '
        Me.btPesquisaContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaContrato.Image = My.Resources.Resources.search1
        Me.btPesquisaContrato.Location = New System.Drawing.Point(524, 284)
        Me.btPesquisaContrato.Name = "btPesquisaContrato"
        Me.btPesquisaContrato.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaContrato.TabIndex = 68
        Me.btPesquisaContrato.UseVisualStyleBackColor = True
        Me.btPesquisaContrato.Visible = False
        '
        'txtCodigoContrato
        '
        Me.txtCodigoContrato.AccessibleDescription = "Código Contrato"
        Me.txtCodigoContrato.Enabled = False
        Me.txtCodigoContrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoContrato.Location = New System.Drawing.Point(468, 286)
        Me.txtCodigoContrato.Name = "txtCodigoContrato"
        Me.txtCodigoContrato.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoContrato.TabIndex = 67
        Me.txtCodigoContrato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigoContrato.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(376, 289)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 66
        Me.Label7.Text = "Contrato:"
        Me.Label7.Visible = False
        '
        'txtUnidadeNegocio
        '
        Me.txtUnidadeNegocio.AccessibleDescription = "Descrição Unidade de Negócio"
        Me.txtUnidadeNegocio.Enabled = False
        Me.txtUnidadeNegocio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidadeNegocio.Location = New System.Drawing.Point(579, 427)
        Me.txtUnidadeNegocio.Name = "txtUnidadeNegocio"
        Me.txtUnidadeNegocio.ReadOnly = True
        Me.txtUnidadeNegocio.Size = New System.Drawing.Size(225, 20)
        Me.txtUnidadeNegocio.TabIndex = 65
        Me.txtUnidadeNegocio.TabStop = False
        Me.txtUnidadeNegocio.Visible = False
        '
        'btLimparUnidadeNegocio
        '
        Me.btLimparUnidadeNegocio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparUnidadeNegocio.Image = My.Resources.Resources.remove1
        Me.btLimparUnidadeNegocio.Location = New System.Drawing.Point(550, 425)
        Me.btLimparUnidadeNegocio.Name = "btLimparUnidadeNegocio"
        Me.btLimparUnidadeNegocio.Size = New System.Drawing.Size(24, 24)
        Me.btLimparUnidadeNegocio.TabIndex = 64
        Me.btLimparUnidadeNegocio.UseVisualStyleBackColor = True
        Me.btLimparUnidadeNegocio.Visible = False
        '
        'btPesquisaUnidadeNegocio
        '
        Me.btPesquisaUnidadeNegocio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaUnidadeNegocio.Image = My.Resources.Resources.search1
        Me.btPesquisaUnidadeNegocio.Location = New System.Drawing.Point(526, 425)
        Me.btPesquisaUnidadeNegocio.Name = "btPesquisaUnidadeNegocio"
        Me.btPesquisaUnidadeNegocio.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaUnidadeNegocio.TabIndex = 63
        Me.btPesquisaUnidadeNegocio.UseVisualStyleBackColor = True
        Me.btPesquisaUnidadeNegocio.Visible = False
        '
        'txtCodigoUnidadeNegocio
        '
        Me.txtCodigoUnidadeNegocio.AccessibleDescription = "Código Unidade de Negócio"
        Me.txtCodigoUnidadeNegocio.Enabled = False
        Me.txtCodigoUnidadeNegocio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoUnidadeNegocio.Location = New System.Drawing.Point(470, 427)
        Me.txtCodigoUnidadeNegocio.Name = "txtCodigoUnidadeNegocio"
        Me.txtCodigoUnidadeNegocio.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoUnidadeNegocio.TabIndex = 62
        Me.txtCodigoUnidadeNegocio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigoUnidadeNegocio.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(378, 430)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Un. Negócio:"
        Me.Label6.Visible = False
        '
        'txtEvento
        '
        Me.txtEvento.AccessibleDescription = "Descrição Sindicato"
        Me.txtEvento.Enabled = False
        Me.txtEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEvento.Location = New System.Drawing.Point(208, 75)
        Me.txtEvento.Name = "txtEvento"
        Me.txtEvento.ReadOnly = True
        Me.txtEvento.Size = New System.Drawing.Size(437, 20)
        Me.txtEvento.TabIndex = 60
        Me.txtEvento.TabStop = False
        '
        'btLimparEvento
        '
        Me.btLimparEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparEvento.Image = My.Resources.Resources.remove1
        Me.btLimparEvento.Location = New System.Drawing.Point(179, 73)
        Me.btLimparEvento.Name = "btLimparEvento"
        Me.btLimparEvento.Size = New System.Drawing.Size(24, 24)
        Me.btLimparEvento.TabIndex = 59
        Me.btLimparEvento.UseVisualStyleBackColor = True
        '
        'btPesquisaEvento
        '
        Me.btPesquisaEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaEvento.Image = My.Resources.Resources.search1
        Me.btPesquisaEvento.Location = New System.Drawing.Point(155, 73)
        Me.btPesquisaEvento.Name = "btPesquisaEvento"
        Me.btPesquisaEvento.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaEvento.TabIndex = 58
        Me.btPesquisaEvento.UseVisualStyleBackColor = True
        '
        'txtCodigoEvento
        '
        Me.txtCodigoEvento.AccessibleDescription = "Código Sindicato"
        Me.txtCodigoEvento.Enabled = False
        Me.txtCodigoEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoEvento.Location = New System.Drawing.Point(98, 75)
        Me.txtCodigoEvento.Name = "txtCodigoEvento"
        Me.txtCodigoEvento.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoEvento.TabIndex = 57
        Me.txtCodigoEvento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Evento:"
        '
        'txtColaborador
        '
        Me.txtColaborador.AccessibleDescription = "Descrição Colaborador"
        Me.txtColaborador.Enabled = False
        Me.txtColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColaborador.Location = New System.Drawing.Point(207, 47)
        Me.txtColaborador.Name = "txtColaborador"
        Me.txtColaborador.ReadOnly = True
        Me.txtColaborador.Size = New System.Drawing.Size(438, 20)
        Me.txtColaborador.TabIndex = 55
        Me.txtColaborador.TabStop = False
        '
        'btLimparColaborador
        '
        Me.btLimparColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparColaborador.Image = My.Resources.Resources.remove1
        Me.btLimparColaborador.Location = New System.Drawing.Point(178, 45)
        Me.btLimparColaborador.Name = "btLimparColaborador"
        Me.btLimparColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btLimparColaborador.TabIndex = 54
        Me.btLimparColaborador.UseVisualStyleBackColor = True
        '
        'btPesquisaColaborador
        '
        Me.btPesquisaColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaColaborador.Image = My.Resources.Resources.search1
        Me.btPesquisaColaborador.Location = New System.Drawing.Point(154, 45)
        Me.btPesquisaColaborador.Name = "btPesquisaColaborador"
        Me.btPesquisaColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaColaborador.TabIndex = 53
        Me.btPesquisaColaborador.UseVisualStyleBackColor = True
        '
        'txtCodColaborador
        '
        Me.txtCodColaborador.AccessibleDescription = "Código Colaborador"
        Me.txtCodColaborador.Enabled = False
        Me.txtCodColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodColaborador.Location = New System.Drawing.Point(98, 47)
        Me.txtCodColaborador.Name = "txtCodColaborador"
        Me.txtCodColaborador.Size = New System.Drawing.Size(50, 20)
        Me.txtCodColaborador.TabIndex = 52
        Me.txtCodColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Colaborador:"
        '
        'txtDepartamento
        '
        Me.txtDepartamento.AccessibleDescription = "Descrição Departamento"
        Me.txtDepartamento.Enabled = False
        Me.txtDepartamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepartamento.Location = New System.Drawing.Point(579, 400)
        Me.txtDepartamento.Name = "txtDepartamento"
        Me.txtDepartamento.ReadOnly = True
        Me.txtDepartamento.Size = New System.Drawing.Size(225, 20)
        Me.txtDepartamento.TabIndex = 50
        Me.txtDepartamento.TabStop = False
        Me.txtDepartamento.Visible = False
        '
        'btLimparDepartamento
        '
        Me.btLimparDepartamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparDepartamento.Image = My.Resources.Resources.remove1
        Me.btLimparDepartamento.Location = New System.Drawing.Point(550, 398)
        Me.btLimparDepartamento.Name = "btLimparDepartamento"
        Me.btLimparDepartamento.Size = New System.Drawing.Size(24, 24)
        Me.btLimparDepartamento.TabIndex = 49
        Me.btLimparDepartamento.UseVisualStyleBackColor = True
        Me.btLimparDepartamento.Visible = False
        '
        'btPesquisaDepartamento
        '
        Me.btPesquisaDepartamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaDepartamento.Image = My.Resources.Resources.search1
        Me.btPesquisaDepartamento.Location = New System.Drawing.Point(526, 398)
        Me.btPesquisaDepartamento.Name = "btPesquisaDepartamento"
        Me.btPesquisaDepartamento.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaDepartamento.TabIndex = 48
        Me.btPesquisaDepartamento.UseVisualStyleBackColor = True
        Me.btPesquisaDepartamento.Visible = False
        '
        'txtCodDepartamento
        '
        Me.txtCodDepartamento.AccessibleDescription = "Código Departamento"
        Me.txtCodDepartamento.Enabled = False
        Me.txtCodDepartamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodDepartamento.Location = New System.Drawing.Point(470, 400)
        Me.txtCodDepartamento.Name = "txtCodDepartamento"
        Me.txtCodDepartamento.Size = New System.Drawing.Size(50, 20)
        Me.txtCodDepartamento.TabIndex = 47
        Me.txtCodDepartamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodDepartamento.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(378, 403)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Departamento:"
        Me.Label4.Visible = False
        '
        'rbFerias
        '
        Me.rbFerias.AutoSize = True
        Me.rbFerias.Location = New System.Drawing.Point(63, 325)
        Me.rbFerias.Name = "rbFerias"
        Me.rbFerias.Size = New System.Drawing.Size(97, 17)
        Me.rbFerias.TabIndex = 4
        Me.rbFerias.TabStop = True
        Me.rbFerias.Text = "Provisão Férias"
        Me.rbFerias.UseVisualStyleBackColor = True
        Me.rbFerias.Visible = False
        '
        'cboTipoRecebimento
        '
        Me.cboTipoRecebimento.AccessibleDescription = ""
        Me.cboTipoRecebimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoRecebimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoRecebimento.FormattingEnabled = True
        Me.cboTipoRecebimento.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboTipoRecebimento.Location = New System.Drawing.Point(98, 18)
        Me.cboTipoRecebimento.Name = "cboTipoRecebimento"
        Me.cboTipoRecebimento.Size = New System.Drawing.Size(159, 21)
        Me.cboTipoRecebimento.TabIndex = 16
        '
        'cboImpostoEmpresa
        '
        Me.cboImpostoEmpresa.AccessibleDescription = "Estado"
        Me.cboImpostoEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImpostoEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboImpostoEmpresa.FormattingEnabled = True
        Me.cboImpostoEmpresa.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboImpostoEmpresa.Location = New System.Drawing.Point(98, 18)
        Me.cboImpostoEmpresa.Name = "cboImpostoEmpresa"
        Me.cboImpostoEmpresa.Size = New System.Drawing.Size(159, 21)
        Me.cboImpostoEmpresa.TabIndex = 15
        '
        'CboRelatorio
        '
        Me.CboRelatorio.AccessibleDescription = "Relatório"
        Me.CboRelatorio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRelatorio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboRelatorio.FormattingEnabled = True
        Me.CboRelatorio.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.CboRelatorio.Location = New System.Drawing.Point(26, 19)
        Me.CboRelatorio.Name = "CboRelatorio"
        Me.CboRelatorio.Size = New System.Drawing.Size(302, 21)
        Me.CboRelatorio.TabIndex = 86
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CboRelatorio)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(342, 51)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Relatórios"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboTipoExtrato)
        Me.GroupBox2.Controls.Add(Me.cboTipoContabil)
        Me.GroupBox2.Controls.Add(Me.cboTipoINSS)
        Me.GroupBox2.Controls.Add(Me.lblFiltro)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtColaborador)
        Me.GroupBox2.Controls.Add(Me.btLimparColaborador)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.btPesquisaColaborador)
        Me.GroupBox2.Controls.Add(Me.txtCodigoEvento)
        Me.GroupBox2.Controls.Add(Me.txtCodColaborador)
        Me.GroupBox2.Controls.Add(Me.btPesquisaEvento)
        Me.GroupBox2.Controls.Add(Me.btLimparEvento)
        Me.GroupBox2.Controls.Add(Me.txtEvento)
        Me.GroupBox2.Controls.Add(Me.cboTipoRecebimento)
        Me.GroupBox2.Controls.Add(Me.cboImpostoEmpresa)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 127)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(670, 146)
        Me.GroupBox2.TabIndex = 88
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parâmetros"
        '
        'cboTipoContabil
        '
        Me.cboTipoContabil.AccessibleDescription = ""
        Me.cboTipoContabil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoContabil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoContabil.FormattingEnabled = True
        Me.cboTipoContabil.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboTipoContabil.Location = New System.Drawing.Point(98, 18)
        Me.cboTipoContabil.Name = "cboTipoContabil"
        Me.cboTipoContabil.Size = New System.Drawing.Size(159, 21)
        Me.cboTipoContabil.TabIndex = 90
        Me.cboTipoContabil.Visible = False
        '
        'cboTipoINSS
        '
        Me.cboTipoINSS.AccessibleDescription = ""
        Me.cboTipoINSS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoINSS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoINSS.FormattingEnabled = True
        Me.cboTipoINSS.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboTipoINSS.Location = New System.Drawing.Point(98, 18)
        Me.cboTipoINSS.Name = "cboTipoINSS"
        Me.cboTipoINSS.Size = New System.Drawing.Size(159, 21)
        Me.cboTipoINSS.TabIndex = 62
        Me.cboTipoINSS.Visible = False
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiltro.Location = New System.Drawing.Point(6, 22)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Size = New System.Drawing.Size(39, 13)
        Me.lblFiltro.TabIndex = 61
        Me.lblFiltro.Text = "Filtro:"
        Me.lblFiltro.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbNome)
        Me.GroupBox4.Controls.Add(Me.rbMatricula)
        Me.GroupBox4.Location = New System.Drawing.Point(688, 70)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(144, 51)
        Me.GroupBox4.TabIndex = 89
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Ordenação"
        '
        'rbNome
        '
        Me.rbNome.AutoSize = True
        Me.rbNome.Location = New System.Drawing.Point(80, 21)
        Me.rbNome.Name = "rbNome"
        Me.rbNome.Size = New System.Drawing.Size(53, 17)
        Me.rbNome.TabIndex = 4
        Me.rbNome.Text = "Nome"
        Me.rbNome.UseVisualStyleBackColor = True
        '
        'rbMatricula
        '
        Me.rbMatricula.AutoSize = True
        Me.rbMatricula.Checked = True
        Me.rbMatricula.Location = New System.Drawing.Point(6, 21)
        Me.rbMatricula.Name = "rbMatricula"
        Me.rbMatricula.Size = New System.Drawing.Size(68, 17)
        Me.rbMatricula.TabIndex = 5
        Me.rbMatricula.TabStop = True
        Me.rbMatricula.Text = "Matricula"
        Me.rbMatricula.UseVisualStyleBackColor = True
        '
        'cboTipoExtrato
        '
        Me.cboTipoExtrato.AccessibleDescription = ""
        Me.cboTipoExtrato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoExtrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoExtrato.FormattingEnabled = True
        Me.cboTipoExtrato.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboTipoExtrato.Location = New System.Drawing.Point(98, 18)
        Me.cboTipoExtrato.Name = "cboTipoExtrato"
        Me.cboTipoExtrato.Size = New System.Drawing.Size(159, 21)
        Me.cboTipoExtrato.TabIndex = 91
        Me.cboTipoExtrato.Visible = False
        '
        'FrmRelatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 527)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtTipoContrato)
        Me.Controls.Add(Me.btLimparTipoContrato)
        Me.Controls.Add(Me.btPesquisaTipoContrato)
        Me.Controls.Add(Me.txtCodigoTipoContrato)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtCadeira)
        Me.Controls.Add(Me.btLimparCadeira)
        Me.Controls.Add(Me.btPesquisaCadeira)
        Me.Controls.Add(Me.txtCodigoCadeira)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSede)
        Me.Controls.Add(Me.btLimparSede)
        Me.Controls.Add(Me.btPesquisaSede)
        Me.Controls.Add(Me.rbFerias)
        Me.Controls.Add(Me.txtCodigoSede)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtContrato)
        Me.Controls.Add(Me.btLimparContrato)
        Me.Controls.Add(Me.btPesquisaContrato)
        Me.Controls.Add(Me.txtCodigoContrato)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtUnidadeNegocio)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btLimparUnidadeNegocio)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btPesquisaUnidadeNegocio)
        Me.Controls.Add(Me.txtCodDepartamento)
        Me.Controls.Add(Me.txtCodigoUnidadeNegocio)
        Me.Controls.Add(Me.btPesquisaDepartamento)
        Me.Controls.Add(Me.btLimparDepartamento)
        Me.Controls.Add(Me.txtDepartamento)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmRelatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Central de Relatórios"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents rbFerias As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDepartamento As System.Windows.Forms.TextBox
    Friend WithEvents btLimparDepartamento As System.Windows.Forms.Button
    Friend WithEvents btPesquisaDepartamento As System.Windows.Forms.Button
    Friend WithEvents txtCodDepartamento As System.Windows.Forms.TextBox
    Friend WithEvents txtColaborador As System.Windows.Forms.TextBox
    Friend WithEvents btLimparColaborador As System.Windows.Forms.Button
    Friend WithEvents btPesquisaColaborador As System.Windows.Forms.Button
    Friend WithEvents txtCodColaborador As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEvento As System.Windows.Forms.TextBox
    Friend WithEvents btLimparEvento As System.Windows.Forms.Button
    Friend WithEvents btPesquisaEvento As System.Windows.Forms.Button
    Friend WithEvents txtCodigoEvento As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUnidadeNegocio As System.Windows.Forms.TextBox
    Friend WithEvents btLimparUnidadeNegocio As System.Windows.Forms.Button
    Friend WithEvents btPesquisaUnidadeNegocio As System.Windows.Forms.Button
    Friend WithEvents txtCodigoUnidadeNegocio As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtContrato As System.Windows.Forms.TextBox
    Friend WithEvents btLimparContrato As System.Windows.Forms.Button
    Friend WithEvents btPesquisaContrato As System.Windows.Forms.Button
    Friend WithEvents txtCodigoContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTipoContrato As System.Windows.Forms.TextBox
    Friend WithEvents btLimparTipoContrato As System.Windows.Forms.Button
    Friend WithEvents btPesquisaTipoContrato As System.Windows.Forms.Button
    Friend WithEvents txtCodigoTipoContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCadeira As System.Windows.Forms.TextBox
    Friend WithEvents btLimparCadeira As System.Windows.Forms.Button
    Friend WithEvents btPesquisaCadeira As System.Windows.Forms.Button
    Friend WithEvents txtCodigoCadeira As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSede As System.Windows.Forms.TextBox
    Friend WithEvents btLimparSede As System.Windows.Forms.Button
    Friend WithEvents btPesquisaSede As System.Windows.Forms.Button
    Friend WithEvents txtCodigoSede As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMesAnoFinal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtMesAnoInicial As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboImpostoEmpresa As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoRecebimento As System.Windows.Forms.ComboBox
    Friend WithEvents CboRelatorio As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNome As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatricula As System.Windows.Forms.RadioButton
    Friend WithEvents cboTipoINSS As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoContabil As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoExtrato As System.Windows.Forms.ComboBox
End Class
