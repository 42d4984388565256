Partial Class frmFerias
    Inherits System.Windows.Forms.Form


    'NOTA: O procedimento abaixo é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Ferias = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkAdiantamento13 = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.dataPeriodoAbonoFinal = New System.Windows.Forms.DateTimePicker()
        Me.chkAbono = New System.Windows.Forms.CheckBox()
        Me.dataPeriodoAbonoInicial = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtFalta = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtDias = New System.Windows.Forms.TextBox()
        Me.dataPeriodoFeriasInicial = New System.Windows.Forms.DateTimePicker()
        Me.dataPeriodoFeriasFinal = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dataPagamento = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lsStatus = New System.Windows.Forms.ListBox()
        Me.txtTotalLiquido = New System.Windows.Forms.TextBox()
        Me.txtTotalDescontos = New System.Windows.Forms.TextBox()
        Me.txtTotalProventos = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lvDemonstrativo = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtDataAdmissao = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dataRetorno = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Historico = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtDetalheSaldo = New System.Windows.Forms.TextBox()
        Me.txtDetalheDespesa = New System.Windows.Forms.TextBox()
        Me.txtDetalheCredito = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lvDetalhe = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lvHistorico = New System.Windows.Forms.ListView()
        Me.codigo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Aquisitivo_Inicial = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Aquisitivo_Final = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Ferias_Inicial = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Ferias_Final = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Dias = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Faltas = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.abono = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.parcela = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Retorno = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.media = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.bt_imprimirMedia = New System.Windows.Forms.Button()
        Me.lvDetalheMedia = New System.Windows.Forms.ListView()
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lvMedia = New System.Windows.Forms.ListView()
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.rbValorEvento = New System.Windows.Forms.RadioButton()
        Me.rbValorBase = New System.Windows.Forms.RadioButton()
        Me.lblTipoOperacao = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.lblValorEvento = New System.Windows.Forms.Label()
        Me.lv = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblValor = New System.Windows.Forms.Label()
        Me.lblAnoMes = New System.Windows.Forms.Label()
        Me.lblParcela = New System.Windows.Forms.Label()
        Me.txtBanco = New System.Windows.Forms.ComboBox()
        Me.lblEmprestimo = New System.Windows.Forms.Label()
        Me.txtEvento = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCodigoEvento = New System.Windows.Forms.TextBox()
        Me.btnRemover = New System.Windows.Forms.Button()
        Me.btnAdicionar = New System.Windows.Forms.Button()
        Me.btEventoLimpar = New System.Windows.Forms.Button()
        Me.btAdicionarEvento = New System.Windows.Forms.Button()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtCodigoColaborador = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btLimparEvento = New System.Windows.Forms.Button()
        Me.btPesqEvento = New System.Windows.Forms.Button()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btImprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCalcular = New System.Windows.Forms.ToolStripButton()
        Me.btEfetivar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox()
        Me.txtIdFerias = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lblPeriodoAquisitivoIFinal = New System.Windows.Forms.Label()
        Me.lblPeriodoAquisitivoIInicial = New System.Windows.Forms.Label()
        Me.dataAquisicaoFinal = New System.Windows.Forms.DateTimePicker()
        Me.dataAquisicaoInicial = New System.Windows.Forms.DateTimePicker()
        Me.txtCodigoCentroCusto = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.Ferias.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Historico.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.media.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.Ferias)
        Me.TabControl1.Controls.Add(Me.Historico)
        Me.TabControl1.Controls.Add(Me.media)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(10, 110)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(825, 449)
        Me.TabControl1.TabIndex = 1
        '
        'Ferias
        '
        Me.Ferias.Controls.Add(Me.GroupBox1)
        Me.Ferias.Location = New System.Drawing.Point(4, 22)
        Me.Ferias.Name = "Ferias"
        Me.Ferias.Padding = New System.Windows.Forms.Padding(3)
        Me.Ferias.Size = New System.Drawing.Size(817, 423)
        Me.Ferias.TabIndex = 0
        Me.Ferias.Text = "Ferias"
        Me.Ferias.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkAdiantamento13)
        Me.GroupBox1.Controls.Add(Me.GroupBox11)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.dataPagamento)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtDataAdmissao)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.dataRetorno)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(805, 391)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'chkAdiantamento13
        '
        Me.chkAdiantamento13.AutoSize = True
        Me.chkAdiantamento13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdiantamento13.Location = New System.Drawing.Point(0, -63)
        Me.chkAdiantamento13.Name = "chkAdiantamento13"
        Me.chkAdiantamento13.Size = New System.Drawing.Size(119, 17)
        Me.chkAdiantamento13.TabIndex = 16
        Me.chkAdiantamento13.Text = "Adiantar 13º Salário"
        Me.chkAdiantamento13.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.dataPeriodoAbonoFinal)
        Me.GroupBox11.Controls.Add(Me.chkAbono)
        Me.GroupBox11.Controls.Add(Me.dataPeriodoAbonoInicial)
        Me.GroupBox11.Location = New System.Drawing.Point(482, 13)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(180, 64)
        Me.GroupBox11.TabIndex = 59
        Me.GroupBox11.TabStop = False
        '
        'dataPeriodoAbonoFinal
        '
        Me.dataPeriodoAbonoFinal.Enabled = False
        Me.dataPeriodoAbonoFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataPeriodoAbonoFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataPeriodoAbonoFinal.Location = New System.Drawing.Point(70, 37)
        Me.dataPeriodoAbonoFinal.Name = "dataPeriodoAbonoFinal"
        Me.dataPeriodoAbonoFinal.Size = New System.Drawing.Size(95, 20)
        Me.dataPeriodoAbonoFinal.TabIndex = 13
        '
        'chkAbono
        '
        Me.chkAbono.AutoSize = True
        Me.chkAbono.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAbono.Location = New System.Drawing.Point(7, 15)
        Me.chkAbono.Name = "chkAbono"
        Me.chkAbono.Size = New System.Drawing.Size(57, 17)
        Me.chkAbono.TabIndex = 11
        Me.chkAbono.Text = "Abono"
        Me.chkAbono.UseVisualStyleBackColor = True
        '
        'dataPeriodoAbonoInicial
        '
        Me.dataPeriodoAbonoInicial.Enabled = False
        Me.dataPeriodoAbonoInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataPeriodoAbonoInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataPeriodoAbonoInicial.Location = New System.Drawing.Point(69, 12)
        Me.dataPeriodoAbonoInicial.Name = "dataPeriodoAbonoInicial"
        Me.dataPeriodoAbonoInicial.Size = New System.Drawing.Size(95, 20)
        Me.dataPeriodoAbonoInicial.TabIndex = 12
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtFalta)
        Me.GroupBox9.Location = New System.Drawing.Point(671, 13)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(73, 47)
        Me.GroupBox9.TabIndex = 57
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Faltas"
        '
        'txtFalta
        '
        Me.txtFalta.Enabled = False
        Me.txtFalta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFalta.Location = New System.Drawing.Point(11, 19)
        Me.txtFalta.Name = "txtFalta"
        Me.txtFalta.Size = New System.Drawing.Size(50, 20)
        Me.txtFalta.TabIndex = 15
        Me.txtFalta.Text = "0"
        Me.txtFalta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtDias)
        Me.GroupBox10.Controls.Add(Me.dataPeriodoFeriasInicial)
        Me.GroupBox10.Controls.Add(Me.dataPeriodoFeriasFinal)
        Me.GroupBox10.Controls.Add(Me.Label2)
        Me.GroupBox10.Location = New System.Drawing.Point(110, 9)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(193, 64)
        Me.GroupBox10.TabIndex = 58
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Período"
        '
        'txtDias
        '
        Me.txtDias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDias.Location = New System.Drawing.Point(6, 32)
        Me.txtDias.MaxLength = 2
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(50, 20)
        Me.txtDias.TabIndex = 6
        Me.txtDias.Text = "30"
        Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dataPeriodoFeriasInicial
        '
        Me.dataPeriodoFeriasInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataPeriodoFeriasInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataPeriodoFeriasInicial.Location = New System.Drawing.Point(87, 10)
        Me.dataPeriodoFeriasInicial.Name = "dataPeriodoFeriasInicial"
        Me.dataPeriodoFeriasInicial.Size = New System.Drawing.Size(95, 20)
        Me.dataPeriodoFeriasInicial.TabIndex = 7
        '
        'dataPeriodoFeriasFinal
        '
        Me.dataPeriodoFeriasFinal.Enabled = False
        Me.dataPeriodoFeriasFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataPeriodoFeriasFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataPeriodoFeriasFinal.Location = New System.Drawing.Point(87, 34)
        Me.dataPeriodoFeriasFinal.Name = "dataPeriodoFeriasFinal"
        Me.dataPeriodoFeriasFinal.Size = New System.Drawing.Size(95, 20)
        Me.dataPeriodoFeriasFinal.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Dias:"
        '
        'dataPagamento
        '
        Me.dataPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataPagamento.Location = New System.Drawing.Point(376, 46)
        Me.dataPagamento.Name = "dataPagamento"
        Me.dataPagamento.Size = New System.Drawing.Size(95, 20)
        Me.dataPagamento.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lsStatus)
        Me.GroupBox2.Controls.Add(Me.txtTotalLiquido)
        Me.GroupBox2.Controls.Add(Me.txtTotalDescontos)
        Me.GroupBox2.Controls.Add(Me.txtTotalProventos)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lvDemonstrativo)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(25, 79)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(737, 306)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Demonstrativo"
        '
        'lsStatus
        '
        Me.lsStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsStatus.FormattingEnabled = True
        Me.lsStatus.Location = New System.Drawing.Point(6, 231)
        Me.lsStatus.Name = "lsStatus"
        Me.lsStatus.Size = New System.Drawing.Size(320, 69)
        Me.lsStatus.TabIndex = 9
        '
        'txtTotalLiquido
        '
        Me.txtTotalLiquido.Location = New System.Drawing.Point(631, 283)
        Me.txtTotalLiquido.Name = "txtTotalLiquido"
        Me.txtTotalLiquido.ReadOnly = True
        Me.txtTotalLiquido.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalLiquido.TabIndex = 8
        Me.txtTotalLiquido.Text = "0,00"
        Me.txtTotalLiquido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalDescontos
        '
        Me.txtTotalDescontos.ForeColor = System.Drawing.Color.Red
        Me.txtTotalDescontos.Location = New System.Drawing.Point(631, 257)
        Me.txtTotalDescontos.Name = "txtTotalDescontos"
        Me.txtTotalDescontos.ReadOnly = True
        Me.txtTotalDescontos.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalDescontos.TabIndex = 7
        Me.txtTotalDescontos.Text = "0,00"
        Me.txtTotalDescontos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalProventos
        '
        Me.txtTotalProventos.Location = New System.Drawing.Point(631, 231)
        Me.txtTotalProventos.Name = "txtTotalProventos"
        Me.txtTotalProventos.ReadOnly = True
        Me.txtTotalProventos.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalProventos.TabIndex = 5
        Me.txtTotalProventos.Text = "0,00"
        Me.txtTotalProventos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(505, 286)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Total Líquido:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(505, 260)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Total Despesas (-):"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(505, 234)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Total Créditos (+):"
        '
        'lvDemonstrativo
        '
        Me.lvDemonstrativo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.lvDemonstrativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDemonstrativo.FullRowSelect = True
        Me.lvDemonstrativo.HideSelection = False
        Me.lvDemonstrativo.Location = New System.Drawing.Point(6, 19)
        Me.lvDemonstrativo.MultiSelect = False
        Me.lvDemonstrativo.Name = "lvDemonstrativo"
        Me.lvDemonstrativo.Size = New System.Drawing.Size(725, 206)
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
        'txtDataAdmissao
        '
        Me.txtDataAdmissao.Enabled = False
        Me.txtDataAdmissao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAdmissao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataAdmissao.Location = New System.Drawing.Point(9, 36)
        Me.txtDataAdmissao.Name = "txtDataAdmissao"
        Me.txtDataAdmissao.Size = New System.Drawing.Size(95, 20)
        Me.txtDataAdmissao.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(309, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Pagamento:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Data Admissão:"
        '
        'dataRetorno
        '
        Me.dataRetorno.Enabled = False
        Me.dataRetorno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataRetorno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataRetorno.Location = New System.Drawing.Point(376, 18)
        Me.dataRetorno.Name = "dataRetorno"
        Me.dataRetorno.Size = New System.Drawing.Size(95, 20)
        Me.dataRetorno.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(325, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Retorno:"
        '
        'Historico
        '
        Me.Historico.Controls.Add(Me.GroupBox5)
        Me.Historico.Controls.Add(Me.GroupBox4)
        Me.Historico.Location = New System.Drawing.Point(4, 22)
        Me.Historico.Name = "Historico"
        Me.Historico.Padding = New System.Windows.Forms.Padding(3)
        Me.Historico.Size = New System.Drawing.Size(817, 423)
        Me.Historico.TabIndex = 1
        Me.Historico.Text = "Historico"
        Me.Historico.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtDetalheSaldo)
        Me.GroupBox5.Controls.Add(Me.txtDetalheDespesa)
        Me.GroupBox5.Controls.Add(Me.txtDetalheCredito)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.lvDetalhe)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(12, 204)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(746, 213)
        Me.GroupBox5.TabIndex = 54
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Detalhe"
        '
        'txtDetalheSaldo
        '
        Me.txtDetalheSaldo.Location = New System.Drawing.Point(648, 103)
        Me.txtDetalheSaldo.Name = "txtDetalheSaldo"
        Me.txtDetalheSaldo.ReadOnly = True
        Me.txtDetalheSaldo.Size = New System.Drawing.Size(92, 20)
        Me.txtDetalheSaldo.TabIndex = 8
        Me.txtDetalheSaldo.Text = "0,00"
        Me.txtDetalheSaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDetalheDespesa
        '
        Me.txtDetalheDespesa.ForeColor = System.Drawing.Color.Red
        Me.txtDetalheDespesa.Location = New System.Drawing.Point(648, 69)
        Me.txtDetalheDespesa.Name = "txtDetalheDespesa"
        Me.txtDetalheDespesa.ReadOnly = True
        Me.txtDetalheDespesa.Size = New System.Drawing.Size(92, 20)
        Me.txtDetalheDespesa.TabIndex = 7
        Me.txtDetalheDespesa.Text = "0,00"
        Me.txtDetalheDespesa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDetalheCredito
        '
        Me.txtDetalheCredito.Location = New System.Drawing.Point(646, 30)
        Me.txtDetalheCredito.Name = "txtDetalheCredito"
        Me.txtDetalheCredito.ReadOnly = True
        Me.txtDetalheCredito.Size = New System.Drawing.Size(92, 20)
        Me.txtDetalheCredito.TabIndex = 5
        Me.txtDetalheCredito.Text = "0,00"
        Me.txtDetalheCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(564, 106)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Saldo:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(564, 69)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Despesas (-):"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(564, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Créditos (+):"
        '
        'lvDetalhe
        '
        Me.lvDetalhe.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvDetalhe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDetalhe.FullRowSelect = True
        Me.lvDetalhe.HideSelection = False
        Me.lvDetalhe.Location = New System.Drawing.Point(6, 19)
        Me.lvDetalhe.MultiSelect = False
        Me.lvDetalhe.Name = "lvDetalhe"
        Me.lvDetalhe.Size = New System.Drawing.Size(552, 174)
        Me.lvDetalhe.TabIndex = 0
        Me.lvDetalhe.UseCompatibleStateImageBehavior = False
        Me.lvDetalhe.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Código"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Descrição"
        Me.ColumnHeader2.Width = 210
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "T"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 30
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Quantidade"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Valor"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 90
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lvHistorico)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(746, 192)
        Me.GroupBox4.TabIndex = 53
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Férias"
        '
        'lvHistorico
        '
        Me.lvHistorico.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo, Me.Aquisitivo_Inicial, Me.Aquisitivo_Final, Me.Ferias_Inicial, Me.Ferias_Final, Me.Dias, Me.Faltas, Me.abono, Me.parcela, Me.Retorno})
        Me.lvHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvHistorico.FullRowSelect = True
        Me.lvHistorico.HideSelection = False
        Me.lvHistorico.Location = New System.Drawing.Point(6, 19)
        Me.lvHistorico.MultiSelect = False
        Me.lvHistorico.Name = "lvHistorico"
        Me.lvHistorico.Size = New System.Drawing.Size(725, 158)
        Me.lvHistorico.TabIndex = 0
        Me.lvHistorico.UseCompatibleStateImageBehavior = False
        Me.lvHistorico.View = System.Windows.Forms.View.Details
        '
        'codigo
        '
        Me.codigo.Text = "Código"
        Me.codigo.Width = 0
        '
        'Aquisitivo_Inicial
        '
        Me.Aquisitivo_Inicial.Text = "P. Aquisitivo Inicial"
        Me.Aquisitivo_Inicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Aquisitivo_Inicial.Width = 100
        '
        'Aquisitivo_Final
        '
        Me.Aquisitivo_Final.Text = "P. Aquisitivo Final"
        Me.Aquisitivo_Final.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Aquisitivo_Final.Width = 95
        '
        'Ferias_Inicial
        '
        Me.Ferias_Inicial.Text = "P. Férias Inicial"
        Me.Ferias_Inicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ferias_Inicial.Width = 90
        '
        'Ferias_Final
        '
        Me.Ferias_Final.Text = "P. Férias Final"
        Me.Ferias_Final.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ferias_Final.Width = 90
        '
        'Dias
        '
        Me.Dias.Text = "Dias Férias"
        Me.Dias.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Dias.Width = 70
        '
        'Faltas
        '
        Me.Faltas.Text = "Faltas"
        Me.Faltas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Faltas.Width = 45
        '
        'abono
        '
        Me.abono.Text = "Abono"
        Me.abono.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.abono.Width = 45
        '
        'parcela
        '
        Me.parcela.Text = "13º "
        Me.parcela.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.parcela.Width = 45
        '
        'Retorno
        '
        Me.Retorno.Text = "Retorno"
        Me.Retorno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Retorno.Width = 100
        '
        'media
        '
        Me.media.Controls.Add(Me.GroupBox6)
        Me.media.Controls.Add(Me.GroupBox7)
        Me.media.Location = New System.Drawing.Point(4, 22)
        Me.media.Name = "media"
        Me.media.Padding = New System.Windows.Forms.Padding(3)
        Me.media.Size = New System.Drawing.Size(817, 423)
        Me.media.TabIndex = 2
        Me.media.Text = "Média"
        Me.media.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.bt_imprimirMedia)
        Me.GroupBox6.Controls.Add(Me.lvDetalheMedia)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(12, 204)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(746, 200)
        Me.GroupBox6.TabIndex = 56
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Médias"
        '
        'bt_imprimirMedia
        '
        Me.bt_imprimirMedia.Image = My.Resources.Resources.printer
        Me.bt_imprimirMedia.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bt_imprimirMedia.Location = New System.Drawing.Point(668, 125)
        Me.bt_imprimirMedia.Name = "bt_imprimirMedia"
        Me.bt_imprimirMedia.Size = New System.Drawing.Size(69, 59)
        Me.bt_imprimirMedia.TabIndex = 52
        Me.bt_imprimirMedia.Text = "Imprimir"
        Me.bt_imprimirMedia.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bt_imprimirMedia.UseVisualStyleBackColor = True
        '
        'lvDetalheMedia
        '
        Me.lvDetalheMedia.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17})
        Me.lvDetalheMedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDetalheMedia.FullRowSelect = True
        Me.lvDetalheMedia.HideSelection = False
        Me.lvDetalheMedia.Location = New System.Drawing.Point(6, 19)
        Me.lvDetalheMedia.MultiSelect = False
        Me.lvDetalheMedia.Name = "lvDetalheMedia"
        Me.lvDetalheMedia.Size = New System.Drawing.Size(568, 174)
        Me.lvDetalheMedia.TabIndex = 0
        Me.lvDetalheMedia.UseCompatibleStateImageBehavior = False
        Me.lvDetalheMedia.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Código"
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Descrição"
        Me.ColumnHeader13.Width = 210
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Quantidade"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Valor"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader16.Width = 90
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Refêrencia"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 100
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lvMedia)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(746, 192)
        Me.GroupBox7.TabIndex = 55
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Férias"
        '
        'lvMedia
        '
        Me.lvMedia.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27})
        Me.lvMedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvMedia.FullRowSelect = True
        Me.lvMedia.HideSelection = False
        Me.lvMedia.Location = New System.Drawing.Point(6, 19)
        Me.lvMedia.MultiSelect = False
        Me.lvMedia.Name = "lvMedia"
        Me.lvMedia.Size = New System.Drawing.Size(725, 167)
        Me.lvMedia.TabIndex = 0
        Me.lvMedia.UseCompatibleStateImageBehavior = False
        Me.lvMedia.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Código"
        Me.ColumnHeader18.Width = 0
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "P. Aquisitivo Inicial"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 100
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "P. Aquisitivo Final"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader20.Width = 95
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "P. Férias Inicial"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader21.Width = 90
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "P. Férias Final"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader22.Width = 90
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Dias Férias"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader23.Width = 70
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Faltas"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 45
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Abono"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader25.Width = 45
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "13º "
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader26.Width = 45
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Retorno"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader27.Width = 100
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.rbValorEvento)
        Me.TabPage1.Controls.Add(Me.rbValorBase)
        Me.TabPage1.Controls.Add(Me.lblTipoOperacao)
        Me.TabPage1.Controls.Add(Me.lblTipo)
        Me.TabPage1.Controls.Add(Me.txtValor)
        Me.TabPage1.Controls.Add(Me.lblValorEvento)
        Me.TabPage1.Controls.Add(Me.lv)
        Me.TabPage1.Controls.Add(Me.lblValor)
        Me.TabPage1.Controls.Add(Me.lblAnoMes)
        Me.TabPage1.Controls.Add(Me.lblParcela)
        Me.TabPage1.Controls.Add(Me.txtBanco)
        Me.TabPage1.Controls.Add(Me.lblEmprestimo)
        Me.TabPage1.Controls.Add(Me.txtEvento)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.txtCodigoEvento)
        Me.TabPage1.Controls.Add(Me.btnRemover)
        Me.TabPage1.Controls.Add(Me.btnAdicionar)
        Me.TabPage1.Controls.Add(Me.btEventoLimpar)
        Me.TabPage1.Controls.Add(Me.btAdicionarEvento)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(817, 423)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Adicionar Eventos"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'rbValorEvento
        '
        Me.rbValorEvento.AutoSize = True
        Me.rbValorEvento.Location = New System.Drawing.Point(337, 92)
        Me.rbValorEvento.Name = "rbValorEvento"
        Me.rbValorEvento.Size = New System.Drawing.Size(86, 17)
        Me.rbValorEvento.TabIndex = 67
        Me.rbValorEvento.Text = "Valor Evento"
        Me.rbValorEvento.UseVisualStyleBackColor = True
        Me.rbValorEvento.Visible = False
        '
        'rbValorBase
        '
        Me.rbValorBase.AutoSize = True
        Me.rbValorBase.Checked = True
        Me.rbValorBase.Location = New System.Drawing.Point(255, 92)
        Me.rbValorBase.Name = "rbValorBase"
        Me.rbValorBase.Size = New System.Drawing.Size(76, 17)
        Me.rbValorBase.TabIndex = 64
        Me.rbValorBase.TabStop = True
        Me.rbValorBase.Text = "Valor Base"
        Me.rbValorBase.UseVisualStyleBackColor = True
        Me.rbValorBase.Visible = False
        '
        'lblTipoOperacao
        '
        Me.lblTipoOperacao.AutoSize = True
        Me.lblTipoOperacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoOperacao.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTipoOperacao.Location = New System.Drawing.Point(113, 93)
        Me.lblTipoOperacao.Name = "lblTipoOperacao"
        Me.lblTipoOperacao.Size = New System.Drawing.Size(45, 13)
        Me.lblTipoOperacao.TabIndex = 63
        Me.lblTipoOperacao.Text = "Label1"
        Me.lblTipoOperacao.Visible = False
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.Location = New System.Drawing.Point(13, 93)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(45, 13)
        Me.lblTipo.TabIndex = 62
        Me.lblTipo.Text = "Label1"
        Me.lblTipo.Visible = False
        '
        'txtValor
        '
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(53, 56)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(60, 20)
        Me.txtValor.TabIndex = 60
        Me.txtValor.Text = "0"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.Visible = False
        '
        'lblValorEvento
        '
        Me.lblValorEvento.AutoSize = True
        Me.lblValorEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorEvento.Location = New System.Drawing.Point(13, 60)
        Me.lblValorEvento.Name = "lblValorEvento"
        Me.lblValorEvento.Size = New System.Drawing.Size(34, 13)
        Me.lblValorEvento.TabIndex = 61
        Me.lblValorEvento.Text = "Valor:"
        Me.lblValorEvento.Visible = False
        '
        'lv
        '
        Me.lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader14, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader28, Me.ColumnHeader31})
        Me.lv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv.FullRowSelect = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(28, 128)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(749, 208)
        Me.lv.TabIndex = 55
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Código"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Descrição"
        Me.ColumnHeader14.Width = 350
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Valor"
        Me.ColumnHeader29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader29.Width = 70
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Tipo"
        Me.ColumnHeader30.Width = 80
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Operação"
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Calculo"
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "id_emprestimo"
        Me.ColumnHeader28.Width = 0
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "parcela"
        Me.ColumnHeader31.Width = 0
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(531, 62)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(30, 13)
        Me.lblValor.TabIndex = 42
        Me.lblValor.Text = "valor"
        Me.lblValor.Visible = False
        '
        'lblAnoMes
        '
        Me.lblAnoMes.AutoSize = True
        Me.lblAnoMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnoMes.Location = New System.Drawing.Point(414, 62)
        Me.lblAnoMes.Name = "lblAnoMes"
        Me.lblAnoMes.Size = New System.Drawing.Size(45, 13)
        Me.lblAnoMes.TabIndex = 41
        Me.lblAnoMes.Text = "anoMes"
        Me.lblAnoMes.Visible = False
        '
        'lblParcela
        '
        Me.lblParcela.AutoSize = True
        Me.lblParcela.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParcela.Location = New System.Drawing.Point(327, 62)
        Me.lblParcela.Name = "lblParcela"
        Me.lblParcela.Size = New System.Drawing.Size(42, 13)
        Me.lblParcela.TabIndex = 40
        Me.lblParcela.Text = "parcela"
        Me.lblParcela.Visible = False
        '
        'txtBanco
        '
        Me.txtBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBanco.FormattingEnabled = True
        Me.txtBanco.Location = New System.Drawing.Point(83, 58)
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.Size = New System.Drawing.Size(237, 21)
        Me.txtBanco.TabIndex = 39
        Me.txtBanco.Visible = False
        '
        'lblEmprestimo
        '
        Me.lblEmprestimo.AutoSize = True
        Me.lblEmprestimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmprestimo.Location = New System.Drawing.Point(13, 62)
        Me.lblEmprestimo.Name = "lblEmprestimo"
        Me.lblEmprestimo.Size = New System.Drawing.Size(64, 13)
        Me.lblEmprestimo.TabIndex = 38
        Me.lblEmprestimo.Text = "Emprestimo:"
        Me.lblEmprestimo.Visible = False
        '
        'txtEvento
        '
        Me.txtEvento.AccessibleDescription = "Descrição CBO"
        Me.txtEvento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEvento.Location = New System.Drawing.Point(169, 24)
        Me.txtEvento.Name = "txtEvento"
        Me.txtEvento.ReadOnly = True
        Me.txtEvento.Size = New System.Drawing.Size(593, 20)
        Me.txtEvento.TabIndex = 14
        Me.txtEvento.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 27)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 13)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Código:"
        '
        'txtCodigoEvento
        '
        Me.txtCodigoEvento.AccessibleDescription = "Código Evento"
        Me.txtCodigoEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoEvento.Location = New System.Drawing.Point(60, 24)
        Me.txtCodigoEvento.Name = "txtCodigoEvento"
        Me.txtCodigoEvento.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoEvento.TabIndex = 11
        Me.txtCodigoEvento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnRemover
        '
        Me.btnRemover.Image = My.Resources.Resources.remove
        Me.btnRemover.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRemover.Location = New System.Drawing.Point(729, 55)
        Me.btnRemover.Name = "btnRemover"
        Me.btnRemover.Size = New System.Drawing.Size(75, 55)
        Me.btnRemover.TabIndex = 54
        Me.btnRemover.Text = "Remover"
        Me.btnRemover.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRemover.UseVisualStyleBackColor = True
        '
        'btnAdicionar
        '
        Me.btnAdicionar.Image = My.Resources.Resources.accept
        Me.btnAdicionar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAdicionar.Location = New System.Drawing.Point(648, 55)
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(75, 55)
        Me.btnAdicionar.TabIndex = 53
        Me.btnAdicionar.Text = "Adicionar"
        Me.btnAdicionar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAdicionar.UseVisualStyleBackColor = True
        '
        'btEventoLimpar
        '
        Me.btEventoLimpar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEventoLimpar.Image = My.Resources.Resources.remove1
        Me.btEventoLimpar.Location = New System.Drawing.Point(141, 22)
        Me.btEventoLimpar.Name = "btEventoLimpar"
        Me.btEventoLimpar.Size = New System.Drawing.Size(24, 24)
        Me.btEventoLimpar.TabIndex = 13
        Me.btEventoLimpar.UseVisualStyleBackColor = True
        '
        'btAdicionarEvento
        '
        Me.btAdicionarEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAdicionarEvento.Image = My.Resources.Resources.search1
        Me.btAdicionarEvento.Location = New System.Drawing.Point(116, 22)
        Me.btAdicionarEvento.Name = "btAdicionarEvento"
        Me.btAdicionarEvento.Size = New System.Drawing.Size(24, 24)
        Me.btAdicionarEvento.TabIndex = 12
        Me.btAdicionarEvento.UseVisualStyleBackColor = True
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
        Me.txtNome.Size = New System.Drawing.Size(377, 20)
        Me.txtNome.TabIndex = 4
        Me.txtNome.TabStop = False
        '
        'txtCodigoColaborador
        '
        Me.txtCodigoColaborador.AccessibleDescription = "Código Evento"
        Me.txtCodigoColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoColaborador.Location = New System.Drawing.Point(62, 19)
        Me.txtCodigoColaborador.Name = "txtCodigoColaborador"
        Me.txtCodigoColaborador.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoColaborador.TabIndex = 1
        Me.txtCodigoColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtNome)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.btLimparEvento)
        Me.GroupBox3.Controls.Add(Me.txtCodigoColaborador)
        Me.GroupBox3.Controls.Add(Me.btPesqEvento)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(554, 47)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        '
        'btLimparEvento
        '
        Me.btLimparEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparEvento.Image = My.Resources.Resources.remove1
        Me.btLimparEvento.Location = New System.Drawing.Point(141, 17)
        Me.btLimparEvento.Name = "btLimparEvento"
        Me.btLimparEvento.Size = New System.Drawing.Size(24, 24)
        Me.btLimparEvento.TabIndex = 3
        Me.btLimparEvento.UseVisualStyleBackColor = True
        '
        'btPesqEvento
        '
        Me.btPesqEvento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqEvento.Image = My.Resources.Resources.search1
        Me.btPesqEvento.Location = New System.Drawing.Point(118, 17)
        Me.btPesqEvento.Name = "btPesqEvento"
        Me.btPesqEvento.Size = New System.Drawing.Size(24, 24)
        Me.btPesqEvento.TabIndex = 2
        Me.btPesqEvento.UseVisualStyleBackColor = True
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.ToolStripSeparator2, Me.btImprimir, Me.separador1, Me.btnCalcular, Me.btEfetivar, Me.ToolStripSeparator1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(849, 54)
        Me.tsMenuPrincipal.TabIndex = 24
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
        Me.btImprimir.Size = New System.Drawing.Size(65, 51)
        Me.btImprimir.Text = "&Imp Férias"
        Me.btImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 54)
        '
        'btnCalcular
        '
        Me.btnCalcular.Image = My.Resources.Resources.calculator
        Me.btnCalcular.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btnCalcular.Name = "btnCalcular"
        Me.btnCalcular.Size = New System.Drawing.Size(54, 51)
        Me.btnCalcular.Text = "&Calcular"
        Me.btnCalcular.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCalcular.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(560, 12)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPrincipal.TabIndex = 25
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        '
        'txtIdFerias
        '
        Me.txtIdFerias.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIdFerias.Location = New System.Drawing.Point(642, 12)
        Me.txtIdFerias.Name = "txtIdFerias"
        Me.txtIdFerias.ReadOnly = True
        Me.txtIdFerias.Size = New System.Drawing.Size(50, 20)
        Me.txtIdFerias.TabIndex = 26
        Me.txtIdFerias.TabStop = False
        Me.txtIdFerias.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblPeriodoAquisitivoIFinal)
        Me.GroupBox8.Controls.Add(Me.lblPeriodoAquisitivoIInicial)
        Me.GroupBox8.Location = New System.Drawing.Point(572, 57)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(263, 47)
        Me.GroupBox8.TabIndex = 53
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Período Aquisitivo"
        '
        'lblPeriodoAquisitivoIFinal
        '
        Me.lblPeriodoAquisitivoIFinal.AutoSize = True
        Me.lblPeriodoAquisitivoIFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodoAquisitivoIFinal.Location = New System.Drawing.Point(133, 22)
        Me.lblPeriodoAquisitivoIFinal.Name = "lblPeriodoAquisitivoIFinal"
        Me.lblPeriodoAquisitivoIFinal.Size = New System.Drawing.Size(50, 13)
        Me.lblPeriodoAquisitivoIFinal.TabIndex = 43
        Me.lblPeriodoAquisitivoIFinal.Text = "Código:"
        Me.lblPeriodoAquisitivoIFinal.Visible = False
        '
        'lblPeriodoAquisitivoIInicial
        '
        Me.lblPeriodoAquisitivoIInicial.AutoSize = True
        Me.lblPeriodoAquisitivoIInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodoAquisitivoIInicial.Location = New System.Drawing.Point(22, 23)
        Me.lblPeriodoAquisitivoIInicial.Name = "lblPeriodoAquisitivoIInicial"
        Me.lblPeriodoAquisitivoIInicial.Size = New System.Drawing.Size(50, 13)
        Me.lblPeriodoAquisitivoIInicial.TabIndex = 42
        Me.lblPeriodoAquisitivoIInicial.Text = "Código:"
        Me.lblPeriodoAquisitivoIInicial.Visible = False
        '
        'dataAquisicaoFinal
        '
        Me.dataAquisicaoFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataAquisicaoFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataAquisicaoFinal.Location = New System.Drawing.Point(708, 95)
        Me.dataAquisicaoFinal.Name = "dataAquisicaoFinal"
        Me.dataAquisicaoFinal.Size = New System.Drawing.Size(95, 20)
        Me.dataAquisicaoFinal.TabIndex = 45
        Me.dataAquisicaoFinal.Visible = False
        '
        'dataAquisicaoInicial
        '
        Me.dataAquisicaoInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataAquisicaoInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dataAquisicaoInicial.Location = New System.Drawing.Point(588, 95)
        Me.dataAquisicaoInicial.Name = "dataAquisicaoInicial"
        Me.dataAquisicaoInicial.Size = New System.Drawing.Size(95, 20)
        Me.dataAquisicaoInicial.TabIndex = 54
        Me.dataAquisicaoInicial.Visible = False
        '
        'txtCodigoCentroCusto
        '
        Me.txtCodigoCentroCusto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoCentroCusto.Location = New System.Drawing.Point(785, 12)
        Me.txtCodigoCentroCusto.Name = "txtCodigoCentroCusto"
        Me.txtCodigoCentroCusto.ReadOnly = True
        Me.txtCodigoCentroCusto.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoCentroCusto.TabIndex = 55
        Me.txtCodigoCentroCusto.TabStop = False
        Me.txtCodigoCentroCusto.Visible = False
        '
        'frmFerias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(849, 584)
        Me.Controls.Add(Me.txtCodigoCentroCusto)
        Me.Controls.Add(Me.dataAquisicaoInicial)
        Me.Controls.Add(Me.dataAquisicaoFinal)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.txtIdFerias)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFerias"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Férias"
        Me.TabControl1.ResumeLayout(False)
        Me.Ferias.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Historico.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.media.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Ferias As System.Windows.Forms.TabPage
    Friend WithEvents Historico As System.Windows.Forms.TabPage
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents btLimparEvento As System.Windows.Forms.Button
    Friend WithEvents btPesqEvento As System.Windows.Forms.Button
    Friend WithEvents txtCodigoColaborador As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lvHistorico As System.Windows.Forms.ListView
    Friend WithEvents codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents Aquisitivo_Inicial As System.Windows.Forms.ColumnHeader
    Friend WithEvents Aquisitivo_Final As System.Windows.Forms.ColumnHeader
    Friend WithEvents Ferias_Inicial As System.Windows.Forms.ColumnHeader
    Friend WithEvents Ferias_Final As System.Windows.Forms.ColumnHeader
    Friend WithEvents Dias As System.Windows.Forms.ColumnHeader
    Friend WithEvents Faltas As System.Windows.Forms.ColumnHeader
    Friend WithEvents abono As System.Windows.Forms.ColumnHeader
    Friend WithEvents parcela As System.Windows.Forms.ColumnHeader
    Friend WithEvents Retorno As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDetalheSaldo As System.Windows.Forms.TextBox
    Friend WithEvents txtDetalheDespesa As System.Windows.Forms.TextBox
    Friend WithEvents txtDetalheCredito As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lvDetalhe As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtIdFerias As System.Windows.Forms.TextBox
    Friend WithEvents media As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents bt_imprimirMedia As System.Windows.Forms.Button
    Friend WithEvents lvDetalheMedia As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents lvMedia As ListView
    Friend WithEvents ColumnHeader18 As ColumnHeader
    Friend WithEvents ColumnHeader19 As ColumnHeader
    Friend WithEvents ColumnHeader20 As ColumnHeader
    Friend WithEvents ColumnHeader21 As ColumnHeader
    Friend WithEvents ColumnHeader22 As ColumnHeader
    Friend WithEvents ColumnHeader23 As ColumnHeader
    Friend WithEvents ColumnHeader24 As ColumnHeader
    Friend WithEvents ColumnHeader25 As ColumnHeader
    Friend WithEvents ColumnHeader26 As ColumnHeader
    Friend WithEvents ColumnHeader27 As ColumnHeader
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lsStatus As ListBox
    Friend WithEvents txtTotalLiquido As TextBox
    Friend WithEvents txtTotalDescontos As TextBox
    Friend WithEvents txtTotalProventos As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
End Class
