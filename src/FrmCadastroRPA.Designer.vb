<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCadastroRPA
    Inherits System.Windows.Forms.Form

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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btExcluir = New System.Windows.Forms.ToolStripButton()
        Me.btImprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.dgvBloco1 = New System.Windows.Forms.DataGridView()
        Me.codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.matricula = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nome = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mes_ano = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valorBruto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorISS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.outrosDescontos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.baseINSS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.baseIRRF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valorINSS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valorIRRF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeducaoIRRF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.faixaIRRF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numero_dependente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorDependente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.valorLiquido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codReceita = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pagamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Servico = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtMesAnoReferencia = New System.Windows.Forms.MaskedTextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btLimparColaborador = New System.Windows.Forms.Button()
        Me.txtCodigoColaborador = New System.Windows.Forms.TextBox()
        Me.btPesqColaborador = New System.Windows.Forms.Button()
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtBaseINSS = New System.Windows.Forms.TextBox()
        Me.txtBaseIRRF = New System.Windows.Forms.TextBox()
        Me.txtValorINSS = New System.Windows.Forms.TextBox()
        Me.txtFaixa = New System.Windows.Forms.TextBox()
        Me.txtDeducao = New System.Windows.Forms.TextBox()
        Me.txtValorIRRF = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtValorLiquido = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtServico = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCodReceita = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDataPagamento = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtValorDescontos = New System.Windows.Forms.TextBox()
        Me.txtValorISS = New System.Windows.Forms.TextBox()
        Me.txtValorBruto = New System.Windows.Forms.TextBox()
        Me.txtNumeroDependente = New System.Windows.Forms.TextBox()
        Me.txtValorDependente = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tsMenuPrincipal.SuspendLayout()
        CType(Me.dgvBloco1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.btImprimir, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(800, 54)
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
        'btImprimir
        '
        Me.btImprimir.Image = My.Resources.Resources.printer
        Me.btImprimir.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(65, 51)
        Me.btImprimir.Text = "&Impressão"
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
        'dgvBloco1
        '
        Me.dgvBloco1.AllowUserToAddRows = False
        Me.dgvBloco1.AllowUserToDeleteRows = False
        Me.dgvBloco1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBloco1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codigo, Me.matricula, Me.nome, Me.mes_ano, Me.valorBruto, Me.ValorISS, Me.outrosDescontos, Me.baseINSS, Me.baseIRRF, Me.valorINSS, Me.valorIRRF, Me.DeducaoIRRF, Me.faixaIRRF, Me.numero_dependente, Me.ValorDependente, Me.valorLiquido, Me.codReceita, Me.pagamento, Me.Servico})
        Me.dgvBloco1.Location = New System.Drawing.Point(12, 118)
        Me.dgvBloco1.Name = "dgvBloco1"
        Me.dgvBloco1.ReadOnly = True
        Me.dgvBloco1.Size = New System.Drawing.Size(776, 167)
        Me.dgvBloco1.TabIndex = 192
        '
        'codigo
        '
        Me.codigo.HeaderText = "Código"
        Me.codigo.Name = "codigo"
        Me.codigo.ReadOnly = True
        Me.codigo.Width = 60
        '
        'matricula
        '
        Me.matricula.HeaderText = "Matricula"
        Me.matricula.Name = "matricula"
        Me.matricula.ReadOnly = True
        Me.matricula.Width = 60
        '
        'nome
        '
        Me.nome.HeaderText = "Nome"
        Me.nome.Name = "nome"
        Me.nome.ReadOnly = True
        Me.nome.Width = 200
        '
        'mes_ano
        '
        Me.mes_ano.HeaderText = "Mês/Ano"
        Me.mes_ano.Name = "mes_ano"
        Me.mes_ano.ReadOnly = True
        Me.mes_ano.Width = 70
        '
        'valorBruto
        '
        Me.valorBruto.HeaderText = "Valor Bruto"
        Me.valorBruto.Name = "valorBruto"
        Me.valorBruto.ReadOnly = True
        Me.valorBruto.Width = 90
        '
        'ValorISS
        '
        Me.ValorISS.HeaderText = "Valor ISS"
        Me.ValorISS.Name = "ValorISS"
        Me.ValorISS.ReadOnly = True
        Me.ValorISS.Width = 90
        '
        'outrosDescontos
        '
        Me.outrosDescontos.HeaderText = "Descontos"
        Me.outrosDescontos.Name = "outrosDescontos"
        Me.outrosDescontos.ReadOnly = True
        Me.outrosDescontos.Width = 90
        '
        'baseINSS
        '
        Me.baseINSS.HeaderText = "Base INSS"
        Me.baseINSS.Name = "baseINSS"
        Me.baseINSS.ReadOnly = True
        Me.baseINSS.Width = 90
        '
        'baseIRRF
        '
        Me.baseIRRF.HeaderText = "Base IRRF"
        Me.baseIRRF.Name = "baseIRRF"
        Me.baseIRRF.ReadOnly = True
        Me.baseIRRF.Width = 90
        '
        'valorINSS
        '
        Me.valorINSS.HeaderText = "Valor INSS"
        Me.valorINSS.Name = "valorINSS"
        Me.valorINSS.ReadOnly = True
        Me.valorINSS.Width = 90
        '
        'valorIRRF
        '
        Me.valorIRRF.HeaderText = "Valor IRRF"
        Me.valorIRRF.Name = "valorIRRF"
        Me.valorIRRF.ReadOnly = True
        Me.valorIRRF.Width = 90
        '
        'DeducaoIRRF
        '
        Me.DeducaoIRRF.HeaderText = "Dedução IRRF"
        Me.DeducaoIRRF.Name = "DeducaoIRRF"
        Me.DeducaoIRRF.ReadOnly = True
        '
        'faixaIRRF
        '
        Me.faixaIRRF.HeaderText = "Faixa IRRF %"
        Me.faixaIRRF.Name = "faixaIRRF"
        Me.faixaIRRF.ReadOnly = True
        Me.faixaIRRF.Width = 90
        '
        'numero_dependente
        '
        Me.numero_dependente.HeaderText = "Nº Dependente"
        Me.numero_dependente.Name = "numero_dependente"
        Me.numero_dependente.ReadOnly = True
        '
        'ValorDependente
        '
        Me.ValorDependente.HeaderText = "Valor Dependente"
        Me.ValorDependente.Name = "ValorDependente"
        Me.ValorDependente.ReadOnly = True
        Me.ValorDependente.Width = 90
        '
        'valorLiquido
        '
        Me.valorLiquido.HeaderText = "Valor Liquido"
        Me.valorLiquido.Name = "valorLiquido"
        Me.valorLiquido.ReadOnly = True
        Me.valorLiquido.Width = 90
        '
        'codReceita
        '
        Me.codReceita.HeaderText = "Cód. Receita"
        Me.codReceita.Name = "codReceita"
        Me.codReceita.ReadOnly = True
        Me.codReceita.Width = 90
        '
        'pagamento
        '
        Me.pagamento.HeaderText = "Pagamento"
        Me.pagamento.Name = "pagamento"
        Me.pagamento.ReadOnly = True
        Me.pagamento.Width = 90
        '
        'Servico
        '
        Me.Servico.HeaderText = "Serviço"
        Me.Servico.Name = "Servico"
        Me.Servico.ReadOnly = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtMesAnoReferencia)
        Me.GroupBox3.Controls.Add(Me.txtNome)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.btLimparColaborador)
        Me.GroupBox3.Controls.Add(Me.txtCodigoColaborador)
        Me.GroupBox3.Controls.Add(Me.btPesqColaborador)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(776, 55)
        Me.GroupBox3.TabIndex = 193
        Me.GroupBox3.TabStop = False
        '
        'txtMesAnoReferencia
        '
        Me.txtMesAnoReferencia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMesAnoReferencia.Enabled = False
        Me.txtMesAnoReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAnoReferencia.Location = New System.Drawing.Point(709, 22)
        Me.txtMesAnoReferencia.Mask = "##/####"
        Me.txtMesAnoReferencia.Name = "txtMesAnoReferencia"
        Me.txtMesAnoReferencia.Size = New System.Drawing.Size(60, 20)
        Me.txtMesAnoReferencia.TabIndex = 195
        Me.txtMesAnoReferencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMesAnoReferencia.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'txtNome
        '
        Me.txtNome.AccessibleDescription = "Descrição CBO"
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(165, 22)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(423, 20)
        Me.txtNome.TabIndex = 9
        Me.txtNome.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(595, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 194
        Me.Label1.Text = "Mês/Ano Referência:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(7, 26)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Código:"
        '
        'btLimparColaborador
        '
        Me.btLimparColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparColaborador.Image = My.Resources.Resources.remove1
        Me.btLimparColaborador.Location = New System.Drawing.Point(135, 20)
        Me.btLimparColaborador.Name = "btLimparColaborador"
        Me.btLimparColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btLimparColaborador.TabIndex = 8
        Me.btLimparColaborador.UseVisualStyleBackColor = True
        '
        'txtCodigoColaborador
        '
        Me.txtCodigoColaborador.AccessibleDescription = "Código Evento"
        Me.txtCodigoColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoColaborador.Location = New System.Drawing.Point(56, 22)
        Me.txtCodigoColaborador.Name = "txtCodigoColaborador"
        Me.txtCodigoColaborador.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoColaborador.TabIndex = 6
        Me.txtCodigoColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesqColaborador
        '
        Me.btPesqColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqColaborador.Image = My.Resources.Resources.search1
        Me.btPesqColaborador.Location = New System.Drawing.Point(112, 20)
        Me.btPesqColaborador.Name = "btPesqColaborador"
        Me.btPesqColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btPesqColaborador.TabIndex = 7
        Me.btPesqColaborador.UseVisualStyleBackColor = True
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(738, 12)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPrincipal.TabIndex = 194
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(19, 306)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(62, 13)
        Me.lblValor.TabIndex = 196
        Me.lblValor.Text = "Valor Bruto:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 198
        Me.Label2.Text = "Valor ISS:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 365)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 200
        Me.Label3.Text = "Outros Descontos:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(215, 306)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 202
        Me.Label4.Text = "Base INSS:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(216, 336)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 204
        Me.Label5.Text = "Base IRRF:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(215, 365)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 206
        Me.Label6.Text = "Valor INSS:"
        '
        'txtBaseINSS
        '
        Me.txtBaseINSS.AccessibleDescription = ""
        Me.txtBaseINSS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseINSS.Location = New System.Drawing.Point(285, 302)
        Me.txtBaseINSS.Name = "txtBaseINSS"
        Me.txtBaseINSS.ReadOnly = True
        Me.txtBaseINSS.Size = New System.Drawing.Size(72, 20)
        Me.txtBaseINSS.TabIndex = 207
        '
        'txtBaseIRRF
        '
        Me.txtBaseIRRF.AccessibleDescription = ""
        Me.txtBaseIRRF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseIRRF.Location = New System.Drawing.Point(285, 332)
        Me.txtBaseIRRF.Name = "txtBaseIRRF"
        Me.txtBaseIRRF.ReadOnly = True
        Me.txtBaseIRRF.Size = New System.Drawing.Size(72, 20)
        Me.txtBaseIRRF.TabIndex = 208
        '
        'txtValorINSS
        '
        Me.txtValorINSS.AccessibleDescription = ""
        Me.txtValorINSS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorINSS.Location = New System.Drawing.Point(285, 361)
        Me.txtValorINSS.Name = "txtValorINSS"
        Me.txtValorINSS.ReadOnly = True
        Me.txtValorINSS.Size = New System.Drawing.Size(72, 20)
        Me.txtValorINSS.TabIndex = 209
        '
        'txtFaixa
        '
        Me.txtFaixa.AccessibleDescription = ""
        Me.txtFaixa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaixa.Location = New System.Drawing.Point(462, 361)
        Me.txtFaixa.Name = "txtFaixa"
        Me.txtFaixa.ReadOnly = True
        Me.txtFaixa.Size = New System.Drawing.Size(72, 20)
        Me.txtFaixa.TabIndex = 215
        '
        'txtDeducao
        '
        Me.txtDeducao.AccessibleDescription = ""
        Me.txtDeducao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeducao.Location = New System.Drawing.Point(462, 332)
        Me.txtDeducao.Name = "txtDeducao"
        Me.txtDeducao.ReadOnly = True
        Me.txtDeducao.Size = New System.Drawing.Size(72, 20)
        Me.txtDeducao.TabIndex = 214
        '
        'txtValorIRRF
        '
        Me.txtValorIRRF.AccessibleDescription = ""
        Me.txtValorIRRF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorIRRF.Location = New System.Drawing.Point(462, 302)
        Me.txtValorIRRF.Name = "txtValorIRRF"
        Me.txtValorIRRF.ReadOnly = True
        Me.txtValorIRRF.Size = New System.Drawing.Size(72, 20)
        Me.txtValorIRRF.TabIndex = 213
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(374, 365)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 212
        Me.Label7.Text = "Faixa IRRF:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(375, 336)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 211
        Me.Label8.Text = "Dedução IRRF:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(374, 306)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 210
        Me.Label9.Text = "Valor IRRF:"
        '
        'txtValorLiquido
        '
        Me.txtValorLiquido.AccessibleDescription = ""
        Me.txtValorLiquido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorLiquido.Location = New System.Drawing.Point(712, 389)
        Me.txtValorLiquido.Name = "txtValorLiquido"
        Me.txtValorLiquido.ReadOnly = True
        Me.txtValorLiquido.Size = New System.Drawing.Size(72, 20)
        Me.txtValorLiquido.TabIndex = 217
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(624, 393)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 13)
        Me.Label10.TabIndex = 216
        Me.Label10.Text = "Valor Liquido:"
        '
        'txtServico
        '
        Me.txtServico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServico.Location = New System.Drawing.Point(73, 420)
        Me.txtServico.MaxLength = 255
        Me.txtServico.Multiline = True
        Me.txtServico.Name = "txtServico"
        Me.txtServico.Size = New System.Drawing.Size(708, 22)
        Me.txtServico.TabIndex = 219
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(24, 424)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 218
        Me.Label11.Text = "Serviço:"
        '
        'txtCodReceita
        '
        Me.txtCodReceita.AccessibleDescription = ""
        Me.txtCodReceita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodReceita.Location = New System.Drawing.Point(712, 328)
        Me.txtCodReceita.Name = "txtCodReceita"
        Me.txtCodReceita.ReadOnly = True
        Me.txtCodReceita.Size = New System.Drawing.Size(72, 20)
        Me.txtCodReceita.TabIndex = 221
        Me.txtCodReceita.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(624, 332)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 220
        Me.Label12.Text = "Cód Receita:"
        '
        'txtDataPagamento
        '
        Me.txtDataPagamento.AccessibleDescription = ""
        Me.txtDataPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataPagamento.Location = New System.Drawing.Point(701, 301)
        Me.txtDataPagamento.Name = "txtDataPagamento"
        Me.txtDataPagamento.Size = New System.Drawing.Size(85, 20)
        Me.txtDataPagamento.TabIndex = 222
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(629, 305)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 13)
        Me.Label13.TabIndex = 223
        Me.Label13.Text = "Pagamento:"
        '
        'txtValorDescontos
        '
        Me.txtValorDescontos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorDescontos.Location = New System.Drawing.Point(120, 361)
        Me.txtValorDescontos.MaxLength = 10
        Me.txtValorDescontos.Name = "txtValorDescontos"
        Me.txtValorDescontos.Size = New System.Drawing.Size(70, 20)
        Me.txtValorDescontos.TabIndex = 224
        Me.txtValorDescontos.Text = "0,00"
        Me.txtValorDescontos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValorISS
        '
        Me.txtValorISS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorISS.Location = New System.Drawing.Point(120, 332)
        Me.txtValorISS.MaxLength = 10
        Me.txtValorISS.Name = "txtValorISS"
        Me.txtValorISS.Size = New System.Drawing.Size(70, 20)
        Me.txtValorISS.TabIndex = 225
        Me.txtValorISS.Text = "0,00"
        Me.txtValorISS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValorBruto
        '
        Me.txtValorBruto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorBruto.Location = New System.Drawing.Point(120, 302)
        Me.txtValorBruto.MaxLength = 10
        Me.txtValorBruto.Name = "txtValorBruto"
        Me.txtValorBruto.Size = New System.Drawing.Size(70, 20)
        Me.txtValorBruto.TabIndex = 226
        Me.txtValorBruto.Text = "0,00"
        Me.txtValorBruto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNumeroDependente
        '
        Me.txtNumeroDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroDependente.Location = New System.Drawing.Point(119, 389)
        Me.txtNumeroDependente.MaxLength = 10
        Me.txtNumeroDependente.Name = "txtNumeroDependente"
        Me.txtNumeroDependente.Size = New System.Drawing.Size(70, 20)
        Me.txtNumeroDependente.TabIndex = 230
        Me.txtNumeroDependente.Text = "0"
        Me.txtNumeroDependente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValorDependente
        '
        Me.txtValorDependente.AccessibleDescription = ""
        Me.txtValorDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorDependente.Location = New System.Drawing.Point(314, 389)
        Me.txtValorDependente.Name = "txtValorDependente"
        Me.txtValorDependente.ReadOnly = True
        Me.txtValorDependente.Size = New System.Drawing.Size(72, 20)
        Me.txtValorDependente.TabIndex = 229
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(214, 393)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 13)
        Me.Label14.TabIndex = 228
        Me.Label14.Text = "Valor Depentende:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(18, 393)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 13)
        Me.Label15.TabIndex = 227
        Me.Label15.Text = "Nº Dependente:"
        '
        'FrmCadastroRPA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 451)
        Me.Controls.Add(Me.txtNumeroDependente)
        Me.Controls.Add(Me.txtValorDependente)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtValorBruto)
        Me.Controls.Add(Me.txtValorISS)
        Me.Controls.Add(Me.txtValorDescontos)
        Me.Controls.Add(Me.txtDataPagamento)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtCodReceita)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtServico)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtValorLiquido)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtFaixa)
        Me.Controls.Add(Me.txtDeducao)
        Me.Controls.Add(Me.txtValorIRRF)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtValorINSS)
        Me.Controls.Add(Me.txtBaseIRRF)
        Me.Controls.Add(Me.txtBaseINSS)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.dgvBloco1)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCadastroRPA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro RPA"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        CType(Me.dgvBloco1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvBloco1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btLimparColaborador As System.Windows.Forms.Button
    Friend WithEvents txtCodigoColaborador As System.Windows.Forms.TextBox
    Friend WithEvents btPesqColaborador As System.Windows.Forms.Button
    Friend WithEvents txtMesAnoReferencia As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtBaseINSS As System.Windows.Forms.TextBox
    Friend WithEvents txtBaseIRRF As System.Windows.Forms.TextBox
    Friend WithEvents txtValorINSS As System.Windows.Forms.TextBox
    Friend WithEvents txtFaixa As System.Windows.Forms.TextBox
    Friend WithEvents txtDeducao As System.Windows.Forms.TextBox
    Friend WithEvents txtValorIRRF As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtValorLiquido As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtServico As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCodReceita As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDataPagamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtValorDescontos As System.Windows.Forms.TextBox
    Friend WithEvents txtValorISS As System.Windows.Forms.TextBox
    Friend WithEvents txtValorBruto As System.Windows.Forms.TextBox
    Friend WithEvents txtNumeroDependente As System.Windows.Forms.TextBox
    Friend WithEvents txtValorDependente As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents matricula As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mes_ano As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valorBruto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorISS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents outrosDescontos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents baseINSS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents baseIRRF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valorINSS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valorIRRF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeducaoIRRF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents faixaIRRF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numero_dependente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorDependente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valorLiquido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codReceita As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pagamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Servico As System.Windows.Forms.DataGridViewTextBoxColumn


End Class
