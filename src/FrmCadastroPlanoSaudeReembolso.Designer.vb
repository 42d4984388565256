<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCadastroPlanoSaudeReembolso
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
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cboDependente = New System.Windows.Forms.ComboBox()
        Me.rbDependente = New System.Windows.Forms.RadioButton()
        Me.rbTitular = New System.Windows.Forms.RadioButton()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btLimparColaborador = New System.Windows.Forms.Button()
        Me.txtCodigoColaborador = New System.Windows.Forms.TextBox()
        Me.btPesqColaborador = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPlanoSaude = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btLimparPlanoSaude = New System.Windows.Forms.Button()
        Me.txtCodigoPlanoSaude = New System.Windows.Forms.TextBox()
        Me.btPesquisaPlanoSaude = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtNomeRazaoSocial = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCNPJ = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCPF = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbJuridica = New System.Windows.Forms.RadioButton()
        Me.rbFisica = New System.Windows.Forms.RadioButton()
        Me.txtData = New System.Windows.Forms.DateTimePicker()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(643, 54)
        Me.tsMenuPrincipal.TabIndex = 30
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btNovo
        '
        Me.btNovo.Image = Global.folha.NET.My.Resources.Resources.add
        Me.btNovo.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btNovo.Name = "btNovo"
        Me.btNovo.Size = New System.Drawing.Size(40, 51)
        Me.btNovo.Text = "&Novo"
        Me.btNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSalvar
        '
        Me.btSalvar.Image = Global.folha.NET.My.Resources.Resources.accept
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = Global.folha.NET.My.Resources.Resources.home
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.txtNome)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.btLimparColaborador)
        Me.GroupBox3.Controls.Add(Me.txtCodigoColaborador)
        Me.GroupBox3.Controls.Add(Me.btPesqColaborador)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 67)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(612, 123)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Colaborador"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboDependente)
        Me.GroupBox4.Controls.Add(Me.rbDependente)
        Me.GroupBox4.Controls.Add(Me.rbTitular)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 51)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(576, 55)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        '
        'cboDependente
        '
        Me.cboDependente.AccessibleDescription = ""
        Me.cboDependente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDependente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDependente.FormattingEnabled = True
        Me.cboDependente.Location = New System.Drawing.Point(12, 21)
        Me.cboDependente.Name = "cboDependente"
        Me.cboDependente.Size = New System.Drawing.Size(548, 21)
        Me.cboDependente.TabIndex = 39
        '
        'rbDependente
        '
        Me.rbDependente.AutoSize = True
        Me.rbDependente.Location = New System.Drawing.Point(72, -2)
        Me.rbDependente.Name = "rbDependente"
        Me.rbDependente.Size = New System.Drawing.Size(84, 17)
        Me.rbDependente.TabIndex = 38
        Me.rbDependente.Text = "Dependente"
        Me.rbDependente.UseVisualStyleBackColor = True
        '
        'rbTitular
        '
        Me.rbTitular.AutoSize = True
        Me.rbTitular.Checked = True
        Me.rbTitular.Location = New System.Drawing.Point(12, -2)
        Me.rbTitular.Name = "rbTitular"
        Me.rbTitular.Size = New System.Drawing.Size(54, 17)
        Me.rbTitular.TabIndex = 37
        Me.rbTitular.TabStop = True
        Me.rbTitular.Text = "Titular"
        Me.rbTitular.UseVisualStyleBackColor = True
        '
        'txtNome
        '
        Me.txtNome.AccessibleDescription = "Descrição CBO"
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(171, 23)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(435, 20)
        Me.txtNome.TabIndex = 4
        Me.txtNome.TabStop = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(13, 26)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Código:"
        '
        'btLimparColaborador
        '
        Me.btLimparColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparColaborador.Image = Global.folha.NET.My.Resources.Resources.remove1
        Me.btLimparColaborador.Location = New System.Drawing.Point(141, 21)
        Me.btLimparColaborador.Name = "btLimparColaborador"
        Me.btLimparColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btLimparColaborador.TabIndex = 3
        Me.btLimparColaborador.UseVisualStyleBackColor = True
        '
        'txtCodigoColaborador
        '
        Me.txtCodigoColaborador.AccessibleDescription = ""
        Me.txtCodigoColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoColaborador.Location = New System.Drawing.Point(62, 23)
        Me.txtCodigoColaborador.Name = "txtCodigoColaborador"
        Me.txtCodigoColaborador.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoColaborador.TabIndex = 1
        Me.txtCodigoColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesqColaborador
        '
        Me.btPesqColaborador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqColaborador.Image = Global.folha.NET.My.Resources.Resources.search1
        Me.btPesqColaborador.Location = New System.Drawing.Point(118, 21)
        Me.btPesqColaborador.Name = "btPesqColaborador"
        Me.btPesqColaborador.Size = New System.Drawing.Size(24, 24)
        Me.btPesqColaborador.TabIndex = 2
        Me.btPesqColaborador.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPlanoSaude)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btLimparPlanoSaude)
        Me.GroupBox1.Controls.Add(Me.txtCodigoPlanoSaude)
        Me.GroupBox1.Controls.Add(Me.btPesquisaPlanoSaude)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 196)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(612, 58)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plano de Saúde"
        '
        'txtPlanoSaude
        '
        Me.txtPlanoSaude.AccessibleDescription = "Descrição CBO"
        Me.txtPlanoSaude.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlanoSaude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlanoSaude.Location = New System.Drawing.Point(171, 23)
        Me.txtPlanoSaude.Name = "txtPlanoSaude"
        Me.txtPlanoSaude.ReadOnly = True
        Me.txtPlanoSaude.Size = New System.Drawing.Size(435, 20)
        Me.txtPlanoSaude.TabIndex = 4
        Me.txtPlanoSaude.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Código:"
        '
        'btLimparPlanoSaude
        '
        Me.btLimparPlanoSaude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparPlanoSaude.Image = Global.folha.NET.My.Resources.Resources.remove1
        Me.btLimparPlanoSaude.Location = New System.Drawing.Point(141, 21)
        Me.btLimparPlanoSaude.Name = "btLimparPlanoSaude"
        Me.btLimparPlanoSaude.Size = New System.Drawing.Size(24, 24)
        Me.btLimparPlanoSaude.TabIndex = 3
        Me.btLimparPlanoSaude.UseVisualStyleBackColor = True
        '
        'txtCodigoPlanoSaude
        '
        Me.txtCodigoPlanoSaude.AccessibleDescription = ""
        Me.txtCodigoPlanoSaude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoPlanoSaude.Location = New System.Drawing.Point(62, 23)
        Me.txtCodigoPlanoSaude.Name = "txtCodigoPlanoSaude"
        Me.txtCodigoPlanoSaude.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPlanoSaude.TabIndex = 1
        Me.txtCodigoPlanoSaude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesquisaPlanoSaude
        '
        Me.btPesquisaPlanoSaude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisaPlanoSaude.Image = Global.folha.NET.My.Resources.Resources.search1
        Me.btPesquisaPlanoSaude.Location = New System.Drawing.Point(118, 21)
        Me.btPesquisaPlanoSaude.Name = "btPesquisaPlanoSaude"
        Me.btPesquisaPlanoSaude.Size = New System.Drawing.Size(24, 24)
        Me.btPesquisaPlanoSaude.TabIndex = 2
        Me.btPesquisaPlanoSaude.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 260)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(612, 123)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Prestador de Serviço"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtValor)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.txtData)
        Me.GroupBox5.Controls.Add(Me.Label63)
        Me.GroupBox5.Controls.Add(Me.txtNomeRazaoSocial)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtCNPJ)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtCPF)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.rbJuridica)
        Me.GroupBox5.Controls.Add(Me.rbFisica)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(576, 93)
        Me.GroupBox5.TabIndex = 31
        Me.GroupBox5.TabStop = False
        '
        'txtNomeRazaoSocial
        '
        Me.txtNomeRazaoSocial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeRazaoSocial.Location = New System.Drawing.Point(124, 56)
        Me.txtNomeRazaoSocial.MaxLength = 150
        Me.txtNomeRazaoSocial.Name = "txtNomeRazaoSocial"
        Me.txtNomeRazaoSocial.Size = New System.Drawing.Size(424, 20)
        Me.txtNomeRazaoSocial.TabIndex = 44
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Nome/Razão Social:"
        '
        'txtCNPJ
        '
        Me.txtCNPJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ.Location = New System.Drawing.Point(54, 24)
        Me.txtCNPJ.Mask = "##.###.###/####-##"
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.Size = New System.Drawing.Size(120, 20)
        Me.txtCNPJ.TabIndex = 41
        Me.txtCNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCNPJ.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "CNPJ:"
        '
        'txtCPF
        '
        Me.txtCPF.AccessibleDescription = "CPF"
        Me.txtCPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPF.Location = New System.Drawing.Point(53, 24)
        Me.txtCPF.Mask = "###,###,###-##"
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Size = New System.Drawing.Size(100, 20)
        Me.txtCPF.TabIndex = 40
        Me.txtCPF.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "CPF:"
        '
        'rbJuridica
        '
        Me.rbJuridica.AutoSize = True
        Me.rbJuridica.Location = New System.Drawing.Point(72, -2)
        Me.rbJuridica.Name = "rbJuridica"
        Me.rbJuridica.Size = New System.Drawing.Size(61, 17)
        Me.rbJuridica.TabIndex = 38
        Me.rbJuridica.Text = "Juridica"
        Me.rbJuridica.UseVisualStyleBackColor = True
        '
        'rbFisica
        '
        Me.rbFisica.AutoSize = True
        Me.rbFisica.Checked = True
        Me.rbFisica.Location = New System.Drawing.Point(12, -2)
        Me.rbFisica.Name = "rbFisica"
        Me.rbFisica.Size = New System.Drawing.Size(52, 17)
        Me.rbFisica.TabIndex = 37
        Me.rbFisica.TabStop = True
        Me.rbFisica.Text = "Fisica"
        Me.rbFisica.UseVisualStyleBackColor = True
        '
        'txtData
        '
        Me.txtData.AccessibleDescription = "Data Reembolso"
        Me.txtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtData.Location = New System.Drawing.Point(249, 23)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(85, 20)
        Me.txtData.TabIndex = 45
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(212, 27)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(33, 13)
        Me.Label63.TabIndex = 46
        Me.Label63.Text = "Data:"
        '
        'txtValor
        '
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(448, 24)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(100, 20)
        Me.txtValor.TabIndex = 48
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(387, 27)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 13)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "Valor (R$):"
        '
        'FrmCadastroPlanoSaudeReembolso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 395)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCadastroPlanoSaudeReembolso"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Plano de Saúde - Reembolso"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btLimparColaborador As System.Windows.Forms.Button
    Friend WithEvents txtCodigoColaborador As System.Windows.Forms.TextBox
    Friend WithEvents btPesqColaborador As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPlanoSaude As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btLimparPlanoSaude As System.Windows.Forms.Button
    Friend WithEvents txtCodigoPlanoSaude As System.Windows.Forms.TextBox
    Friend WithEvents btPesquisaPlanoSaude As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbDependente As System.Windows.Forms.RadioButton
    Friend WithEvents rbTitular As System.Windows.Forms.RadioButton
    Friend WithEvents cboDependente As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbJuridica As System.Windows.Forms.RadioButton
    Friend WithEvents rbFisica As System.Windows.Forms.RadioButton
    Friend WithEvents txtCPF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCNPJ As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNomeRazaoSocial As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
End Class
