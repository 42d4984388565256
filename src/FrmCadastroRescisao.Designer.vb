Partial Class FrmCadastroRescisao
    Inherits System.Windows.Forms.Form

    'OBSERVAçãO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btCalcular = New System.Windows.Forms.ToolStripButton()
        Me.btEfetivar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btImprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btLimparColaborador = New System.Windows.Forms.Button()
        Me.txtCodigoColaborador = New System.Windows.Forms.TextBox()
        Me.btPesqColaborador = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtDataPagamento = New System.Windows.Forms.DateTimePicker()
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox()
        Me.txtHoraMes = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtDataDemissao = New System.Windows.Forms.DateTimePicker()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.rescisao = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtValorDepositarFGTS = New System.Windows.Forms.TextBox()
        Me.btLimpaFGTS = New System.Windows.Forms.Button()
        Me.btBuscaFGTS = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCodigoFGTS = New System.Windows.Forms.TextBox()
        Me.txtDescricaoFGTS = New System.Windows.Forms.TextBox()
        Me.txtSaldoFGTS = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtCodFGTS = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMulta = New System.Windows.Forms.TextBox()
        Me.txtCodTRCT = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSaque = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtTotalAviso = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtAvisoPago = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAvisoTempo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDataAviso = New System.Windows.Forms.DateTimePicker()
        Me.cmb_tipo_aviso = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btLimparMotivo = New System.Windows.Forms.Button()
        Me.btPesMotivo = New System.Windows.Forms.Button()
        Me.txtCodigoMotivo = New System.Windows.Forms.TextBox()
        Me.txtDescrMotivo = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cboEstado = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNumeroCRM = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDataExame = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDataAdmissao = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSalario = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDataEstabilidade = New System.Windows.Forms.TextBox()
        Me.txtEstabilidadeCipa = New System.Windows.Forms.TextBox()
        Me.Demostrativo = New System.Windows.Forms.TabPage()
        Me.txtTotalLiquido = New System.Windows.Forms.TextBox()
        Me.txtTotalDescontos = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTotalProventos = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lvDemonstrativo = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.adEventos = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.lblTipoOperacao = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.lv = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnRemover = New System.Windows.Forms.Button()
        Me.btnAdicionar = New System.Windows.Forms.Button()
        Me.txtQuantEvento = New System.Windows.Forms.TextBox()
        Me.lblQuantidade = New System.Windows.Forms.Label()
        Me.txtEvento = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btLimparEvento = New System.Windows.Forms.Button()
        Me.txtCodigoEvento = New System.Windows.Forms.TextBox()
        Me.btPesqEvento = New System.Windows.Forms.Button()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.rescisao.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Demostrativo.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.adEventos.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.ToolStripSeparator1, Me.btCalcular, Me.btEfetivar, Me.ToolStripSeparator2, Me.btImprimir, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(964, 54)
        Me.tsMenuPrincipal.TabIndex = 30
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btCalcular
        '
        Me.btCalcular.Image = My.Resources.Resources.calculator
        Me.btCalcular.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btCalcular.Name = "btCalcular"
        Me.btCalcular.Size = New System.Drawing.Size(54, 51)
        Me.btCalcular.Text = "&Calcular"
        Me.btCalcular.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btCalcular.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btEfetivar
        '
        Me.btEfetivar.Image = My.Resources.Resources.accept
        Me.btEfetivar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btEfetivar.Name = "btEfetivar"
        Me.btEfetivar.Size = New System.Drawing.Size(50, 51)
        Me.btEfetivar.Text = "&Efetivar"
        Me.btEfetivar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btEfetivar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 54)
        '
        'btImprimir
        '
        Me.btImprimir.Image = My.Resources.Resources.printer
        Me.btImprimir.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(80, 51)
        Me.btImprimir.Text = "&Imp Rescisão"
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtNome)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.btLimparColaborador)
        Me.GroupBox3.Controls.Add(Me.txtCodigoColaborador)
        Me.GroupBox3.Controls.Add(Me.btPesqColaborador)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(659, 47)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Colaborador"
        '
        'txtNome
        '
        Me.txtNome.AccessibleDescription = "Descrição CBO"
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(171, 19)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(482, 20)
        Me.txtNome.TabIndex = 9
        Me.txtNome.TabStop = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(13, 22)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Código:"
        '
        'btLimparColaborador
        '
        Me.btLimparColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparColaborador.Image = My.Resources.Resources.remove1
        Me.btLimparColaborador.Location = New System.Drawing.Point(141, 17)
        Me.btLimparColaborador.Name = "btLimparColaborador"
        Me.btLimparColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btLimparColaborador.TabIndex = 8
        Me.btLimparColaborador.UseVisualStyleBackColor = True
        '
        'txtCodigoColaborador
        '
        Me.txtCodigoColaborador.AccessibleDescription = "Código Evento"
        Me.txtCodigoColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoColaborador.Location = New System.Drawing.Point(62, 19)
        Me.txtCodigoColaborador.Name = "txtCodigoColaborador"
        Me.txtCodigoColaborador.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoColaborador.TabIndex = 6
        Me.txtCodigoColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesqColaborador
        '
        Me.btPesqColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqColaborador.Image = My.Resources.Resources.search1
        Me.btPesqColaborador.Location = New System.Drawing.Point(118, 17)
        Me.btPesqColaborador.Name = "btPesqColaborador"
        Me.btPesqColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btPesqColaborador.TabIndex = 7
        Me.btPesqColaborador.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtDataPagamento)
        Me.GroupBox4.Location = New System.Drawing.Point(677, 66)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(133, 47)
        Me.GroupBox4.TabIndex = 32
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Data Pagamento"
        '
        'txtDataPagamento
        '
        Me.txtDataPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataPagamento.Location = New System.Drawing.Point(17, 17)
        Me.txtDataPagamento.Name = "txtDataPagamento"
        Me.txtDataPagamento.Size = New System.Drawing.Size(95, 20)
        Me.txtDataPagamento.TabIndex = 48
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(892, 12)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(39, 20)
        Me.txtCodigoPrincipal.TabIndex = 34
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        '
        'txtHoraMes
        '
        Me.txtHoraMes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHoraMes.Location = New System.Drawing.Point(892, 34)
        Me.txtHoraMes.Name = "txtHoraMes"
        Me.txtHoraMes.ReadOnly = True
        Me.txtHoraMes.Size = New System.Drawing.Size(39, 20)
        Me.txtHoraMes.TabIndex = 70
        Me.txtHoraMes.TabStop = False
        Me.txtHoraMes.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtDataDemissao)
        Me.GroupBox6.Location = New System.Drawing.Point(819, 66)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(133, 47)
        Me.GroupBox6.TabIndex = 80
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Data Demissão"
        '
        'txtDataDemissao
        '
        Me.txtDataDemissao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataDemissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataDemissao.Location = New System.Drawing.Point(17, 17)
        Me.txtDataDemissao.Name = "txtDataDemissao"
        Me.txtDataDemissao.Size = New System.Drawing.Size(95, 20)
        Me.txtDataDemissao.TabIndex = 48
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.rescisao)
        Me.TabControl1.Controls.Add(Me.Demostrativo)
        Me.TabControl1.Controls.Add(Me.adEventos)
        Me.TabControl1.Location = New System.Drawing.Point(12, 123)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(940, 366)
        Me.TabControl1.TabIndex = 95
        '
        'rescisao
        '
        Me.rescisao.Controls.Add(Me.GroupBox10)
        Me.rescisao.Controls.Add(Me.GroupBox9)
        Me.rescisao.Controls.Add(Me.GroupBox8)
        Me.rescisao.Controls.Add(Me.GroupBox7)
        Me.rescisao.Controls.Add(Me.GroupBox2)
        Me.rescisao.Controls.Add(Me.GroupBox1)
        Me.rescisao.Location = New System.Drawing.Point(4, 22)
        Me.rescisao.Name = "rescisao"
        Me.rescisao.Padding = New System.Windows.Forms.Padding(3)
        Me.rescisao.Size = New System.Drawing.Size(932, 340)
        Me.rescisao.TabIndex = 0
        Me.rescisao.Text = "Rescisão"
        Me.rescisao.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtValorDepositarFGTS)
        Me.GroupBox10.Controls.Add(Me.btLimpaFGTS)
        Me.GroupBox10.Controls.Add(Me.btBuscaFGTS)
        Me.GroupBox10.Controls.Add(Me.Label16)
        Me.GroupBox10.Controls.Add(Me.txtCodigoFGTS)
        Me.GroupBox10.Controls.Add(Me.txtDescricaoFGTS)
        Me.GroupBox10.Controls.Add(Me.txtSaldoFGTS)
        Me.GroupBox10.Controls.Add(Me.Label12)
        Me.GroupBox10.Controls.Add(Me.Label23)
        Me.GroupBox10.Controls.Add(Me.txtCodFGTS)
        Me.GroupBox10.Controls.Add(Me.Label11)
        Me.GroupBox10.Controls.Add(Me.txtMulta)
        Me.GroupBox10.Controls.Add(Me.txtCodTRCT)
        Me.GroupBox10.Controls.Add(Me.Label13)
        Me.GroupBox10.Controls.Add(Me.Label15)
        Me.GroupBox10.Controls.Add(Me.txtSaque)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(920, 99)
        Me.GroupBox10.TabIndex = 97
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "FGTS"
        '
        'txtValorDepositarFGTS
        '
        Me.txtValorDepositarFGTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorDepositarFGTS.Location = New System.Drawing.Point(435, 70)
        Me.txtValorDepositarFGTS.Name = "txtValorDepositarFGTS"
        Me.txtValorDepositarFGTS.Size = New System.Drawing.Size(100, 20)
        Me.txtValorDepositarFGTS.TabIndex = 101
        Me.txtValorDepositarFGTS.Text = "0,00"
        Me.txtValorDepositarFGTS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btLimpaFGTS
        '
        Me.btLimpaFGTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpaFGTS.Image = My.Resources.Resources.remove1
        Me.btLimpaFGTS.Location = New System.Drawing.Point(96, 17)
        Me.btLimpaFGTS.Name = "btLimpaFGTS"
        Me.btLimpaFGTS.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaFGTS.TabIndex = 80
        Me.btLimpaFGTS.UseVisualStyleBackColor = True
        '
        'btBuscaFGTS
        '
        Me.btBuscaFGTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscaFGTS.Image = My.Resources.Resources.search1
        Me.btBuscaFGTS.Location = New System.Drawing.Point(72, 17)
        Me.btBuscaFGTS.Name = "btBuscaFGTS"
        Me.btBuscaFGTS.Size = New System.Drawing.Size(24, 24)
        Me.btBuscaFGTS.TabIndex = 79
        Me.btBuscaFGTS.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(330, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(103, 13)
        Me.Label16.TabIndex = 102
        Me.Label16.Text = "Valor a depositar R$"
        '
        'txtCodigoFGTS
        '
        Me.txtCodigoFGTS.AccessibleDescription = "Código Evento"
        Me.txtCodigoFGTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoFGTS.Location = New System.Drawing.Point(16, 19)
        Me.txtCodigoFGTS.Name = "txtCodigoFGTS"
        Me.txtCodigoFGTS.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoFGTS.TabIndex = 81
        Me.txtCodigoFGTS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescricaoFGTS
        '
        Me.txtDescricaoFGTS.AccessibleDescription = "Descrição CBO"
        Me.txtDescricaoFGTS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricaoFGTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoFGTS.Location = New System.Drawing.Point(126, 19)
        Me.txtDescricaoFGTS.Name = "txtDescricaoFGTS"
        Me.txtDescricaoFGTS.ReadOnly = True
        Me.txtDescricaoFGTS.Size = New System.Drawing.Size(783, 20)
        Me.txtDescricaoFGTS.TabIndex = 82
        Me.txtDescricaoFGTS.TabStop = False
        '
        'txtSaldoFGTS
        '
        Me.txtSaldoFGTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaldoFGTS.Location = New System.Drawing.Point(224, 70)
        Me.txtSaldoFGTS.Name = "txtSaldoFGTS"
        Me.txtSaldoFGTS.Size = New System.Drawing.Size(100, 20)
        Me.txtSaldoFGTS.TabIndex = 99
        Me.txtSaldoFGTS.Text = "0,00"
        Me.txtSaldoFGTS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(123, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 13)
        Me.Label12.TabIndex = 93
        Me.Label12.Text = "Código Novo TRCT"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(126, 74)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 13)
        Me.Label23.TabIndex = 100
        Me.Label23.Text = "Saldo Bancário R$"
        '
        'txtCodFGTS
        '
        Me.txtCodFGTS.AccessibleDescription = "Descrição CBO"
        Me.txtCodFGTS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodFGTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodFGTS.Location = New System.Drawing.Point(439, 45)
        Me.txtCodFGTS.Name = "txtCodFGTS"
        Me.txtCodFGTS.ReadOnly = True
        Me.txtCodFGTS.Size = New System.Drawing.Size(56, 20)
        Me.txtCodFGTS.TabIndex = 92
        Me.txtCodFGTS.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(394, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 91
        Me.Label11.Text = "Código:"
        '
        'txtMulta
        '
        Me.txtMulta.AccessibleDescription = "Descrição CBO"
        Me.txtMulta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMulta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMulta.Location = New System.Drawing.Point(317, 45)
        Me.txtMulta.Name = "txtMulta"
        Me.txtMulta.ReadOnly = True
        Me.txtMulta.Size = New System.Drawing.Size(59, 20)
        Me.txtMulta.TabIndex = 98
        Me.txtMulta.TabStop = False
        '
        'txtCodTRCT
        '
        Me.txtCodTRCT.AccessibleDescription = "Descrição CBO"
        Me.txtCodTRCT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodTRCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodTRCT.Location = New System.Drawing.Point(230, 45)
        Me.txtCodTRCT.Name = "txtCodTRCT"
        Me.txtCodTRCT.ReadOnly = True
        Me.txtCodTRCT.Size = New System.Drawing.Size(39, 20)
        Me.txtCodTRCT.TabIndex = 94
        Me.txtCodTRCT.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(510, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 95
        Me.Label13.Text = "Saque:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(275, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 97
        Me.Label15.Text = "Multa:"
        '
        'txtSaque
        '
        Me.txtSaque.AccessibleDescription = "Descrição CBO"
        Me.txtSaque.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSaque.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaque.Location = New System.Drawing.Point(551, 45)
        Me.txtSaque.Name = "txtSaque"
        Me.txtSaque.ReadOnly = True
        Me.txtSaque.Size = New System.Drawing.Size(63, 20)
        Me.txtSaque.TabIndex = 96
        Me.txtSaque.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtTotalAviso)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.txtAvisoPago)
        Me.GroupBox9.Controls.Add(Me.Label18)
        Me.GroupBox9.Controls.Add(Me.txtAvisoTempo)
        Me.GroupBox9.Controls.Add(Me.Label10)
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.txtDataAviso)
        Me.GroupBox9.Controls.Add(Me.cmb_tipo_aviso)
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 111)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(920, 81)
        Me.GroupBox9.TabIndex = 96
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Aviso"
        '
        'txtTotalAviso
        '
        Me.txtTotalAviso.AccessibleDescription = "Descrição CBO"
        Me.txtTotalAviso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalAviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAviso.Location = New System.Drawing.Point(590, 52)
        Me.txtTotalAviso.Name = "txtTotalAviso"
        Me.txtTotalAviso.ReadOnly = True
        Me.txtTotalAviso.Size = New System.Drawing.Size(71, 20)
        Me.txtTotalAviso.TabIndex = 97
        Me.txtTotalAviso.TabStop = False
        Me.txtTotalAviso.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(521, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 96
        Me.Label19.Text = "Total Aviso:"
        '
        'txtAvisoPago
        '
        Me.txtAvisoPago.AccessibleDescription = "Descrição CBO"
        Me.txtAvisoPago.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAvisoPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAvisoPago.Location = New System.Drawing.Point(428, 53)
        Me.txtAvisoPago.Name = "txtAvisoPago"
        Me.txtAvisoPago.ReadOnly = True
        Me.txtAvisoPago.Size = New System.Drawing.Size(71, 20)
        Me.txtAvisoPago.TabIndex = 95
        Me.txtAvisoPago.TabStop = False
        Me.txtAvisoPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(359, 57)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 13)
        Me.Label18.TabIndex = 94
        Me.Label18.Text = "Aviso Pago:"
        '
        'txtAvisoTempo
        '
        Me.txtAvisoTempo.AccessibleDescription = "Descrição CBO"
        Me.txtAvisoTempo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAvisoTempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAvisoTempo.Location = New System.Drawing.Point(275, 53)
        Me.txtAvisoTempo.Name = "txtAvisoTempo"
        Me.txtAvisoTempo.ReadOnly = True
        Me.txtAvisoTempo.Size = New System.Drawing.Size(71, 20)
        Me.txtAvisoTempo.TabIndex = 93
        Me.txtAvisoTempo.TabStop = False
        Me.txtAvisoTempo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(161, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 13)
        Me.Label10.TabIndex = 91
        Me.Label10.Text = "Aviso Tempo Serviço:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 90
        Me.Label6.Text = "Data :"
        '
        'txtDataAviso
        '
        Me.txtDataAviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAviso.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataAviso.Location = New System.Drawing.Point(52, 53)
        Me.txtDataAviso.Name = "txtDataAviso"
        Me.txtDataAviso.Size = New System.Drawing.Size(95, 20)
        Me.txtDataAviso.TabIndex = 89
        '
        'cmb_tipo_aviso
        '
        Me.cmb_tipo_aviso.AccessibleDescription = ""
        Me.cmb_tipo_aviso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_tipo_aviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_tipo_aviso.FormattingEnabled = True
        Me.cmb_tipo_aviso.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cmb_tipo_aviso.Location = New System.Drawing.Point(46, 23)
        Me.cmb_tipo_aviso.Name = "cmb_tipo_aviso"
        Me.cmb_tipo_aviso.Size = New System.Drawing.Size(752, 21)
        Me.cmb_tipo_aviso.TabIndex = 88
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "Tipo:"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.btLimparMotivo)
        Me.GroupBox8.Controls.Add(Me.btPesMotivo)
        Me.GroupBox8.Controls.Add(Me.txtCodigoMotivo)
        Me.GroupBox8.Controls.Add(Me.txtDescrMotivo)
        Me.GroupBox8.Location = New System.Drawing.Point(10, 284)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(889, 47)
        Me.GroupBox8.TabIndex = 83
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Motivo"
        '
        'btLimparMotivo
        '
        Me.btLimparMotivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparMotivo.Image = My.Resources.Resources.remove1
        Me.btLimparMotivo.Location = New System.Drawing.Point(96, 18)
        Me.btLimparMotivo.Name = "btLimparMotivo"
        Me.btLimparMotivo.Size = New System.Drawing.Size(24, 24)
        Me.btLimparMotivo.TabIndex = 75
        Me.btLimparMotivo.UseVisualStyleBackColor = True
        '
        'btPesMotivo
        '
        Me.btPesMotivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesMotivo.Image = My.Resources.Resources.search1
        Me.btPesMotivo.Location = New System.Drawing.Point(72, 18)
        Me.btPesMotivo.Name = "btPesMotivo"
        Me.btPesMotivo.Size = New System.Drawing.Size(24, 24)
        Me.btPesMotivo.TabIndex = 74
        Me.btPesMotivo.UseVisualStyleBackColor = True
        '
        'txtCodigoMotivo
        '
        Me.txtCodigoMotivo.AccessibleDescription = ""
        Me.txtCodigoMotivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoMotivo.Location = New System.Drawing.Point(16, 20)
        Me.txtCodigoMotivo.Name = "txtCodigoMotivo"
        Me.txtCodigoMotivo.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoMotivo.TabIndex = 77
        Me.txtCodigoMotivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescrMotivo
        '
        Me.txtDescrMotivo.AccessibleDescription = ""
        Me.txtDescrMotivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrMotivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrMotivo.Location = New System.Drawing.Point(126, 20)
        Me.txtDescrMotivo.Name = "txtDescrMotivo"
        Me.txtDescrMotivo.ReadOnly = True
        Me.txtDescrMotivo.Size = New System.Drawing.Size(757, 20)
        Me.txtDescrMotivo.TabIndex = 78
        Me.txtDescrMotivo.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cboEstado)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.txtNumeroCRM)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.txtDataExame)
        Me.GroupBox7.Location = New System.Drawing.Point(610, 198)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(289, 83)
        Me.GroupBox7.TabIndex = 82
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "ASO Demissional"
        '
        'cboEstado
        '
        Me.cboEstado.AccessibleDescription = "Estado"
        Me.cboEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEstado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEstado.FormattingEnabled = True
        Me.cboEstado.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboEstado.Location = New System.Drawing.Point(214, 47)
        Me.cboEstado.Name = "cboEstado"
        Me.cboEstado.Size = New System.Drawing.Size(66, 21)
        Me.cboEstado.TabIndex = 86
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(154, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = "CRM UF :"
        '
        'txtNumeroCRM
        '
        Me.txtNumeroCRM.AccessibleDescription = ""
        Me.txtNumeroCRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroCRM.Location = New System.Drawing.Point(70, 47)
        Me.txtNumeroCRM.MaxLength = 6
        Me.txtNumeroCRM.Name = "txtNumeroCRM"
        Me.txtNumeroCRM.Size = New System.Drawing.Size(74, 20)
        Me.txtNumeroCRM.TabIndex = 84
        Me.txtNumeroCRM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "CRM nº :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Data :"
        '
        'txtDataExame
        '
        Me.txtDataExame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataExame.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataExame.Location = New System.Drawing.Point(68, 22)
        Me.txtDataExame.Name = "txtDataExame"
        Me.txtDataExame.Size = New System.Drawing.Size(95, 20)
        Me.txtDataExame.TabIndex = 48
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtDataAdmissao)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtSalario)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 198)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 83)
        Me.GroupBox2.TabIndex = 72
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Informações"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 13)
        Me.Label14.TabIndex = 66
        Me.Label14.Text = "Data Admissão:"
        '
        'txtDataAdmissao
        '
        Me.txtDataAdmissao.Enabled = False
        Me.txtDataAdmissao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAdmissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataAdmissao.Location = New System.Drawing.Point(102, 18)
        Me.txtDataAdmissao.Name = "txtDataAdmissao"
        Me.txtDataAdmissao.Size = New System.Drawing.Size(95, 20)
        Me.txtDataAdmissao.TabIndex = 67
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(51, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Salário :"
        '
        'txtSalario
        '
        Me.txtSalario.AccessibleDescription = ""
        Me.txtSalario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSalario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalario.Location = New System.Drawing.Point(103, 44)
        Me.txtSalario.Name = "txtSalario"
        Me.txtSalario.ReadOnly = True
        Me.txtSalario.Size = New System.Drawing.Size(94, 20)
        Me.txtSalario.TabIndex = 68
        Me.txtSalario.TabStop = False
        Me.txtSalario.Text = "0,00"
        Me.txtSalario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDataEstabilidade)
        Me.GroupBox1.Controls.Add(Me.txtEstabilidadeCipa)
        Me.GroupBox1.Location = New System.Drawing.Point(229, 208)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(372, 47)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Estabilidade CIPA"
        '
        'txtDataEstabilidade
        '
        Me.txtDataEstabilidade.AccessibleDescription = "Descrição CBO"
        Me.txtDataEstabilidade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataEstabilidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataEstabilidade.Location = New System.Drawing.Point(253, 19)
        Me.txtDataEstabilidade.Name = "txtDataEstabilidade"
        Me.txtDataEstabilidade.ReadOnly = True
        Me.txtDataEstabilidade.Size = New System.Drawing.Size(87, 20)
        Me.txtDataEstabilidade.TabIndex = 36
        Me.txtDataEstabilidade.TabStop = False
        '
        'txtEstabilidadeCipa
        '
        Me.txtEstabilidadeCipa.AccessibleDescription = "Descrição CBO"
        Me.txtEstabilidadeCipa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEstabilidadeCipa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEstabilidadeCipa.Location = New System.Drawing.Point(12, 19)
        Me.txtEstabilidadeCipa.Name = "txtEstabilidadeCipa"
        Me.txtEstabilidadeCipa.ReadOnly = True
        Me.txtEstabilidadeCipa.Size = New System.Drawing.Size(235, 20)
        Me.txtEstabilidadeCipa.TabIndex = 9
        Me.txtEstabilidadeCipa.TabStop = False
        '
        'Demostrativo
        '
        Me.Demostrativo.Controls.Add(Me.txtTotalLiquido)
        Me.Demostrativo.Controls.Add(Me.txtTotalDescontos)
        Me.Demostrativo.Controls.Add(Me.Label9)
        Me.Demostrativo.Controls.Add(Me.txtTotalProventos)
        Me.Demostrativo.Controls.Add(Me.Label7)
        Me.Demostrativo.Controls.Add(Me.Label8)
        Me.Demostrativo.Controls.Add(Me.GroupBox5)
        Me.Demostrativo.Location = New System.Drawing.Point(4, 22)
        Me.Demostrativo.Name = "Demostrativo"
        Me.Demostrativo.Padding = New System.Windows.Forms.Padding(3)
        Me.Demostrativo.Size = New System.Drawing.Size(932, 340)
        Me.Demostrativo.TabIndex = 1
        Me.Demostrativo.Text = "Demonstrativo"
        Me.Demostrativo.UseVisualStyleBackColor = True
        '
        'txtTotalLiquido
        '
        Me.txtTotalLiquido.Location = New System.Drawing.Point(717, 166)
        Me.txtTotalLiquido.Name = "txtTotalLiquido"
        Me.txtTotalLiquido.ReadOnly = True
        Me.txtTotalLiquido.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalLiquido.TabIndex = 86
        Me.txtTotalLiquido.Text = "0,00"
        Me.txtTotalLiquido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalDescontos
        '
        Me.txtTotalDescontos.ForeColor = System.Drawing.Color.Red
        Me.txtTotalDescontos.Location = New System.Drawing.Point(716, 73)
        Me.txtTotalDescontos.Name = "txtTotalDescontos"
        Me.txtTotalDescontos.ReadOnly = True
        Me.txtTotalDescontos.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalDescontos.TabIndex = 85
        Me.txtTotalDescontos.Text = "0,00"
        Me.txtTotalDescontos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(624, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "Total Créditos (+):"
        '
        'txtTotalProventos
        '
        Me.txtTotalProventos.Location = New System.Drawing.Point(716, 39)
        Me.txtTotalProventos.Name = "txtTotalProventos"
        Me.txtTotalProventos.ReadOnly = True
        Me.txtTotalProventos.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalProventos.TabIndex = 84
        Me.txtTotalProventos.Text = "0,00"
        Me.txtTotalProventos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(641, 170)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 83
        Me.Label7.Text = "Total Líquido:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(618, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 13)
        Me.Label8.TabIndex = 82
        Me.Label8.Text = "Total Despesas (-):"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lvDemonstrativo)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(22, 20)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(571, 169)
        Me.GroupBox5.TabIndex = 80
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Demonstrativo"
        '
        'lvDemonstrativo
        '
        Me.lvDemonstrativo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.lvDemonstrativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDemonstrativo.FullRowSelect = True
        Me.lvDemonstrativo.HideSelection = False
        Me.lvDemonstrativo.Location = New System.Drawing.Point(8, 19)
        Me.lvDemonstrativo.MultiSelect = False
        Me.lvDemonstrativo.Name = "lvDemonstrativo"
        Me.lvDemonstrativo.Size = New System.Drawing.Size(550, 144)
        Me.lvDemonstrativo.TabIndex = 0
        Me.lvDemonstrativo.UseCompatibleStateImageBehavior = False
        Me.lvDemonstrativo.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Código"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Descrição"
        Me.ColumnHeader8.Width = 210
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "T"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 30
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Quantidade"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Valor"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 90
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Evento"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'adEventos
        '
        Me.adEventos.Controls.Add(Me.GroupBox11)
        Me.adEventos.Location = New System.Drawing.Point(4, 22)
        Me.adEventos.Name = "adEventos"
        Me.adEventos.Padding = New System.Windows.Forms.Padding(3)
        Me.adEventos.Size = New System.Drawing.Size(932, 340)
        Me.adEventos.TabIndex = 2
        Me.adEventos.Text = "Adicionar Eventos"
        Me.adEventos.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblTipoOperacao)
        Me.GroupBox11.Controls.Add(Me.lblTipo)
        Me.GroupBox11.Controls.Add(Me.txtValor)
        Me.GroupBox11.Controls.Add(Me.lblValor)
        Me.GroupBox11.Controls.Add(Me.lv)
        Me.GroupBox11.Controls.Add(Me.btnRemover)
        Me.GroupBox11.Controls.Add(Me.btnAdicionar)
        Me.GroupBox11.Controls.Add(Me.txtQuantEvento)
        Me.GroupBox11.Controls.Add(Me.lblQuantidade)
        Me.GroupBox11.Controls.Add(Me.txtEvento)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Controls.Add(Me.btLimparEvento)
        Me.GroupBox11.Controls.Add(Me.txtCodigoEvento)
        Me.GroupBox11.Controls.Add(Me.btPesqEvento)
        Me.GroupBox11.Location = New System.Drawing.Point(41, 10)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(785, 312)
        Me.GroupBox11.TabIndex = 60
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Eventos"
        '
        'lblTipoOperacao
        '
        Me.lblTipoOperacao.AutoSize = True
        Me.lblTipoOperacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoOperacao.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTipoOperacao.Location = New System.Drawing.Point(21, 76)
        Me.lblTipoOperacao.Name = "lblTipoOperacao"
        Me.lblTipoOperacao.Size = New System.Drawing.Size(45, 13)
        Me.lblTipoOperacao.TabIndex = 61
        Me.lblTipoOperacao.Text = "Label1"
        Me.lblTipoOperacao.Visible = False
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.Location = New System.Drawing.Point(20, 53)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(45, 13)
        Me.lblTipo.TabIndex = 60
        Me.lblTipo.Text = "Label1"
        Me.lblTipo.Visible = False
        '
        'txtValor
        '
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(186, 72)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(60, 20)
        Me.txtValor.TabIndex = 12
        Me.txtValor.Text = "0"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.Visible = False
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(146, 76)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(34, 13)
        Me.lblValor.TabIndex = 59
        Me.lblValor.Text = "Valor:"
        Me.lblValor.Visible = False
        '
        'lv
        '
        Me.lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv.FullRowSelect = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(8, 106)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(761, 190)
        Me.lv.TabIndex = 53
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Código"
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Descrição"
        Me.ColumnHeader5.Width = 300
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Quantidade"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Valor"
        Me.ColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tipo"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Operação"
        Me.ColumnHeader3.Width = 80
        '
        'btnRemover
        '
        Me.btnRemover.Image = My.Resources.Resources.remove
        Me.btnRemover.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRemover.Location = New System.Drawing.Point(689, 45)
        Me.btnRemover.Name = "btnRemover"
        Me.btnRemover.Size = New System.Drawing.Size(75, 55)
        Me.btnRemover.TabIndex = 52
        Me.btnRemover.Text = "Remover"
        Me.btnRemover.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRemover.UseVisualStyleBackColor = True
        '
        'btnAdicionar
        '
        Me.btnAdicionar.Image = My.Resources.Resources.accept
        Me.btnAdicionar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAdicionar.Location = New System.Drawing.Point(608, 45)
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(75, 55)
        Me.btnAdicionar.TabIndex = 51
        Me.btnAdicionar.Text = "Adicionar"
        Me.btnAdicionar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAdicionar.UseVisualStyleBackColor = True
        '
        'txtQuantEvento
        '
        Me.txtQuantEvento.AccessibleDescription = "Quantidade do Evento"
        Me.txtQuantEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuantEvento.Location = New System.Drawing.Point(186, 50)
        Me.txtQuantEvento.Name = "txtQuantEvento"
        Me.txtQuantEvento.Size = New System.Drawing.Size(60, 20)
        Me.txtQuantEvento.TabIndex = 11
        Me.txtQuantEvento.Text = "0,00"
        Me.txtQuantEvento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtQuantEvento.Visible = False
        '
        'lblQuantidade
        '
        Me.lblQuantidade.AutoSize = True
        Me.lblQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantidade.Location = New System.Drawing.Point(115, 53)
        Me.lblQuantidade.Name = "lblQuantidade"
        Me.lblQuantidade.Size = New System.Drawing.Size(65, 13)
        Me.lblQuantidade.TabIndex = 10
        Me.lblQuantidade.Text = "Quantidade:"
        Me.lblQuantidade.Visible = False
        '
        'txtEvento
        '
        Me.txtEvento.AccessibleDescription = "Descrição CBO"
        Me.txtEvento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEvento.Location = New System.Drawing.Point(171, 19)
        Me.txtEvento.Name = "txtEvento"
        Me.txtEvento.ReadOnly = True
        Me.txtEvento.Size = New System.Drawing.Size(598, 20)
        Me.txtEvento.TabIndex = 9
        Me.txtEvento.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(13, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Código:"
        '
        'btLimparEvento
        '
        Me.btLimparEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparEvento.Image = My.Resources.Resources.remove1
        Me.btLimparEvento.Location = New System.Drawing.Point(143, 17)
        Me.btLimparEvento.Name = "btLimparEvento"
        Me.btLimparEvento.Size = New System.Drawing.Size(24, 24)
        Me.btLimparEvento.TabIndex = 8
        Me.btLimparEvento.UseVisualStyleBackColor = True
        '
        'txtCodigoEvento
        '
        Me.txtCodigoEvento.AccessibleDescription = "Código Evento"
        Me.txtCodigoEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoEvento.Location = New System.Drawing.Point(62, 19)
        Me.txtCodigoEvento.Name = "txtCodigoEvento"
        Me.txtCodigoEvento.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoEvento.TabIndex = 6
        Me.txtCodigoEvento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesqEvento
        '
        Me.btPesqEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqEvento.Image = My.Resources.Resources.search1
        Me.btPesqEvento.Location = New System.Drawing.Point(118, 17)
        Me.btPesqEvento.Name = "btPesqEvento"
        Me.btPesqEvento.Size = New System.Drawing.Size(24, 24)
        Me.btPesqEvento.TabIndex = 7
        Me.btPesqEvento.UseVisualStyleBackColor = True
        '
        'FrmCadastroRescisao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 511)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.txtHoraMes)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCadastroRescisao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rescisão"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.rescisao.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Demostrativo.ResumeLayout(False)
        Me.Demostrativo.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.adEventos.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btLimparColaborador As System.Windows.Forms.Button
    Friend WithEvents txtCodigoColaborador As System.Windows.Forms.TextBox
    Friend WithEvents btPesqColaborador As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDataPagamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents txtHoraMes As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDataDemissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents btCalcular As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btEfetivar As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents rescisao As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtValorDepositarFGTS As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaFGTS As System.Windows.Forms.Button
    Friend WithEvents btBuscaFGTS As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoFGTS As System.Windows.Forms.TextBox
    Friend WithEvents txtDescricaoFGTS As System.Windows.Forms.TextBox
    Friend WithEvents txtSaldoFGTS As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtCodFGTS As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtMulta As System.Windows.Forms.TextBox
    Friend WithEvents txtCodTRCT As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSaque As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAvisoTempo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDataAviso As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmb_tipo_aviso As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btLimparMotivo As System.Windows.Forms.Button
    Friend WithEvents btPesMotivo As System.Windows.Forms.Button
    Friend WithEvents txtCodigoMotivo As System.Windows.Forms.TextBox
    Friend WithEvents txtDescrMotivo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cboEstado As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroCRM As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDataExame As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDataAdmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSalario As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDataEstabilidade As System.Windows.Forms.TextBox
End Class
