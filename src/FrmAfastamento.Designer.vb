<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAfastamento
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.btEfetivar = New System.Windows.Forms.ToolStripButton()
        Me.btExcluir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbAutonomo = New System.Windows.Forms.RadioButton()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.rbColaborador = New System.Windows.Forms.RadioButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btLimparColaborador = New System.Windows.Forms.Button()
        Me.txtCodigoColaborador = New System.Windows.Forms.TextBox()
        Me.btPesqColaborador = New System.Windows.Forms.Button()
        Me.chkBaseAdicionalNoturno = New System.Windows.Forms.CheckBox()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbMotivo = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtDataProcessamento = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDataAfastamento = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox()
        Me.cmbEstado = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCrm = New System.Windows.Forms.TextBox()
        Me.txtMedico = New System.Windows.Forms.TextBox()
        Me.cmbProfissional = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbAcidente = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDataFim = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDataInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lv = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Dias = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Afastamento = New System.Windows.Forms.TabPage()
        Me.txtCodigoAfastamento = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtDataRetorno = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkEncerrar = New System.Windows.Forms.CheckBox()
        Me.txtDataUltimoDiaAfastamento = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDias = New System.Windows.Forms.TextBox()
        Me.txtIdSefip = New System.Windows.Forms.TextBox()
        Me.txtCodigoSefip = New System.Windows.Forms.TextBox()
        Me.txtSefip = New System.Windows.Forms.TextBox()
        Me.Acidente = New System.Windows.Forms.TabPage()
        Me.txtAgente = New System.Windows.Forms.TextBox()
        Me.btLimpaAgente = New System.Windows.Forms.Button()
        Me.btPesqAgente = New System.Windows.Forms.Button()
        Me.txtIdAgente = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtGeradora = New System.Windows.Forms.TextBox()
        Me.btLimpaGeradora = New System.Windows.Forms.Button()
        Me.btPesqGeradora = New System.Windows.Forms.Button()
        Me.txtIdGeradora = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboParteAtiginda = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtParteAtingida = New System.Windows.Forms.TextBox()
        Me.btLimparParteAtingida = New System.Windows.Forms.Button()
        Me.btPesqParteAtingida = New System.Windows.Forms.Button()
        Me.txtIdParteAtingida = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.cmbTipoLocalAcidente = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboIniciativaCAT = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkComunicadoPolicia = New System.Windows.Forms.CheckBox()
        Me.txtDataObito = New System.Windows.Forms.DateTimePicker()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbTipoCAT = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtHoraAntesAcidente = New System.Windows.Forms.MaskedTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtHoraAcidente = New System.Windows.Forms.MaskedTextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbTipoAcidente = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDataAcidente = New System.Windows.Forms.DateTimePicker()
        Me.Atestado = New System.Windows.Forms.TabPage()
        Me.txtIdCid = New System.Windows.Forms.TextBox()
        Me.txtDescrCid = New System.Windows.Forms.TextBox()
        Me.btLimpaCID = New System.Windows.Forms.Button()
        Me.btPesqCID = New System.Windows.Forms.Button()
        Me.txtCodCid = New System.Windows.Forms.TextBox()
        Me.Estabilidade = New System.Windows.Forms.TabPage()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Afastamento.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Acidente.SuspendLayout()
        Me.Atestado.SuspendLayout()
        Me.Estabilidade.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btEfetivar, Me.btExcluir, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(928, 54)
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
        'btEfetivar
        '
        Me.btEfetivar.Image = My.Resources.Resources.accept
        Me.btEfetivar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btEfetivar.Name = "btEfetivar"
        Me.btEfetivar.Size = New System.Drawing.Size(41, 51)
        Me.btEfetivar.Text = "&salvar"
        Me.btEfetivar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btEfetivar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.GroupBox3.Controls.Add(Me.rbAutonomo)
        Me.GroupBox3.Controls.Add(Me.txtNome)
        Me.GroupBox3.Controls.Add(Me.rbColaborador)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.btLimparColaborador)
        Me.GroupBox3.Controls.Add(Me.txtCodigoColaborador)
        Me.GroupBox3.Controls.Add(Me.btPesqColaborador)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 61)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(757, 55)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        '
        'rbAutonomo
        '
        Me.rbAutonomo.AutoSize = True
        Me.rbAutonomo.Location = New System.Drawing.Point(95, 0)
        Me.rbAutonomo.Name = "rbAutonomo"
        Me.rbAutonomo.Size = New System.Drawing.Size(73, 17)
        Me.rbAutonomo.TabIndex = 66
        Me.rbAutonomo.Text = "Autônomo"
        Me.rbAutonomo.UseVisualStyleBackColor = True
        '
        'txtNome
        '
        Me.txtNome.AccessibleDescription = "Descrição CBO"
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(171, 24)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(580, 20)
        Me.txtNome.TabIndex = 4
        Me.txtNome.TabStop = False
        '
        'rbColaborador
        '
        Me.rbColaborador.AutoSize = True
        Me.rbColaborador.Checked = True
        Me.rbColaborador.Location = New System.Drawing.Point(10, 0)
        Me.rbColaborador.Name = "rbColaborador"
        Me.rbColaborador.Size = New System.Drawing.Size(82, 17)
        Me.rbColaborador.TabIndex = 65
        Me.rbColaborador.TabStop = True
        Me.rbColaborador.Text = "Colaborador"
        Me.rbColaborador.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(13, 27)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Código:"
        '
        'btLimparColaborador
        '
        Me.btLimparColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparColaborador.Image = My.Resources.Resources.remove1
        Me.btLimparColaborador.Location = New System.Drawing.Point(141, 22)
        Me.btLimparColaborador.Name = "btLimparColaborador"
        Me.btLimparColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btLimparColaborador.TabIndex = 3
        Me.btLimparColaborador.UseVisualStyleBackColor = True
        '
        'txtCodigoColaborador
        '
        Me.txtCodigoColaborador.AccessibleDescription = ""
        Me.txtCodigoColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoColaborador.Location = New System.Drawing.Point(62, 24)
        Me.txtCodigoColaborador.Name = "txtCodigoColaborador"
        Me.txtCodigoColaborador.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoColaborador.TabIndex = 1
        Me.txtCodigoColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesqColaborador
        '
        Me.btPesqColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqColaborador.Image = My.Resources.Resources.search1
        Me.btPesqColaborador.Location = New System.Drawing.Point(118, 22)
        Me.btPesqColaborador.Name = "btPesqColaborador"
        Me.btPesqColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btPesqColaborador.TabIndex = 2
        Me.btPesqColaborador.UseVisualStyleBackColor = True
        '
        'chkBaseAdicionalNoturno
        '
        Me.chkBaseAdicionalNoturno.AutoSize = True
        Me.chkBaseAdicionalNoturno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBaseAdicionalNoturno.Location = New System.Drawing.Point(22, 155)
        Me.chkBaseAdicionalNoturno.Name = "chkBaseAdicionalNoturno"
        Me.chkBaseAdicionalNoturno.Size = New System.Drawing.Size(263, 17)
        Me.chkBaseAdicionalNoturno.TabIndex = 14
        Me.chkBaseAdicionalNoturno.Text = "Decorre do mesmo motivo de afastamento anterior"
        Me.chkBaseAdicionalNoturno.UseVisualStyleBackColor = True
        '
        'txtObservacao
        '
        Me.txtObservacao.AccessibleDescription = "Cônjuge"
        Me.txtObservacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.Location = New System.Drawing.Point(88, 125)
        Me.txtObservacao.MaxLength = 200
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(534, 20)
        Me.txtObservacao.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Observação:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "SEFIP:"
        '
        'cmbMotivo
        '
        Me.cmbMotivo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMotivo.FormattingEnabled = True
        Me.cmbMotivo.ItemHeight = 13
        Me.cmbMotivo.Location = New System.Drawing.Point(67, 60)
        Me.cmbMotivo.Name = "cmbMotivo"
        Me.cmbMotivo.Size = New System.Drawing.Size(382, 21)
        Me.cmbMotivo.TabIndex = 8
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(18, 64)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(42, 13)
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "Motivo:"
        '
        'txtDataProcessamento
        '
        Me.txtDataProcessamento.AccessibleDescription = ""
        Me.txtDataProcessamento.Enabled = False
        Me.txtDataProcessamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataProcessamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataProcessamento.Location = New System.Drawing.Point(413, 30)
        Me.txtDataProcessamento.Name = "txtDataProcessamento"
        Me.txtDataProcessamento.Size = New System.Drawing.Size(85, 20)
        Me.txtDataProcessamento.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(324, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Processamento:"
        '
        'txtDataAfastamento
        '
        Me.txtDataAfastamento.AccessibleDescription = ""
        Me.txtDataAfastamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAfastamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataAfastamento.Location = New System.Drawing.Point(233, 30)
        Me.txtDataAfastamento.Name = "txtDataAfastamento"
        Me.txtDataAfastamento.Size = New System.Drawing.Size(85, 20)
        Me.txtDataAfastamento.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(198, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Inicio:"
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(817, 24)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPrincipal.TabIndex = 33
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        '
        'cmbEstado
        '
        Me.cmbEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEstado.FormattingEnabled = True
        Me.cmbEstado.Location = New System.Drawing.Point(356, 78)
        Me.cmbEstado.Name = "cmbEstado"
        Me.cmbEstado.Size = New System.Drawing.Size(91, 21)
        Me.cmbEstado.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(332, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 13)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "UF:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(196, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "CRM:"
        '
        'txtCrm
        '
        Me.txtCrm.AccessibleDescription = "Código Evento"
        Me.txtCrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCrm.Location = New System.Drawing.Point(230, 78)
        Me.txtCrm.Name = "txtCrm"
        Me.txtCrm.Size = New System.Drawing.Size(96, 20)
        Me.txtCrm.TabIndex = 9
        Me.txtCrm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMedico
        '
        Me.txtMedico.AccessibleDescription = "Código Evento"
        Me.txtMedico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedico.Location = New System.Drawing.Point(64, 50)
        Me.txtMedico.Name = "txtMedico"
        Me.txtMedico.Size = New System.Drawing.Size(383, 20)
        Me.txtMedico.TabIndex = 7
        '
        'cmbProfissional
        '
        Me.cmbProfissional.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfissional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProfissional.FormattingEnabled = True
        Me.cmbProfissional.Location = New System.Drawing.Point(88, 78)
        Me.cmbProfissional.Name = "cmbProfissional"
        Me.cmbProfissional.Size = New System.Drawing.Size(102, 21)
        Me.cmbProfissional.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 81)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Profissional:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "CID:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(18, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Médico:"
        '
        'cmbAcidente
        '
        Me.cmbAcidente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAcidente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAcidente.FormattingEnabled = True
        Me.cmbAcidente.Location = New System.Drawing.Point(624, 142)
        Me.cmbAcidente.Name = "cmbAcidente"
        Me.cmbAcidente.Size = New System.Drawing.Size(102, 21)
        Me.cmbAcidente.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(512, 146)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 13)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Acidente de Trânsito:"
        '
        'txtDataFim
        '
        Me.txtDataFim.AccessibleDescription = "Data de Nascimento"
        Me.txtDataFim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataFim.Location = New System.Drawing.Point(192, 62)
        Me.txtDataFim.Name = "txtDataFim"
        Me.txtDataFim.Size = New System.Drawing.Size(85, 20)
        Me.txtDataFim.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(160, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(26, 13)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Fim:"
        '
        'txtDataInicio
        '
        Me.txtDataInicio.AccessibleDescription = "Data de Nascimento"
        Me.txtDataInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataInicio.Location = New System.Drawing.Point(56, 62)
        Me.txtDataInicio.Name = "txtDataInicio"
        Me.txtDataInicio.Size = New System.Drawing.Size(85, 20)
        Me.txtDataInicio.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 67)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "Inicio:"
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Location = New System.Drawing.Point(52, 19)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(335, 21)
        Me.cmbTipo.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Tipo:"
        '
        'lv
        '
        Me.lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader1, Me.ColumnHeader2, Me.Dias})
        Me.lv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv.FullRowSelect = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(2, 383)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(914, 156)
        Me.lv.TabIndex = 61
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Código"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Data"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Motivo"
        Me.ColumnHeader6.Width = 250
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "SEFIP"
        Me.ColumnHeader1.Width = 250
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Retorno"
        Me.ColumnHeader2.Width = 100
        '
        'Dias
        '
        Me.Dias.Text = "dias"
        Me.Dias.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Afastamento)
        Me.TabControl1.Controls.Add(Me.Acidente)
        Me.TabControl1.Controls.Add(Me.Atestado)
        Me.TabControl1.Controls.Add(Me.Estabilidade)
        Me.TabControl1.Location = New System.Drawing.Point(8, 123)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(908, 254)
        Me.TabControl1.TabIndex = 64
        '
        'Afastamento
        '
        Me.Afastamento.Controls.Add(Me.txtCodigoAfastamento)
        Me.Afastamento.Controls.Add(Me.Label2)
        Me.Afastamento.Controls.Add(Me.GroupBox6)
        Me.Afastamento.Controls.Add(Me.Label16)
        Me.Afastamento.Controls.Add(Me.txtDias)
        Me.Afastamento.Controls.Add(Me.txtIdSefip)
        Me.Afastamento.Controls.Add(Me.txtCodigoSefip)
        Me.Afastamento.Controls.Add(Me.txtSefip)
        Me.Afastamento.Controls.Add(Me.chkBaseAdicionalNoturno)
        Me.Afastamento.Controls.Add(Me.Label5)
        Me.Afastamento.Controls.Add(Me.txtObservacao)
        Me.Afastamento.Controls.Add(Me.txtDataAfastamento)
        Me.Afastamento.Controls.Add(Me.Label9)
        Me.Afastamento.Controls.Add(Me.Label1)
        Me.Afastamento.Controls.Add(Me.txtDataProcessamento)
        Me.Afastamento.Controls.Add(Me.Label3)
        Me.Afastamento.Controls.Add(Me.Label40)
        Me.Afastamento.Controls.Add(Me.cmbMotivo)
        Me.Afastamento.Location = New System.Drawing.Point(4, 22)
        Me.Afastamento.Name = "Afastamento"
        Me.Afastamento.Padding = New System.Windows.Forms.Padding(3)
        Me.Afastamento.Size = New System.Drawing.Size(900, 228)
        Me.Afastamento.TabIndex = 2
        Me.Afastamento.Text = "Afastamento"
        Me.Afastamento.UseVisualStyleBackColor = True
        '
        'txtCodigoAfastamento
        '
        Me.txtCodigoAfastamento.AccessibleDescription = ""
        Me.txtCodigoAfastamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoAfastamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoAfastamento.Location = New System.Drawing.Point(68, 29)
        Me.txtCodigoAfastamento.Name = "txtCodigoAfastamento"
        Me.txtCodigoAfastamento.ReadOnly = True
        Me.txtCodigoAfastamento.Size = New System.Drawing.Size(52, 20)
        Me.txtCodigoAfastamento.TabIndex = 83
        Me.txtCodigoAfastamento.TabStop = False
        Me.txtCodigoAfastamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 84
        Me.Label2.Text = "Código:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtDataRetorno)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.chkEncerrar)
        Me.GroupBox6.Controls.Add(Me.txtDataUltimoDiaAfastamento)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Location = New System.Drawing.Point(638, 68)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(247, 77)
        Me.GroupBox6.TabIndex = 82
        Me.GroupBox6.TabStop = False
        '
        'txtDataRetorno
        '
        Me.txtDataRetorno.AccessibleDescription = ""
        Me.txtDataRetorno.Enabled = False
        Me.txtDataRetorno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataRetorno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataRetorno.Location = New System.Drawing.Point(139, 47)
        Me.txtDataRetorno.Name = "txtDataRetorno"
        Me.txtDataRetorno.Size = New System.Drawing.Size(85, 20)
        Me.txtDataRetorno.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(88, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Retorno:"
        '
        'chkEncerrar
        '
        Me.chkEncerrar.AutoSize = True
        Me.chkEncerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEncerrar.Location = New System.Drawing.Point(6, 0)
        Me.chkEncerrar.Name = "chkEncerrar"
        Me.chkEncerrar.Size = New System.Drawing.Size(66, 17)
        Me.chkEncerrar.TabIndex = 15
        Me.chkEncerrar.Text = "Encerrar"
        Me.chkEncerrar.UseVisualStyleBackColor = True
        '
        'txtDataUltimoDiaAfastamento
        '
        Me.txtDataUltimoDiaAfastamento.AccessibleDescription = ""
        Me.txtDataUltimoDiaAfastamento.Enabled = False
        Me.txtDataUltimoDiaAfastamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataUltimoDiaAfastamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataUltimoDiaAfastamento.Location = New System.Drawing.Point(139, 18)
        Me.txtDataUltimoDiaAfastamento.Name = "txtDataUltimoDiaAfastamento"
        Me.txtDataUltimoDiaAfastamento.Size = New System.Drawing.Size(85, 20)
        Me.txtDataUltimoDiaAfastamento.TabIndex = 16
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(14, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(120, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Ultimo Dia Afastamento:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(125, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 13)
        Me.Label16.TabIndex = 81
        Me.Label16.Text = "Dias:"
        '
        'txtDias
        '
        Me.txtDias.AccessibleDescription = "Código Evento"
        Me.txtDias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDias.Location = New System.Drawing.Point(159, 30)
        Me.txtDias.MaxLength = 2
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(33, 20)
        Me.txtDias.TabIndex = 6
        Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIdSefip
        '
        Me.txtIdSefip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdSefip.Location = New System.Drawing.Point(572, 92)
        Me.txtIdSefip.Name = "txtIdSefip"
        Me.txtIdSefip.ReadOnly = True
        Me.txtIdSefip.Size = New System.Drawing.Size(50, 20)
        Me.txtIdSefip.TabIndex = 12
        Me.txtIdSefip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtIdSefip.Visible = False
        '
        'txtCodigoSefip
        '
        Me.txtCodigoSefip.AccessibleDescription = ""
        Me.txtCodigoSefip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoSefip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoSefip.Location = New System.Drawing.Point(67, 92)
        Me.txtCodigoSefip.Name = "txtCodigoSefip"
        Me.txtCodigoSefip.ReadOnly = True
        Me.txtCodigoSefip.Size = New System.Drawing.Size(52, 20)
        Me.txtCodigoSefip.TabIndex = 10
        Me.txtCodigoSefip.TabStop = False
        '
        'txtSefip
        '
        Me.txtSefip.AccessibleDescription = ""
        Me.txtSefip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSefip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSefip.Location = New System.Drawing.Point(125, 92)
        Me.txtSefip.Name = "txtSefip"
        Me.txtSefip.ReadOnly = True
        Me.txtSefip.Size = New System.Drawing.Size(441, 20)
        Me.txtSefip.TabIndex = 11
        Me.txtSefip.TabStop = False
        '
        'Acidente
        '
        Me.Acidente.Controls.Add(Me.txtAgente)
        Me.Acidente.Controls.Add(Me.btLimpaAgente)
        Me.Acidente.Controls.Add(Me.btPesqAgente)
        Me.Acidente.Controls.Add(Me.txtIdAgente)
        Me.Acidente.Controls.Add(Me.Label28)
        Me.Acidente.Controls.Add(Me.txtGeradora)
        Me.Acidente.Controls.Add(Me.btLimpaGeradora)
        Me.Acidente.Controls.Add(Me.btPesqGeradora)
        Me.Acidente.Controls.Add(Me.txtIdGeradora)
        Me.Acidente.Controls.Add(Me.Label27)
        Me.Acidente.Controls.Add(Me.cboParteAtiginda)
        Me.Acidente.Controls.Add(Me.Label26)
        Me.Acidente.Controls.Add(Me.txtParteAtingida)
        Me.Acidente.Controls.Add(Me.btLimparParteAtingida)
        Me.Acidente.Controls.Add(Me.btPesqParteAtingida)
        Me.Acidente.Controls.Add(Me.txtIdParteAtingida)
        Me.Acidente.Controls.Add(Me.Label50)
        Me.Acidente.Controls.Add(Me.cmbTipoLocalAcidente)
        Me.Acidente.Controls.Add(Me.Label25)
        Me.Acidente.Controls.Add(Me.cboIniciativaCAT)
        Me.Acidente.Controls.Add(Me.Label24)
        Me.Acidente.Controls.Add(Me.chkComunicadoPolicia)
        Me.Acidente.Controls.Add(Me.txtDataObito)
        Me.Acidente.Controls.Add(Me.Label23)
        Me.Acidente.Controls.Add(Me.cmbTipoCAT)
        Me.Acidente.Controls.Add(Me.Label22)
        Me.Acidente.Controls.Add(Me.txtHoraAntesAcidente)
        Me.Acidente.Controls.Add(Me.Label21)
        Me.Acidente.Controls.Add(Me.txtHoraAcidente)
        Me.Acidente.Controls.Add(Me.Label38)
        Me.Acidente.Controls.Add(Me.cmbTipoAcidente)
        Me.Acidente.Controls.Add(Me.Label19)
        Me.Acidente.Controls.Add(Me.Label18)
        Me.Acidente.Controls.Add(Me.txtDataAcidente)
        Me.Acidente.Controls.Add(Me.cmbAcidente)
        Me.Acidente.Controls.Add(Me.Label14)
        Me.Acidente.Location = New System.Drawing.Point(4, 22)
        Me.Acidente.Name = "Acidente"
        Me.Acidente.Padding = New System.Windows.Forms.Padding(3)
        Me.Acidente.Size = New System.Drawing.Size(900, 228)
        Me.Acidente.TabIndex = 0
        Me.Acidente.Text = "Acidente"
        Me.Acidente.UseVisualStyleBackColor = True
        '
        'txtAgente
        '
        Me.txtAgente.AccessibleDescription = "Descrição CBO"
        Me.txtAgente.Enabled = False
        Me.txtAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgente.Location = New System.Drawing.Point(292, 196)
        Me.txtAgente.Name = "txtAgente"
        Me.txtAgente.ReadOnly = True
        Me.txtAgente.Size = New System.Drawing.Size(587, 20)
        Me.txtAgente.TabIndex = 27
        Me.txtAgente.TabStop = False
        '
        'btLimpaAgente
        '
        Me.btLimpaAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpaAgente.Image = My.Resources.Resources.remove1
        Me.btLimpaAgente.Location = New System.Drawing.Point(262, 194)
        Me.btLimpaAgente.Name = "btLimpaAgente"
        Me.btLimpaAgente.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaAgente.TabIndex = 26
        Me.btLimpaAgente.UseVisualStyleBackColor = True
        '
        'btPesqAgente
        '
        Me.btPesqAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqAgente.Image = My.Resources.Resources.search1
        Me.btPesqAgente.Location = New System.Drawing.Point(238, 194)
        Me.btPesqAgente.Name = "btPesqAgente"
        Me.btPesqAgente.Size = New System.Drawing.Size(24, 24)
        Me.btPesqAgente.TabIndex = 25
        Me.btPesqAgente.UseVisualStyleBackColor = True
        '
        'txtIdAgente
        '
        Me.txtIdAgente.AccessibleDescription = "Código CBO"
        Me.txtIdAgente.Enabled = False
        Me.txtIdAgente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdAgente.Location = New System.Drawing.Point(168, 196)
        Me.txtIdAgente.Name = "txtIdAgente"
        Me.txtIdAgente.Size = New System.Drawing.Size(64, 20)
        Me.txtIdAgente.TabIndex = 24
        Me.txtIdAgente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(17, 200)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(150, 13)
        Me.Label28.TabIndex = 166
        Me.Label28.Text = "Agente causador do acidente:"
        '
        'txtGeradora
        '
        Me.txtGeradora.AccessibleDescription = "Descrição CBO"
        Me.txtGeradora.Enabled = False
        Me.txtGeradora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeradora.Location = New System.Drawing.Point(255, 170)
        Me.txtGeradora.Name = "txtGeradora"
        Me.txtGeradora.ReadOnly = True
        Me.txtGeradora.Size = New System.Drawing.Size(624, 20)
        Me.txtGeradora.TabIndex = 23
        Me.txtGeradora.TabStop = False
        '
        'btLimpaGeradora
        '
        Me.btLimpaGeradora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpaGeradora.Image = My.Resources.Resources.remove1
        Me.btLimpaGeradora.Location = New System.Drawing.Point(225, 168)
        Me.btLimpaGeradora.Name = "btLimpaGeradora"
        Me.btLimpaGeradora.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaGeradora.TabIndex = 22
        Me.btLimpaGeradora.UseVisualStyleBackColor = True
        '
        'btPesqGeradora
        '
        Me.btPesqGeradora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqGeradora.Image = My.Resources.Resources.search1
        Me.btPesqGeradora.Location = New System.Drawing.Point(201, 168)
        Me.btPesqGeradora.Name = "btPesqGeradora"
        Me.btPesqGeradora.Size = New System.Drawing.Size(24, 24)
        Me.btPesqGeradora.TabIndex = 21
        Me.btPesqGeradora.UseVisualStyleBackColor = True
        '
        'txtIdGeradora
        '
        Me.txtIdGeradora.AccessibleDescription = "Código CBO"
        Me.txtIdGeradora.Enabled = False
        Me.txtIdGeradora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdGeradora.Location = New System.Drawing.Point(131, 170)
        Me.txtIdGeradora.Name = "txtIdGeradora"
        Me.txtIdGeradora.Size = New System.Drawing.Size(64, 20)
        Me.txtIdGeradora.TabIndex = 20
        Me.txtIdGeradora.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(17, 174)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(113, 13)
        Me.Label27.TabIndex = 161
        Me.Label27.Text = "Geradora do acidente:"
        '
        'cboParteAtiginda
        '
        Me.cboParteAtiginda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParteAtiginda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParteAtiginda.FormattingEnabled = True
        Me.cboParteAtiginda.Location = New System.Drawing.Point(206, 142)
        Me.cboParteAtiginda.Name = "cboParteAtiginda"
        Me.cboParteAtiginda.Size = New System.Drawing.Size(300, 21)
        Me.cboParteAtiginda.TabIndex = 18
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(17, 146)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(183, 13)
        Me.Label26.TabIndex = 160
        Me.Label26.Text = "Lateralidade da(s) parte(s) atingida(s):"
        '
        'txtParteAtingida
        '
        Me.txtParteAtingida.AccessibleDescription = "Descrição CBO"
        Me.txtParteAtingida.Enabled = False
        Me.txtParteAtingida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParteAtingida.Location = New System.Drawing.Point(219, 112)
        Me.txtParteAtingida.Name = "txtParteAtingida"
        Me.txtParteAtingida.ReadOnly = True
        Me.txtParteAtingida.Size = New System.Drawing.Size(660, 20)
        Me.txtParteAtingida.TabIndex = 17
        Me.txtParteAtingida.TabStop = False
        '
        'btLimparParteAtingida
        '
        Me.btLimparParteAtingida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparParteAtingida.Image = My.Resources.Resources.remove1
        Me.btLimparParteAtingida.Location = New System.Drawing.Point(189, 110)
        Me.btLimparParteAtingida.Name = "btLimparParteAtingida"
        Me.btLimparParteAtingida.Size = New System.Drawing.Size(24, 24)
        Me.btLimparParteAtingida.TabIndex = 16
        Me.btLimparParteAtingida.UseVisualStyleBackColor = True
        '
        'btPesqParteAtingida
        '
        Me.btPesqParteAtingida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqParteAtingida.Image = My.Resources.Resources.search1
        Me.btPesqParteAtingida.Location = New System.Drawing.Point(165, 110)
        Me.btPesqParteAtingida.Name = "btPesqParteAtingida"
        Me.btPesqParteAtingida.Size = New System.Drawing.Size(24, 24)
        Me.btPesqParteAtingida.TabIndex = 15
        Me.btPesqParteAtingida.UseVisualStyleBackColor = True
        '
        'txtIdParteAtingida
        '
        Me.txtIdParteAtingida.AccessibleDescription = "Código CBO"
        Me.txtIdParteAtingida.Enabled = False
        Me.txtIdParteAtingida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdParteAtingida.Location = New System.Drawing.Point(95, 112)
        Me.txtIdParteAtingida.Name = "txtIdParteAtingida"
        Me.txtIdParteAtingida.Size = New System.Drawing.Size(64, 20)
        Me.txtIdParteAtingida.TabIndex = 14
        Me.txtIdParteAtingida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(17, 116)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(75, 13)
        Me.Label50.TabIndex = 154
        Me.Label50.Text = "Parte atingida:"
        '
        'cmbTipoLocalAcidente
        '
        Me.cmbTipoLocalAcidente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoLocalAcidente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoLocalAcidente.FormattingEnabled = True
        Me.cmbTipoLocalAcidente.Location = New System.Drawing.Point(450, 79)
        Me.cmbTipoLocalAcidente.Name = "cmbTipoLocalAcidente"
        Me.cmbTipoLocalAcidente.Size = New System.Drawing.Size(300, 21)
        Me.cmbTipoLocalAcidente.TabIndex = 13
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(318, 83)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(130, 13)
        Me.Label25.TabIndex = 153
        Me.Label25.Text = "Tipo de local do acidente:"
        '
        'cboIniciativaCAT
        '
        Me.cboIniciativaCAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIniciativaCAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIniciativaCAT.FormattingEnabled = True
        Me.cboIniciativaCAT.Location = New System.Drawing.Point(372, 48)
        Me.cboIniciativaCAT.Name = "cboIniciativaCAT"
        Me.cboIniciativaCAT.Size = New System.Drawing.Size(234, 21)
        Me.cboIniciativaCAT.TabIndex = 10
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(275, 52)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(91, 13)
        Me.Label24.TabIndex = 151
        Me.Label24.Text = "Iniciativa da CAT:"
        '
        'chkComunicadoPolicia
        '
        Me.chkComunicadoPolicia.AutoSize = True
        Me.chkComunicadoPolicia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkComunicadoPolicia.Location = New System.Drawing.Point(627, 50)
        Me.chkComunicadoPolicia.Name = "chkComunicadoPolicia"
        Me.chkComunicadoPolicia.Size = New System.Drawing.Size(228, 17)
        Me.chkComunicadoPolicia.TabIndex = 11
        Me.chkComunicadoPolicia.Text = "Houve comunicação à autoridade policial?"
        Me.chkComunicadoPolicia.UseVisualStyleBackColor = True
        '
        'txtDataObito
        '
        Me.txtDataObito.Checked = False
        Me.txtDataObito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataObito.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataObito.Location = New System.Drawing.Point(674, 19)
        Me.txtDataObito.Name = "txtDataObito"
        Me.txtDataObito.ShowCheckBox = True
        Me.txtDataObito.Size = New System.Drawing.Size(112, 20)
        Me.txtDataObito.TabIndex = 8
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(597, 23)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 13)
        Me.Label23.TabIndex = 147
        Me.Label23.Text = "Houve óbito?"
        '
        'cmbTipoCAT
        '
        Me.cmbTipoCAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoCAT.FormattingEnabled = True
        Me.cmbTipoCAT.Location = New System.Drawing.Point(90, 48)
        Me.cmbTipoCAT.Name = "cmbTipoCAT"
        Me.cmbTipoCAT.Size = New System.Drawing.Size(166, 21)
        Me.cmbTipoCAT.TabIndex = 9
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(13, 52)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 13)
        Me.Label22.TabIndex = 146
        Me.Label22.Text = "Tipo de CAT:"
        '
        'txtHoraAntesAcidente
        '
        Me.txtHoraAntesAcidente.Location = New System.Drawing.Point(521, 19)
        Me.txtHoraAntesAcidente.Mask = "00:00"
        Me.txtHoraAntesAcidente.Name = "txtHoraAntesAcidente"
        Me.txtHoraAntesAcidente.Size = New System.Drawing.Size(59, 20)
        Me.txtHoraAntesAcidente.TabIndex = 7
        Me.txtHoraAntesAcidente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHoraAntesAcidente.ValidatingType = GetType(Date)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(263, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(252, 13)
        Me.Label21.TabIndex = 144
        Me.Label21.Text = "Horas trabalhadas antes da ocorrência do acidente:"
        '
        'txtHoraAcidente
        '
        Me.txtHoraAcidente.Location = New System.Drawing.Point(189, 19)
        Me.txtHoraAcidente.Mask = "00:00"
        Me.txtHoraAcidente.Name = "txtHoraAcidente"
        Me.txtHoraAcidente.Size = New System.Drawing.Size(59, 20)
        Me.txtHoraAcidente.TabIndex = 6
        Me.txtHoraAcidente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHoraAcidente.ValidatingType = GetType(Date)
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(152, 23)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(33, 13)
        Me.Label38.TabIndex = 142
        Me.Label38.Text = "Hora:"
        '
        'cmbTipoAcidente
        '
        Me.cmbTipoAcidente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAcidente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoAcidente.FormattingEnabled = True
        Me.cmbTipoAcidente.Location = New System.Drawing.Point(165, 79)
        Me.cmbTipoAcidente.Name = "cmbTipoAcidente"
        Me.cmbTipoAcidente.Size = New System.Drawing.Size(142, 21)
        Me.cmbTipoAcidente.TabIndex = 12
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(13, 83)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(146, 13)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "Tipo de acidente de trabalho:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 13)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Data:"
        '
        'txtDataAcidente
        '
        Me.txtDataAcidente.AccessibleDescription = ""
        Me.txtDataAcidente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAcidente.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataAcidente.Location = New System.Drawing.Point(48, 19)
        Me.txtDataAcidente.Name = "txtDataAcidente"
        Me.txtDataAcidente.Size = New System.Drawing.Size(85, 20)
        Me.txtDataAcidente.TabIndex = 5
        '
        'Atestado
        '
        Me.Atestado.Controls.Add(Me.txtIdCid)
        Me.Atestado.Controls.Add(Me.txtDescrCid)
        Me.Atestado.Controls.Add(Me.btLimpaCID)
        Me.Atestado.Controls.Add(Me.btPesqCID)
        Me.Atestado.Controls.Add(Me.txtCodCid)
        Me.Atestado.Controls.Add(Me.cmbEstado)
        Me.Atestado.Controls.Add(Me.Label12)
        Me.Atestado.Controls.Add(Me.Label10)
        Me.Atestado.Controls.Add(Me.Label7)
        Me.Atestado.Controls.Add(Me.Label11)
        Me.Atestado.Controls.Add(Me.txtCrm)
        Me.Atestado.Controls.Add(Me.txtMedico)
        Me.Atestado.Controls.Add(Me.Label8)
        Me.Atestado.Controls.Add(Me.cmbProfissional)
        Me.Atestado.Location = New System.Drawing.Point(4, 22)
        Me.Atestado.Name = "Atestado"
        Me.Atestado.Padding = New System.Windows.Forms.Padding(3)
        Me.Atestado.Size = New System.Drawing.Size(900, 228)
        Me.Atestado.TabIndex = 1
        Me.Atestado.Text = "Atestado"
        Me.Atestado.UseVisualStyleBackColor = True
        '
        'txtIdCid
        '
        Me.txtIdCid.AccessibleDescription = "Descrição CID"
        Me.txtIdCid.Enabled = False
        Me.txtIdCid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdCid.Location = New System.Drawing.Point(664, 104)
        Me.txtIdCid.Name = "txtIdCid"
        Me.txtIdCid.ReadOnly = True
        Me.txtIdCid.Size = New System.Drawing.Size(98, 20)
        Me.txtIdCid.TabIndex = 44
        Me.txtIdCid.TabStop = False
        Me.txtIdCid.Visible = False
        '
        'txtDescrCid
        '
        Me.txtDescrCid.AccessibleDescription = "Descrição CID"
        Me.txtDescrCid.Enabled = False
        Me.txtDescrCid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrCid.Location = New System.Drawing.Point(188, 20)
        Me.txtDescrCid.Name = "txtDescrCid"
        Me.txtDescrCid.ReadOnly = True
        Me.txtDescrCid.Size = New System.Drawing.Size(624, 20)
        Me.txtDescrCid.TabIndex = 43
        Me.txtDescrCid.TabStop = False
        '
        'btLimpaCID
        '
        Me.btLimpaCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpaCID.Image = My.Resources.Resources.remove1
        Me.btLimpaCID.Location = New System.Drawing.Point(158, 18)
        Me.btLimpaCID.Name = "btLimpaCID"
        Me.btLimpaCID.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaCID.TabIndex = 42
        Me.btLimpaCID.UseVisualStyleBackColor = True
        '
        'btPesqCID
        '
        Me.btPesqCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqCID.Image = My.Resources.Resources.search1
        Me.btPesqCID.Location = New System.Drawing.Point(134, 18)
        Me.btPesqCID.Name = "btPesqCID"
        Me.btPesqCID.Size = New System.Drawing.Size(24, 24)
        Me.btPesqCID.TabIndex = 41
        Me.btPesqCID.UseVisualStyleBackColor = True
        '
        'txtCodCid
        '
        Me.txtCodCid.AccessibleDescription = "Código CID"
        Me.txtCodCid.Enabled = False
        Me.txtCodCid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodCid.Location = New System.Drawing.Point(64, 20)
        Me.txtCodCid.Name = "txtCodCid"
        Me.txtCodCid.Size = New System.Drawing.Size(64, 20)
        Me.txtCodCid.TabIndex = 40
        Me.txtCodCid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Estabilidade
        '
        Me.Estabilidade.Controls.Add(Me.txtDataFim)
        Me.Estabilidade.Controls.Add(Me.Label17)
        Me.Estabilidade.Controls.Add(Me.txtDataInicio)
        Me.Estabilidade.Controls.Add(Me.Label6)
        Me.Estabilidade.Controls.Add(Me.Label13)
        Me.Estabilidade.Controls.Add(Me.cmbTipo)
        Me.Estabilidade.Location = New System.Drawing.Point(4, 22)
        Me.Estabilidade.Name = "Estabilidade"
        Me.Estabilidade.Padding = New System.Windows.Forms.Padding(3)
        Me.Estabilidade.Size = New System.Drawing.Size(900, 228)
        Me.Estabilidade.TabIndex = 3
        Me.Estabilidade.Text = "Estabilidade"
        Me.Estabilidade.UseVisualStyleBackColor = True
        '
        'FrmAfastamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 551)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAfastamento"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Afastamento"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Afastamento.ResumeLayout(False)
        Me.Afastamento.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Acidente.ResumeLayout(False)
        Me.Acidente.PerformLayout()
        Me.Atestado.ResumeLayout(False)
        Me.Atestado.PerformLayout()
        Me.Estabilidade.ResumeLayout(False)
        Me.Estabilidade.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btLimparColaborador As System.Windows.Forms.Button
    Friend WithEvents txtCodigoColaborador As System.Windows.Forms.TextBox
    Friend WithEvents btPesqColaborador As System.Windows.Forms.Button
    Friend WithEvents txtDataProcessamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDataAfastamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbMotivo As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtObservacao As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkBaseAdicionalNoturno As System.Windows.Forms.CheckBox
    Friend WithEvents cmbEstado As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCrm As System.Windows.Forms.TextBox
    Friend WithEvents txtMedico As System.Windows.Forms.TextBox
    Friend WithEvents cmbProfissional As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbAcidente As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDataFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDataInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Acidente As System.Windows.Forms.TabPage
    Friend WithEvents Atestado As System.Windows.Forms.TabPage
    Friend WithEvents Afastamento As System.Windows.Forms.TabPage
    Friend WithEvents Estabilidade As System.Windows.Forms.TabPage
    Friend WithEvents cmbTipoAcidente As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDataAcidente As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtHoraAcidente As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoCAT As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtHoraAntesAcidente As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDataObito As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chkComunicadoPolicia As System.Windows.Forms.CheckBox
    Friend WithEvents cboIniciativaCAT As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoLocalAcidente As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtParteAtingida As System.Windows.Forms.TextBox
    Friend WithEvents btLimparParteAtingida As System.Windows.Forms.Button
    Friend WithEvents btPesqParteAtingida As System.Windows.Forms.Button
    Friend WithEvents txtIdParteAtingida As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents cboParteAtiginda As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtAgente As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaAgente As System.Windows.Forms.Button
    Friend WithEvents btPesqAgente As System.Windows.Forms.Button
    Friend WithEvents txtIdAgente As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtGeradora As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaGeradora As System.Windows.Forms.Button
    Friend WithEvents btPesqGeradora As System.Windows.Forms.Button
    Friend WithEvents txtIdGeradora As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents rbAutonomo As System.Windows.Forms.RadioButton
    Friend WithEvents rbColaborador As System.Windows.Forms.RadioButton
    Friend WithEvents txtIdSefip As System.Windows.Forms.TextBox
    Friend WithEvents txtCodigoSefip As System.Windows.Forms.TextBox
    Friend WithEvents txtSefip As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDataRetorno As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkEncerrar As System.Windows.Forms.CheckBox
    Friend WithEvents txtDataUltimoDiaAfastamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    Friend WithEvents Dias As System.Windows.Forms.ColumnHeader
    Friend WithEvents btEfetivar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtCodigoAfastamento As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescrCid As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaCID As System.Windows.Forms.Button
    Friend WithEvents btPesqCID As System.Windows.Forms.Button
    Friend WithEvents txtCodCid As System.Windows.Forms.TextBox
    Friend WithEvents txtIdCid As System.Windows.Forms.TextBox

End Class
