<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalculo13Salario
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbMarcarTodos = New System.Windows.Forms.CheckBox()
        Me.lvColaborador = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCompetencia = New System.Windows.Forms.TextBox()
        Me.cboPorcentagem = New System.Windows.Forms.ComboBox()
        Me.rbParcelaUnica = New System.Windows.Forms.RadioButton()
        Me.txtDataPagamento = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbParcela2 = New System.Windows.Forms.RadioButton()
        Me.rbParcela1 = New System.Windows.Forms.RadioButton()
        Me.btCalcular = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btImprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Demostrativo = New System.Windows.Forms.TabPage()
        Me.txtTotalLiquido = New System.Windows.Forms.TextBox()
        Me.txtTotalDescontos = New System.Windows.Forms.TextBox()
        Me.txtTotalProventos = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lvDemonstrativo = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.vantagem = New System.Windows.Forms.TabPage()
        Me.dgvVantagem = New System.Windows.Forms.DataGridView()
        Me.mesAno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Quantidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ano_mes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.media = New System.Windows.Forms.TabPage()
        Me.dvgMedias = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.memoria = New System.Windows.Forms.TabPage()
        Me.txtCalculo = New System.Windows.Forms.TextBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Demostrativo.SuspendLayout()
        Me.vantagem.SuspendLayout()
        CType(Me.dgvVantagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.media.SuspendLayout()
        CType(Me.dvgMedias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.memoria.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbMarcarTodos)
        Me.GroupBox2.Controls.Add(Me.lvColaborador)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(117, 114)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(564, 123)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Colaboradores"
        '
        'cbMarcarTodos
        '
        Me.cbMarcarTodos.AutoSize = True
        Me.cbMarcarTodos.Location = New System.Drawing.Point(103, -1)
        Me.cbMarcarTodos.Name = "cbMarcarTodos"
        Me.cbMarcarTodos.Size = New System.Drawing.Size(166, 17)
        Me.cbMarcarTodos.TabIndex = 63
        Me.cbMarcarTodos.Text = "Marcar/Desmarcar todos"
        Me.cbMarcarTodos.UseVisualStyleBackColor = True
        '
        'lvColaborador
        '
        Me.lvColaborador.CheckBoxes = True
        Me.lvColaborador.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.lvColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvColaborador.FullRowSelect = True
        Me.lvColaborador.HideSelection = False
        Me.lvColaborador.Location = New System.Drawing.Point(6, 19)
        Me.lvColaborador.MultiSelect = False
        Me.lvColaborador.Name = "lvColaborador"
        Me.lvColaborador.Size = New System.Drawing.Size(552, 97)
        Me.lvColaborador.TabIndex = 6
        Me.lvColaborador.UseCompatibleStateImageBehavior = False
        Me.lvColaborador.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Código"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nome"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "CPF"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Data Nascto"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 85
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Hr/Sem"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 50
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Data Admissão"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 85
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "tipoColaborador"
        Me.ColumnHeader13.Width = 0
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "codCentroCusto"
        Me.ColumnHeader14.Width = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCompetencia)
        Me.GroupBox1.Controls.Add(Me.cboPorcentagem)
        Me.GroupBox1.Controls.Add(Me.rbParcelaUnica)
        Me.GroupBox1.Controls.Add(Me.txtDataPagamento)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rbParcela2)
        Me.GroupBox1.Controls.Add(Me.rbParcela1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(782, 51)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parâmatros de cálculo"
        '
        'txtCompetencia
        '
        Me.txtCompetencia.AccessibleDescription = "Código Evento"
        Me.txtCompetencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompetencia.Location = New System.Drawing.Point(90, 19)
        Me.txtCompetencia.MaxLength = 4
        Me.txtCompetencia.Name = "txtCompetencia"
        Me.txtCompetencia.Size = New System.Drawing.Size(50, 20)
        Me.txtCompetencia.TabIndex = 29
        Me.txtCompetencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPorcentagem
        '
        Me.cboPorcentagem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPorcentagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPorcentagem.FormattingEnabled = True
        Me.cboPorcentagem.Location = New System.Drawing.Point(449, 19)
        Me.cboPorcentagem.Name = "cboPorcentagem"
        Me.cboPorcentagem.Size = New System.Drawing.Size(56, 21)
        Me.cboPorcentagem.TabIndex = 29
        '
        'rbParcelaUnica
        '
        Me.rbParcelaUnica.AutoSize = True
        Me.rbParcelaUnica.Location = New System.Drawing.Point(610, 21)
        Me.rbParcelaUnica.Name = "rbParcelaUnica"
        Me.rbParcelaUnica.Size = New System.Drawing.Size(105, 17)
        Me.rbParcelaUnica.TabIndex = 5
        Me.rbParcelaUnica.Text = "Parcela Única"
        Me.rbParcelaUnica.UseVisualStyleBackColor = True
        Me.rbParcelaUnica.Visible = False
        '
        'txtDataPagamento
        '
        Me.txtDataPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataPagamento.Location = New System.Drawing.Point(246, 19)
        Me.txtDataPagamento.Name = "txtDataPagamento"
        Me.txtDataPagamento.Size = New System.Drawing.Size(95, 20)
        Me.txtDataPagamento.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(154, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Data Pagamento:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Competência:"
        '
        'rbParcela2
        '
        Me.rbParcela2.AutoSize = True
        Me.rbParcela2.Location = New System.Drawing.Point(520, 21)
        Me.rbParcela2.Name = "rbParcela2"
        Me.rbParcela2.Size = New System.Drawing.Size(84, 17)
        Me.rbParcela2.TabIndex = 4
        Me.rbParcela2.Text = "2ª Parcela"
        Me.rbParcela2.UseVisualStyleBackColor = True
        '
        'rbParcela1
        '
        Me.rbParcela1.AutoSize = True
        Me.rbParcela1.Checked = True
        Me.rbParcela1.Location = New System.Drawing.Point(359, 21)
        Me.rbParcela1.Name = "rbParcela1"
        Me.rbParcela1.Size = New System.Drawing.Size(84, 17)
        Me.rbParcela1.TabIndex = 3
        Me.rbParcela1.TabStop = True
        Me.rbParcela1.Text = "1ª Parcela"
        Me.rbParcela1.UseVisualStyleBackColor = True
        '
        'btCalcular
        '
        Me.btCalcular.Image = My.Resources.Resources.calculator
        Me.btCalcular.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btCalcular.Name = "btCalcular"
        Me.btCalcular.Size = New System.Drawing.Size(54, 51)
        Me.btCalcular.Text = "C&alcular"
        Me.btCalcular.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btCalcular.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btImprimir
        '
        Me.btImprimir.Image = My.Resources.Resources.printer
        Me.btImprimir.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(71, 51)
        Me.btImprimir.Text = "&Imp Recibo"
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
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btCalcular, Me.ToolStripSeparator1, Me.btImprimir, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(804, 54)
        Me.tsMenuPrincipal.TabIndex = 23
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.Demostrativo)
        Me.TabControl1.Controls.Add(Me.vantagem)
        Me.TabControl1.Controls.Add(Me.media)
        Me.TabControl1.Controls.Add(Me.memoria)
        Me.TabControl1.Location = New System.Drawing.Point(12, 243)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(786, 280)
        Me.TabControl1.TabIndex = 29
        '
        'Demostrativo
        '
        Me.Demostrativo.Controls.Add(Me.txtTotalLiquido)
        Me.Demostrativo.Controls.Add(Me.txtTotalDescontos)
        Me.Demostrativo.Controls.Add(Me.txtTotalProventos)
        Me.Demostrativo.Controls.Add(Me.Label6)
        Me.Demostrativo.Controls.Add(Me.Label4)
        Me.Demostrativo.Controls.Add(Me.Label3)
        Me.Demostrativo.Controls.Add(Me.lvDemonstrativo)
        Me.Demostrativo.Location = New System.Drawing.Point(4, 22)
        Me.Demostrativo.Name = "Demostrativo"
        Me.Demostrativo.Padding = New System.Windows.Forms.Padding(3)
        Me.Demostrativo.Size = New System.Drawing.Size(778, 254)
        Me.Demostrativo.TabIndex = 0
        Me.Demostrativo.Text = "Demostrativo"
        Me.Demostrativo.UseVisualStyleBackColor = True
        '
        'txtTotalLiquido
        '
        Me.txtTotalLiquido.Location = New System.Drawing.Point(132, 205)
        Me.txtTotalLiquido.Name = "txtTotalLiquido"
        Me.txtTotalLiquido.ReadOnly = True
        Me.txtTotalLiquido.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalLiquido.TabIndex = 35
        Me.txtTotalLiquido.Text = "0,00"
        Me.txtTotalLiquido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalDescontos
        '
        Me.txtTotalDescontos.ForeColor = System.Drawing.Color.Red
        Me.txtTotalDescontos.Location = New System.Drawing.Point(132, 179)
        Me.txtTotalDescontos.Name = "txtTotalDescontos"
        Me.txtTotalDescontos.ReadOnly = True
        Me.txtTotalDescontos.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalDescontos.TabIndex = 34
        Me.txtTotalDescontos.Text = "0,00"
        Me.txtTotalDescontos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalProventos
        '
        Me.txtTotalProventos.Location = New System.Drawing.Point(132, 153)
        Me.txtTotalProventos.Name = "txtTotalProventos"
        Me.txtTotalProventos.ReadOnly = True
        Me.txtTotalProventos.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalProventos.TabIndex = 33
        Me.txtTotalProventos.Text = "0,00"
        Me.txtTotalProventos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Total Líquido:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Total Despesas (-):"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Total Créditos (+):"
        '
        'lvDemonstrativo
        '
        Me.lvDemonstrativo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.lvDemonstrativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDemonstrativo.FullRowSelect = True
        Me.lvDemonstrativo.HideSelection = False
        Me.lvDemonstrativo.Location = New System.Drawing.Point(6, 11)
        Me.lvDemonstrativo.MultiSelect = False
        Me.lvDemonstrativo.Name = "lvDemonstrativo"
        Me.lvDemonstrativo.Size = New System.Drawing.Size(552, 131)
        Me.lvDemonstrativo.TabIndex = 7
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
        'vantagem
        '
        Me.vantagem.Controls.Add(Me.dgvVantagem)
        Me.vantagem.Location = New System.Drawing.Point(4, 22)
        Me.vantagem.Name = "vantagem"
        Me.vantagem.Padding = New System.Windows.Forms.Padding(3)
        Me.vantagem.Size = New System.Drawing.Size(778, 254)
        Me.vantagem.TabIndex = 1
        Me.vantagem.Text = "Vantagens"
        Me.vantagem.UseVisualStyleBackColor = True
        '
        'dgvVantagem
        '
        Me.dgvVantagem.AllowUserToAddRows = False
        Me.dgvVantagem.AllowUserToDeleteRows = False
        Me.dgvVantagem.AllowUserToOrderColumns = True
        Me.dgvVantagem.AllowUserToResizeRows = False
        Me.dgvVantagem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVantagem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.mesAno, Me.codigo, Me.descricao, Me.Quantidade, Me.valor, Me.ano_mes})
        Me.dgvVantagem.EnableHeadersVisualStyles = False
        Me.dgvVantagem.Location = New System.Drawing.Point(6, 9)
        Me.dgvVantagem.MultiSelect = False
        Me.dgvVantagem.Name = "dgvVantagem"
        Me.dgvVantagem.ReadOnly = True
        Me.dgvVantagem.RowHeadersVisible = False
        Me.dgvVantagem.ShowCellErrors = False
        Me.dgvVantagem.ShowCellToolTips = False
        Me.dgvVantagem.ShowEditingIcon = False
        Me.dgvVantagem.ShowRowErrors = False
        Me.dgvVantagem.Size = New System.Drawing.Size(766, 239)
        Me.dgvVantagem.TabIndex = 146
        '
        'mesAno
        '
        Me.mesAno.HeaderText = "Mês/Ano"
        Me.mesAno.Name = "mesAno"
        Me.mesAno.ReadOnly = True
        Me.mesAno.Width = 80
        '
        'codigo
        '
        Me.codigo.HeaderText = "ID Evento"
        Me.codigo.Name = "codigo"
        Me.codigo.ReadOnly = True
        Me.codigo.Width = 80
        '
        'descricao
        '
        Me.descricao.HeaderText = "Descrição"
        Me.descricao.MaxInputLength = 30
        Me.descricao.Name = "descricao"
        Me.descricao.ReadOnly = True
        Me.descricao.Width = 380
        '
        'Quantidade
        '
        Me.Quantidade.HeaderText = "Quantidade"
        Me.Quantidade.Name = "Quantidade"
        Me.Quantidade.ReadOnly = True
        Me.Quantidade.Width = 110
        '
        'valor
        '
        Me.valor.HeaderText = "Valor"
        Me.valor.Name = "valor"
        Me.valor.ReadOnly = True
        '
        'ano_mes
        '
        Me.ano_mes.HeaderText = "ano_mes"
        Me.ano_mes.Name = "ano_mes"
        Me.ano_mes.ReadOnly = True
        Me.ano_mes.Visible = False
        '
        'media
        '
        Me.media.Controls.Add(Me.dvgMedias)
        Me.media.Location = New System.Drawing.Point(4, 22)
        Me.media.Name = "media"
        Me.media.Padding = New System.Windows.Forms.Padding(3)
        Me.media.Size = New System.Drawing.Size(778, 254)
        Me.media.TabIndex = 2
        Me.media.Text = "Média"
        Me.media.UseVisualStyleBackColor = True
        '
        'dvgMedias
        '
        Me.dvgMedias.AllowUserToAddRows = False
        Me.dvgMedias.AllowUserToDeleteRows = False
        Me.dvgMedias.AllowUserToOrderColumns = True
        Me.dvgMedias.AllowUserToResizeRows = False
        Me.dvgMedias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgMedias.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dvgMedias.EnableHeadersVisualStyles = False
        Me.dvgMedias.Location = New System.Drawing.Point(6, 8)
        Me.dvgMedias.MultiSelect = False
        Me.dvgMedias.Name = "dvgMedias"
        Me.dvgMedias.ReadOnly = True
        Me.dvgMedias.RowHeadersVisible = False
        Me.dvgMedias.ShowCellErrors = False
        Me.dvgMedias.ShowCellToolTips = False
        Me.dvgMedias.ShowEditingIcon = False
        Me.dvgMedias.ShowRowErrors = False
        Me.dvgMedias.Size = New System.Drawing.Size(766, 239)
        Me.dvgMedias.TabIndex = 147
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mês/Ano"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "ID Evento"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Descrição"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 380
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Quantidade"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 110
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "ano_mes"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'memoria
        '
        Me.memoria.Controls.Add(Me.txtCalculo)
        Me.memoria.Location = New System.Drawing.Point(4, 22)
        Me.memoria.Name = "memoria"
        Me.memoria.Size = New System.Drawing.Size(778, 254)
        Me.memoria.TabIndex = 3
        Me.memoria.Text = "Memória de Calculo"
        Me.memoria.UseVisualStyleBackColor = True
        '
        'txtCalculo
        '
        Me.txtCalculo.AccessibleDescription = ""
        Me.txtCalculo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCalculo.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalculo.Location = New System.Drawing.Point(6, 8)
        Me.txtCalculo.Multiline = True
        Me.txtCalculo.Name = "txtCalculo"
        Me.txtCalculo.ReadOnly = True
        Me.txtCalculo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalculo.Size = New System.Drawing.Size(764, 224)
        Me.txtCalculo.TabIndex = 35
        Me.txtCalculo.TabStop = False
        '
        'frmCalculo13Salario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 561)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalculo13Salario"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "13º Salário"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Demostrativo.ResumeLayout(False)
        Me.Demostrativo.PerformLayout()
        Me.vantagem.ResumeLayout(False)
        CType(Me.dgvVantagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.media.ResumeLayout(False)
        CType(Me.dvgMedias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.memoria.ResumeLayout(False)
        Me.memoria.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lvColaborador As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbParcela1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbParcela2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbParcelaUnica As System.Windows.Forms.RadioButton
    Friend WithEvents txtDataPagamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btCalcular As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPorcentagem As System.Windows.Forms.ComboBox
    Friend WithEvents txtCompetencia As System.Windows.Forms.TextBox
    Friend WithEvents cbMarcarTodos As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Demostrativo As System.Windows.Forms.TabPage
    Friend WithEvents txtTotalLiquido As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalDescontos As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalProventos As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lvDemonstrativo As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents vantagem As System.Windows.Forms.TabPage
    Friend WithEvents media As System.Windows.Forms.TabPage
    Friend WithEvents dgvVantagem As System.Windows.Forms.DataGridView
    Friend WithEvents mesAno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Quantidade As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ano_mes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dvgMedias As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents memoria As System.Windows.Forms.TabPage
    Friend WithEvents txtCalculo As System.Windows.Forms.TextBox
End Class
