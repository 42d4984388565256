<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitoramentoSaude
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.btAdicionar = New System.Windows.Forms.ToolStripButton()
        Me.btExcluir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btLimparColaborador = New System.Windows.Forms.Button()
        Me.txtCodigoColaborador = New System.Windows.Forms.TextBox()
        Me.btPesqColaborador = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtExameOcupacional = New System.Windows.Forms.TextBox()
        Me.btLimparExameOcupacional = New System.Windows.Forms.Button()
        Me.btPesqExameOcupacional = New System.Windows.Forms.Button()
        Me.txtIdExameOcupacional = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDataASO = New System.Windows.Forms.DateTimePicker()
        Me.cmbResultadoASO = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDataExame = New System.Windows.Forms.DateTimePicker()
        Me.txtProcedimento = New System.Windows.Forms.TextBox()
        Me.btLimpaProcedimento = New System.Windows.Forms.Button()
        Me.btPesqProcedimento = New System.Windows.Forms.Button()
        Me.txtIdProcedimento = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me.cmbOrdemExame = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbIndicacaoResultado = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lv = New System.Windows.Forms.ListView()
        Me.codigo = New System.Windows.Forms.ColumnHeader()
        Me.dataASO = New System.Windows.Forms.ColumnHeader()
        Me.resultadoASO = New System.Windows.Forms.ColumnHeader()
        Me.dataExame = New System.Windows.Forms.ColumnHeader()
        Me.medico = New System.Windows.Forms.ColumnHeader()
        Me.txtMedico = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCRM = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.cboEstado = New System.Windows.Forms.ComboBox()
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtproximoExame = New System.Windows.Forms.DateTimePicker()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btAdicionar, Me.btExcluir, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(785, 54)
        Me.tsMenuPrincipal.TabIndex = 31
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
        'btAdicionar
        '
        Me.btAdicionar.Image = My.Resources.Resources.accept
        Me.btAdicionar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btAdicionar.Name = "btAdicionar"
        Me.btAdicionar.Size = New System.Drawing.Size(42, 51)
        Me.btAdicionar.Text = "&Salvar"
        Me.btAdicionar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAdicionar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.GroupBox3.Controls.Add(Me.txtNome)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.btLimparColaborador)
        Me.GroupBox3.Controls.Add(Me.txtCodigoColaborador)
        Me.GroupBox3.Controls.Add(Me.btPesqColaborador)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(757, 55)
        Me.GroupBox3.TabIndex = 32
        Me.GroupBox3.TabStop = False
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
        Me.txtNome.TabIndex = 6
        Me.txtNome.TabStop = False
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
        Me.btLimparColaborador.TabIndex = 5
        Me.btLimparColaborador.UseVisualStyleBackColor = True
        '
        'txtCodigoColaborador
        '
        Me.txtCodigoColaborador.AccessibleDescription = "Código Evento"
        Me.txtCodigoColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoColaborador.Location = New System.Drawing.Point(62, 24)
        Me.txtCodigoColaborador.Name = "txtCodigoColaborador"
        Me.txtCodigoColaborador.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoColaborador.TabIndex = 3
        Me.txtCodigoColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesqColaborador
        '
        Me.btPesqColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqColaborador.Image = My.Resources.Resources.search1
        Me.btPesqColaborador.Location = New System.Drawing.Point(118, 22)
        Me.btPesqColaborador.Name = "btPesqColaborador"
        Me.btPesqColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btPesqColaborador.TabIndex = 4
        Me.btPesqColaborador.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(19, 140)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(129, 13)
        Me.Label40.TabIndex = 34
        Me.Label40.Text = "Tipo Exame Ocupacional:"
        '
        'txtExameOcupacional
        '
        Me.txtExameOcupacional.AccessibleDescription = "Descrição CBO"
        Me.txtExameOcupacional.Enabled = False
        Me.txtExameOcupacional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExameOcupacional.Location = New System.Drawing.Point(253, 137)
        Me.txtExameOcupacional.Name = "txtExameOcupacional"
        Me.txtExameOcupacional.ReadOnly = True
        Me.txtExameOcupacional.Size = New System.Drawing.Size(510, 20)
        Me.txtExameOcupacional.TabIndex = 10
        Me.txtExameOcupacional.TabStop = False
        '
        'btLimparExameOcupacional
        '
        Me.btLimparExameOcupacional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparExameOcupacional.Image = My.Resources.Resources.remove1
        Me.btLimparExameOcupacional.Location = New System.Drawing.Point(223, 135)
        Me.btLimparExameOcupacional.Name = "btLimparExameOcupacional"
        Me.btLimparExameOcupacional.Size = New System.Drawing.Size(24, 24)
        Me.btLimparExameOcupacional.TabIndex = 9
        Me.btLimparExameOcupacional.UseVisualStyleBackColor = True
        '
        'btPesqExameOcupacional
        '
        Me.btPesqExameOcupacional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqExameOcupacional.Image = My.Resources.Resources.search1
        Me.btPesqExameOcupacional.Location = New System.Drawing.Point(199, 135)
        Me.btPesqExameOcupacional.Name = "btPesqExameOcupacional"
        Me.btPesqExameOcupacional.Size = New System.Drawing.Size(24, 24)
        Me.btPesqExameOcupacional.TabIndex = 8
        Me.btPesqExameOcupacional.UseVisualStyleBackColor = True
        '
        'txtIdExameOcupacional
        '
        Me.txtIdExameOcupacional.AccessibleDescription = "Código CBO"
        Me.txtIdExameOcupacional.Enabled = False
        Me.txtIdExameOcupacional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdExameOcupacional.Location = New System.Drawing.Point(152, 137)
        Me.txtIdExameOcupacional.Name = "txtIdExameOcupacional"
        Me.txtIdExameOcupacional.Size = New System.Drawing.Size(40, 20)
        Me.txtIdExameOcupacional.TabIndex = 7
        Me.txtIdExameOcupacional.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(20, 174)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 13)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Data Emissão ASO:"
        '
        'txtDataASO
        '
        Me.txtDataASO.AccessibleDescription = ""
        Me.txtDataASO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataASO.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataASO.Location = New System.Drawing.Point(126, 170)
        Me.txtDataASO.Name = "txtDataASO"
        Me.txtDataASO.Size = New System.Drawing.Size(85, 20)
        Me.txtDataASO.TabIndex = 11
        '
        'cmbResultadoASO
        '
        Me.cmbResultadoASO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResultadoASO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbResultadoASO.FormattingEnabled = True
        Me.cmbResultadoASO.Location = New System.Drawing.Point(325, 170)
        Me.cmbResultadoASO.Name = "cmbResultadoASO"
        Me.cmbResultadoASO.Size = New System.Drawing.Size(166, 21)
        Me.cmbResultadoASO.TabIndex = 12
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(236, 174)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 13)
        Me.Label22.TabIndex = 148
        Me.Label22.Text = "Resultado ASO:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(554, 174)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 150
        Me.Label1.Text = "Data Exame:"
        '
        'txtDataExame
        '
        Me.txtDataExame.AccessibleDescription = ""
        Me.txtDataExame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataExame.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDataExame.Location = New System.Drawing.Point(628, 170)
        Me.txtDataExame.Name = "txtDataExame"
        Me.txtDataExame.Size = New System.Drawing.Size(85, 20)
        Me.txtDataExame.TabIndex = 13
        '
        'txtProcedimento
        '
        Me.txtProcedimento.AccessibleDescription = "Descrição CBO"
        Me.txtProcedimento.Enabled = False
        Me.txtProcedimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcedimento.Location = New System.Drawing.Point(271, 201)
        Me.txtProcedimento.Name = "txtProcedimento"
        Me.txtProcedimento.ReadOnly = True
        Me.txtProcedimento.Size = New System.Drawing.Size(492, 20)
        Me.txtProcedimento.TabIndex = 17
        Me.txtProcedimento.TabStop = False
        '
        'btLimpaProcedimento
        '
        Me.btLimpaProcedimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpaProcedimento.Image = My.Resources.Resources.remove1
        Me.btLimpaProcedimento.Location = New System.Drawing.Point(241, 199)
        Me.btLimpaProcedimento.Name = "btLimpaProcedimento"
        Me.btLimpaProcedimento.Size = New System.Drawing.Size(24, 24)
        Me.btLimpaProcedimento.TabIndex = 16
        Me.btLimpaProcedimento.UseVisualStyleBackColor = True
        '
        'btPesqProcedimento
        '
        Me.btPesqProcedimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqProcedimento.Image = My.Resources.Resources.search1
        Me.btPesqProcedimento.Location = New System.Drawing.Point(217, 199)
        Me.btPesqProcedimento.Name = "btPesqProcedimento"
        Me.btPesqProcedimento.Size = New System.Drawing.Size(24, 24)
        Me.btPesqProcedimento.TabIndex = 15
        Me.btPesqProcedimento.UseVisualStyleBackColor = True
        '
        'txtIdProcedimento
        '
        Me.txtIdProcedimento.AccessibleDescription = "Código CBO"
        Me.txtIdProcedimento.Enabled = False
        Me.txtIdProcedimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdProcedimento.Location = New System.Drawing.Point(145, 201)
        Me.txtIdProcedimento.Name = "txtIdProcedimento"
        Me.txtIdProcedimento.Size = New System.Drawing.Size(67, 20)
        Me.txtIdProcedimento.TabIndex = 14
        Me.txtIdProcedimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 205)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 13)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Procedimento Realizado:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(25, 237)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 156
        Me.Label3.Text = "Observação Exame:"
        '
        'txtObservacao
        '
        Me.txtObservacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.Location = New System.Drawing.Point(134, 234)
        Me.txtObservacao.MaxLength = 999
        Me.txtObservacao.Multiline = True
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(629, 49)
        Me.txtObservacao.TabIndex = 18
        '
        'cmbOrdemExame
        '
        Me.cmbOrdemExame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrdemExame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOrdemExame.FormattingEnabled = True
        Me.cmbOrdemExame.Location = New System.Drawing.Point(114, 293)
        Me.cmbOrdemExame.Name = "cmbOrdemExame"
        Me.cmbOrdemExame.Size = New System.Drawing.Size(166, 21)
        Me.cmbOrdemExame.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(25, 297)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 159
        Me.Label4.Text = "Ordem Exame:"
        '
        'cmbIndicacaoResultado
        '
        Me.cmbIndicacaoResultado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndicacaoResultado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIndicacaoResultado.FormattingEnabled = True
        Me.cmbIndicacaoResultado.Location = New System.Drawing.Point(400, 293)
        Me.cmbIndicacaoResultado.Name = "cmbIndicacaoResultado"
        Me.cmbIndicacaoResultado.Size = New System.Drawing.Size(166, 21)
        Me.cmbIndicacaoResultado.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(287, 297)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 161
        Me.Label5.Text = "Indicação Resultado:"
        '
        'lv
        '
        Me.lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo, Me.dataASO, Me.resultadoASO, Me.dataExame, Me.medico})
        Me.lv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv.FullRowSelect = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(12, 378)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(761, 161)
        Me.lv.TabIndex = 162
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'codigo
        '
        Me.codigo.Text = "Código"
        '
        'dataASO
        '
        Me.dataASO.Text = "Data ASO"
        Me.dataASO.Width = 110
        '
        'resultadoASO
        '
        Me.resultadoASO.Text = "Resultado ASO"
        Me.resultadoASO.Width = 150
        '
        'dataExame
        '
        Me.dataExame.Text = "Data Exame"
        Me.dataExame.Width = 110
        '
        'medico
        '
        Me.medico.Text = "Médico"
        Me.medico.Width = 300
        '
        'txtMedico
        '
        Me.txtMedico.AccessibleDescription = "Nome"
        Me.txtMedico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedico.Location = New System.Drawing.Point(74, 325)
        Me.txtMedico.MaxLength = 70
        Me.txtMedico.Name = "txtMedico"
        Me.txtMedico.Size = New System.Drawing.Size(377, 20)
        Me.txtMedico.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(25, 328)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 165
        Me.Label6.Text = "Médico:"
        '
        'txtCRM
        '
        Me.txtCRM.AccessibleDescription = "Nome"
        Me.txtCRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCRM.Location = New System.Drawing.Point(497, 325)
        Me.txtCRM.MaxLength = 8
        Me.txtCRM.Name = "txtCRM"
        Me.txtCRM.Size = New System.Drawing.Size(98, 20)
        Me.txtCRM.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(457, 328)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 167
        Me.Label7.Text = "CRM:"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(604, 328)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(43, 13)
        Me.Label60.TabIndex = 170
        Me.Label60.Text = "Estado:"
        '
        'cboEstado
        '
        Me.cboEstado.AccessibleDescription = "Estado"
        Me.cboEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEstado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEstado.FormattingEnabled = True
        Me.cboEstado.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboEstado.Location = New System.Drawing.Point(649, 324)
        Me.cboEstado.Name = "cboEstado"
        Me.cboEstado.Size = New System.Drawing.Size(66, 21)
        Me.cboEstado.TabIndex = 24
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(700, 12)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPrincipal.TabIndex = 171
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 362)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 172
        Me.Label8.Text = "HISTÓRICO"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(580, 297)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 174
        Me.Label9.Text = "Proximo Exame:"
        '
        'txtproximoExame
        '
        Me.txtproximoExame.AccessibleDescription = ""
        Me.txtproximoExame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtproximoExame.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtproximoExame.Location = New System.Drawing.Point(664, 293)
        Me.txtproximoExame.Name = "txtproximoExame"
        Me.txtproximoExame.Size = New System.Drawing.Size(85, 20)
        Me.txtproximoExame.TabIndex = 21
        '
        'frmMonitoramentoSaude
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 551)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtproximoExame)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.Label60)
        Me.Controls.Add(Me.cboEstado)
        Me.Controls.Add(Me.txtCRM)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMedico)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.cmbIndicacaoResultado)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbOrdemExame)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtObservacao)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtProcedimento)
        Me.Controls.Add(Me.btLimpaProcedimento)
        Me.Controls.Add(Me.btPesqProcedimento)
        Me.Controls.Add(Me.txtIdProcedimento)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDataExame)
        Me.Controls.Add(Me.cmbResultadoASO)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtDataASO)
        Me.Controls.Add(Me.txtExameOcupacional)
        Me.Controls.Add(Me.btLimparExameOcupacional)
        Me.Controls.Add(Me.btPesqExameOcupacional)
        Me.Controls.Add(Me.txtIdExameOcupacional)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMonitoramentoSaude"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monitoramento Saúde"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btLimparColaborador As System.Windows.Forms.Button
    Friend WithEvents txtCodigoColaborador As System.Windows.Forms.TextBox
    Friend WithEvents btPesqColaborador As System.Windows.Forms.Button
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtExameOcupacional As System.Windows.Forms.TextBox
    Friend WithEvents btLimparExameOcupacional As System.Windows.Forms.Button
    Friend WithEvents btPesqExameOcupacional As System.Windows.Forms.Button
    Friend WithEvents txtIdExameOcupacional As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDataASO As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbResultadoASO As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDataExame As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtProcedimento As System.Windows.Forms.TextBox
    Friend WithEvents btLimpaProcedimento As System.Windows.Forms.Button
    Friend WithEvents btPesqProcedimento As System.Windows.Forms.Button
    Friend WithEvents txtIdProcedimento As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtObservacao As System.Windows.Forms.TextBox
    Friend WithEvents cmbOrdemExame As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbIndicacaoResultado As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents dataASO As System.Windows.Forms.ColumnHeader
    Friend WithEvents resultadoASO As System.Windows.Forms.ColumnHeader
    Friend WithEvents dataExame As System.Windows.Forms.ColumnHeader
    Friend WithEvents medico As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtMedico As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCRM As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cboEstado As System.Windows.Forms.ComboBox
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents btAdicionar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtproximoExame As System.Windows.Forms.DateTimePicker
End Class
