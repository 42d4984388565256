Partial Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeracaoArquivoESocial))
        Me.tstPrincipalForm = New System.Windows.Forms.ToolStrip()
        Me.btGerar = New System.Windows.Forms.ToolStripButton()
        Me.menuSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.gbxTipodArquivos = New System.Windows.Forms.GroupBox()
        Me.cmbTiposArquivos = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.rbMensal5003 = New System.Windows.Forms.RadioButton()
        Me.rbAnual5003 = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.rbAnualS3000 = New System.Windows.Forms.RadioButton()
        Me.rbMensalS3000 = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rbPeriodicoS3000 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbNaoPeriodicoS3000 = New System.Windows.Forms.RadioButton()
        Me.cmbArquivosS3000 = New System.Windows.Forms.ComboBox()
        Me.txtProtocoloS3000 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rbMensal1299 = New System.Windows.Forms.RadioButton()
        Me.rbAnual1299 = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.rbMensal5002 = New System.Windows.Forms.RadioButton()
        Me.rbAnual5002 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbMensal1298 = New System.Windows.Forms.RadioButton()
        Me.rbAnual1298 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbMensal1280 = New System.Windows.Forms.RadioButton()
        Me.rbAnual1280 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.rbRenumeracao1210 = New System.Windows.Forms.RadioButton()
        Me.rbVerbasRescisorias1210 = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.rbAnual1210 = New System.Windows.Forms.RadioButton()
        Me.rbMensal1210 = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rbAfastamento2230 = New System.Windows.Forms.RadioButton()
        Me.rbRetorno2230 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbMensal1200 = New System.Windows.Forms.RadioButton()
        Me.rbAnual1200 = New System.Windows.Forms.RadioButton()
        Me.tstPrincipalForm.SuspendLayout()
        Me.gbxTipodArquivos.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tstPrincipalForm
        '
        Me.tstPrincipalForm.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tstPrincipalForm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btGerar, Me.menuSeparador1, Me.btFechar})
        Me.tstPrincipalForm.Location = New System.Drawing.Point(0, 0)
        Me.tstPrincipalForm.Name = "tstPrincipalForm"
        Me.tstPrincipalForm.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.tstPrincipalForm.Size = New System.Drawing.Size(857, 54)
        Me.tstPrincipalForm.TabIndex = 1
        Me.tstPrincipalForm.Text = "ToolStrip1"
        '
        'btGerar
        '
        Me.btGerar.Image = CType(resources.GetObject("btGerar.Image"), System.Drawing.Image)
        Me.btGerar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btGerar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btGerar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btGerar.Name = "btGerar"
        Me.btGerar.Size = New System.Drawing.Size(39, 51)
        Me.btGerar.Text = "&Gerar"
        Me.btGerar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btGerar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuSeparador1
        '
        Me.menuSeparador1.Name = "menuSeparador1"
        Me.menuSeparador1.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btFechar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'gbxTipodArquivos
        '
        Me.gbxTipodArquivos.Controls.Add(Me.cmbTiposArquivos)
        Me.gbxTipodArquivos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxTipodArquivos.Location = New System.Drawing.Point(19, 59)
        Me.gbxTipodArquivos.Name = "gbxTipodArquivos"
        Me.gbxTipodArquivos.Size = New System.Drawing.Size(830, 53)
        Me.gbxTipodArquivos.TabIndex = 4
        Me.gbxTipodArquivos.TabStop = False
        Me.gbxTipodArquivos.Text = "Tipos de Arquivos"
        '
        'cmbTiposArquivos
        '
        Me.cmbTiposArquivos.AccessibleDescription = ""
        Me.cmbTiposArquivos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTiposArquivos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTiposArquivos.FormattingEnabled = True
        Me.cmbTiposArquivos.Location = New System.Drawing.Point(9, 19)
        Me.cmbTiposArquivos.Name = "cmbTiposArquivos"
        Me.cmbTiposArquivos.Size = New System.Drawing.Size(811, 21)
        Me.cmbTiposArquivos.TabIndex = 25
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox11)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(19, 119)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(830, 266)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parâmetros de geração"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.rbMensal5003)
        Me.GroupBox11.Controls.Add(Me.rbAnual5003)
        Me.GroupBox11.Location = New System.Drawing.Point(583, 96)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox11.Size = New System.Drawing.Size(102, 68)
        Me.GroupBox11.TabIndex = 11
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "S5003"
        '
        'rbMensal5003
        '
        Me.rbMensal5003.AutoSize = True
        Me.rbMensal5003.Checked = True
        Me.rbMensal5003.Location = New System.Drawing.Point(17, 16)
        Me.rbMensal5003.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensal5003.Name = "rbMensal5003"
        Me.rbMensal5003.Size = New System.Drawing.Size(65, 17)
        Me.rbMensal5003.TabIndex = 0
        Me.rbMensal5003.TabStop = True
        Me.rbMensal5003.Text = "Mensal"
        Me.rbMensal5003.UseVisualStyleBackColor = True
        '
        'rbAnual5003
        '
        Me.rbAnual5003.AutoSize = True
        Me.rbAnual5003.Location = New System.Drawing.Point(17, 36)
        Me.rbAnual5003.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnual5003.Name = "rbAnual5003"
        Me.rbAnual5003.Size = New System.Drawing.Size(57, 17)
        Me.rbAnual5003.TabIndex = 1
        Me.rbAnual5003.Text = "Anual"
        Me.rbAnual5003.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.GroupBox14)
        Me.GroupBox9.Controls.Add(Me.GroupBox7)
        Me.GroupBox9.Controls.Add(Me.txtProtocoloS3000)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Location = New System.Drawing.Point(12, 96)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox9.Size = New System.Drawing.Size(449, 165)
        Me.GroupBox9.TabIndex = 9
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "S3000"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.rbAnualS3000)
        Me.GroupBox14.Controls.Add(Me.rbMensalS3000)
        Me.GroupBox14.Location = New System.Drawing.Point(4, 112)
        Me.GroupBox14.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox14.Size = New System.Drawing.Size(165, 44)
        Me.GroupBox14.TabIndex = 31
        Me.GroupBox14.TabStop = False
        '
        'rbAnualS3000
        '
        Me.rbAnualS3000.AutoSize = True
        Me.rbAnualS3000.Location = New System.Drawing.Point(85, 16)
        Me.rbAnualS3000.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnualS3000.Name = "rbAnualS3000"
        Me.rbAnualS3000.Size = New System.Drawing.Size(57, 17)
        Me.rbAnualS3000.TabIndex = 28
        Me.rbAnualS3000.Text = "Anual"
        Me.rbAnualS3000.UseVisualStyleBackColor = True
        '
        'rbMensalS3000
        '
        Me.rbMensalS3000.AutoSize = True
        Me.rbMensalS3000.Checked = True
        Me.rbMensalS3000.Location = New System.Drawing.Point(11, 16)
        Me.rbMensalS3000.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensalS3000.Name = "rbMensalS3000"
        Me.rbMensalS3000.Size = New System.Drawing.Size(65, 17)
        Me.rbMensalS3000.TabIndex = 27
        Me.rbMensalS3000.TabStop = True
        Me.rbMensalS3000.Text = "Mensal"
        Me.rbMensalS3000.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rbPeriodicoS3000)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.rbNaoPeriodicoS3000)
        Me.GroupBox7.Controls.Add(Me.cmbArquivosS3000)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 34)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox7.Size = New System.Drawing.Size(431, 77)
        Me.GroupBox7.TabIndex = 30
        Me.GroupBox7.TabStop = False
        '
        'rbPeriodicoS3000
        '
        Me.rbPeriodicoS3000.AutoSize = True
        Me.rbPeriodicoS3000.Checked = True
        Me.rbPeriodicoS3000.Location = New System.Drawing.Point(10, 14)
        Me.rbPeriodicoS3000.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbPeriodicoS3000.Name = "rbPeriodicoS3000"
        Me.rbPeriodicoS3000.Size = New System.Drawing.Size(84, 17)
        Me.rbPeriodicoS3000.TabIndex = 4
        Me.rbPeriodicoS3000.TabStop = True
        Me.rbPeriodicoS3000.Text = "Periódicos"
        Me.rbPeriodicoS3000.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Arquivos:"
        '
        'rbNaoPeriodicoS3000
        '
        Me.rbNaoPeriodicoS3000.AutoSize = True
        Me.rbNaoPeriodicoS3000.Location = New System.Drawing.Point(102, 14)
        Me.rbNaoPeriodicoS3000.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbNaoPeriodicoS3000.Name = "rbNaoPeriodicoS3000"
        Me.rbNaoPeriodicoS3000.Size = New System.Drawing.Size(111, 17)
        Me.rbNaoPeriodicoS3000.TabIndex = 5
        Me.rbNaoPeriodicoS3000.Text = "Não-Periódicos"
        Me.rbNaoPeriodicoS3000.UseVisualStyleBackColor = True
        '
        'cmbArquivosS3000
        '
        Me.cmbArquivosS3000.AccessibleDescription = ""
        Me.cmbArquivosS3000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArquivosS3000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbArquivosS3000.FormattingEnabled = True
        Me.cmbArquivosS3000.Location = New System.Drawing.Point(10, 51)
        Me.cmbArquivosS3000.Name = "cmbArquivosS3000"
        Me.cmbArquivosS3000.Size = New System.Drawing.Size(415, 21)
        Me.cmbArquivosS3000.TabIndex = 26
        '
        'txtProtocoloS3000
        '
        Me.txtProtocoloS3000.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProtocoloS3000.Location = New System.Drawing.Point(67, 13)
        Me.txtProtocoloS3000.Name = "txtProtocoloS3000"
        Me.txtProtocoloS3000.Size = New System.Drawing.Size(369, 20)
        Me.txtProtocoloS3000.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Protocolo:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rbMensal1299)
        Me.GroupBox6.Controls.Add(Me.rbAnual1299)
        Me.GroupBox6.Location = New System.Drawing.Point(583, 18)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox6.Size = New System.Drawing.Size(102, 71)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "S1299"
        '
        'rbMensal1299
        '
        Me.rbMensal1299.AutoSize = True
        Me.rbMensal1299.Checked = True
        Me.rbMensal1299.Location = New System.Drawing.Point(17, 16)
        Me.rbMensal1299.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensal1299.Name = "rbMensal1299"
        Me.rbMensal1299.Size = New System.Drawing.Size(65, 17)
        Me.rbMensal1299.TabIndex = 0
        Me.rbMensal1299.TabStop = True
        Me.rbMensal1299.Text = "Mensal"
        Me.rbMensal1299.UseVisualStyleBackColor = True
        '
        'rbAnual1299
        '
        Me.rbAnual1299.AutoSize = True
        Me.rbAnual1299.Location = New System.Drawing.Point(17, 36)
        Me.rbAnual1299.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnual1299.Name = "rbAnual1299"
        Me.rbAnual1299.Size = New System.Drawing.Size(57, 17)
        Me.rbAnual1299.TabIndex = 1
        Me.rbAnual1299.Text = "Anual"
        Me.rbAnual1299.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.rbMensal5002)
        Me.GroupBox10.Controls.Add(Me.rbAnual5002)
        Me.GroupBox10.Location = New System.Drawing.Point(469, 96)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox10.Size = New System.Drawing.Size(102, 65)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "S5002"
        '
        'rbMensal5002
        '
        Me.rbMensal5002.AutoSize = True
        Me.rbMensal5002.Checked = True
        Me.rbMensal5002.Location = New System.Drawing.Point(17, 16)
        Me.rbMensal5002.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensal5002.Name = "rbMensal5002"
        Me.rbMensal5002.Size = New System.Drawing.Size(65, 17)
        Me.rbMensal5002.TabIndex = 0
        Me.rbMensal5002.TabStop = True
        Me.rbMensal5002.Text = "Mensal"
        Me.rbMensal5002.UseVisualStyleBackColor = True
        '
        'rbAnual5002
        '
        Me.rbAnual5002.AutoSize = True
        Me.rbAnual5002.Location = New System.Drawing.Point(17, 36)
        Me.rbAnual5002.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnual5002.Name = "rbAnual5002"
        Me.rbAnual5002.Size = New System.Drawing.Size(57, 17)
        Me.rbAnual5002.TabIndex = 1
        Me.rbAnual5002.Text = "Anual"
        Me.rbAnual5002.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbMensal1298)
        Me.GroupBox5.Controls.Add(Me.rbAnual1298)
        Me.GroupBox5.Location = New System.Drawing.Point(469, 18)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox5.Size = New System.Drawing.Size(102, 71)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "S1298"
        '
        'rbMensal1298
        '
        Me.rbMensal1298.AutoSize = True
        Me.rbMensal1298.Checked = True
        Me.rbMensal1298.Location = New System.Drawing.Point(17, 16)
        Me.rbMensal1298.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensal1298.Name = "rbMensal1298"
        Me.rbMensal1298.Size = New System.Drawing.Size(65, 17)
        Me.rbMensal1298.TabIndex = 0
        Me.rbMensal1298.TabStop = True
        Me.rbMensal1298.Text = "Mensal"
        Me.rbMensal1298.UseVisualStyleBackColor = True
        '
        'rbAnual1298
        '
        Me.rbAnual1298.AutoSize = True
        Me.rbAnual1298.Location = New System.Drawing.Point(17, 36)
        Me.rbAnual1298.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnual1298.Name = "rbAnual1298"
        Me.rbAnual1298.Size = New System.Drawing.Size(57, 17)
        Me.rbAnual1298.TabIndex = 1
        Me.rbAnual1298.Text = "Anual"
        Me.rbAnual1298.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbMensal1280)
        Me.GroupBox4.Controls.Add(Me.rbAnual1280)
        Me.GroupBox4.Location = New System.Drawing.Point(359, 18)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox4.Size = New System.Drawing.Size(102, 71)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "S1280"
        '
        'rbMensal1280
        '
        Me.rbMensal1280.AutoSize = True
        Me.rbMensal1280.Checked = True
        Me.rbMensal1280.Location = New System.Drawing.Point(17, 16)
        Me.rbMensal1280.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensal1280.Name = "rbMensal1280"
        Me.rbMensal1280.Size = New System.Drawing.Size(65, 17)
        Me.rbMensal1280.TabIndex = 0
        Me.rbMensal1280.TabStop = True
        Me.rbMensal1280.Text = "Mensal"
        Me.rbMensal1280.UseVisualStyleBackColor = True
        '
        'rbAnual1280
        '
        Me.rbAnual1280.AutoSize = True
        Me.rbAnual1280.Location = New System.Drawing.Point(17, 36)
        Me.rbAnual1280.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnual1280.Name = "rbAnual1280"
        Me.rbAnual1280.Size = New System.Drawing.Size(57, 17)
        Me.rbAnual1280.TabIndex = 1
        Me.rbAnual1280.Text = "Anual"
        Me.rbAnual1280.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox13)
        Me.GroupBox3.Controls.Add(Me.GroupBox12)
        Me.GroupBox3.Location = New System.Drawing.Point(119, 18)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(227, 71)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "S1210"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.rbRenumeracao1210)
        Me.GroupBox13.Controls.Add(Me.rbVerbasRescisorias1210)
        Me.GroupBox13.Location = New System.Drawing.Point(83, 12)
        Me.GroupBox13.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox13.Size = New System.Drawing.Size(137, 52)
        Me.GroupBox13.TabIndex = 12
        Me.GroupBox13.TabStop = False
        '
        'rbRenumeracao1210
        '
        Me.rbRenumeracao1210.AutoSize = True
        Me.rbRenumeracao1210.Checked = True
        Me.rbRenumeracao1210.Location = New System.Drawing.Point(4, 14)
        Me.rbRenumeracao1210.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbRenumeracao1210.Name = "rbRenumeracao1210"
        Me.rbRenumeracao1210.Size = New System.Drawing.Size(103, 17)
        Me.rbRenumeracao1210.TabIndex = 0
        Me.rbRenumeracao1210.TabStop = True
        Me.rbRenumeracao1210.Text = "Renumeração"
        Me.rbRenumeracao1210.UseVisualStyleBackColor = True
        '
        'rbVerbasRescisorias1210
        '
        Me.rbVerbasRescisorias1210.AutoSize = True
        Me.rbVerbasRescisorias1210.Location = New System.Drawing.Point(5, 33)
        Me.rbVerbasRescisorias1210.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbVerbasRescisorias1210.Name = "rbVerbasRescisorias1210"
        Me.rbVerbasRescisorias1210.Size = New System.Drawing.Size(133, 17)
        Me.rbVerbasRescisorias1210.TabIndex = 1
        Me.rbVerbasRescisorias1210.Text = "Verbas Rescisórias"
        Me.rbVerbasRescisorias1210.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.rbAnual1210)
        Me.GroupBox12.Controls.Add(Me.rbMensal1210)
        Me.GroupBox12.Location = New System.Drawing.Point(5, 12)
        Me.GroupBox12.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox12.Size = New System.Drawing.Size(74, 52)
        Me.GroupBox12.TabIndex = 4
        Me.GroupBox12.TabStop = False
        '
        'rbAnual1210
        '
        Me.rbAnual1210.AutoSize = True
        Me.rbAnual1210.Location = New System.Drawing.Point(4, 32)
        Me.rbAnual1210.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnual1210.Name = "rbAnual1210"
        Me.rbAnual1210.Size = New System.Drawing.Size(57, 17)
        Me.rbAnual1210.TabIndex = 3
        Me.rbAnual1210.Text = "Anual"
        Me.rbAnual1210.UseVisualStyleBackColor = True
        '
        'rbMensal1210
        '
        Me.rbMensal1210.AutoSize = True
        Me.rbMensal1210.Checked = True
        Me.rbMensal1210.Location = New System.Drawing.Point(4, 13)
        Me.rbMensal1210.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensal1210.Name = "rbMensal1210"
        Me.rbMensal1210.Size = New System.Drawing.Size(65, 17)
        Me.rbMensal1210.TabIndex = 2
        Me.rbMensal1210.TabStop = True
        Me.rbMensal1210.Text = "Mensal"
        Me.rbMensal1210.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rbAfastamento2230)
        Me.GroupBox8.Controls.Add(Me.rbRetorno2230)
        Me.GroupBox8.Location = New System.Drawing.Point(695, 18)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox8.Size = New System.Drawing.Size(123, 71)
        Me.GroupBox8.TabIndex = 8
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "S2230"
        '
        'rbAfastamento2230
        '
        Me.rbAfastamento2230.AutoSize = True
        Me.rbAfastamento2230.Checked = True
        Me.rbAfastamento2230.Location = New System.Drawing.Point(17, 16)
        Me.rbAfastamento2230.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAfastamento2230.Name = "rbAfastamento2230"
        Me.rbAfastamento2230.Size = New System.Drawing.Size(95, 17)
        Me.rbAfastamento2230.TabIndex = 0
        Me.rbAfastamento2230.TabStop = True
        Me.rbAfastamento2230.Text = "Afastamento"
        Me.rbAfastamento2230.UseVisualStyleBackColor = True
        '
        'rbRetorno2230
        '
        Me.rbRetorno2230.AutoSize = True
        Me.rbRetorno2230.Location = New System.Drawing.Point(17, 36)
        Me.rbRetorno2230.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbRetorno2230.Name = "rbRetorno2230"
        Me.rbRetorno2230.Size = New System.Drawing.Size(70, 17)
        Me.rbRetorno2230.TabIndex = 1
        Me.rbRetorno2230.Text = "Retorno"
        Me.rbRetorno2230.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbMensal1200)
        Me.GroupBox2.Controls.Add(Me.rbAnual1200)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 18)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.GroupBox2.Size = New System.Drawing.Size(102, 71)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "S1200"
        '
        'rbMensal1200
        '
        Me.rbMensal1200.AutoSize = True
        Me.rbMensal1200.Checked = True
        Me.rbMensal1200.Location = New System.Drawing.Point(17, 16)
        Me.rbMensal1200.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbMensal1200.Name = "rbMensal1200"
        Me.rbMensal1200.Size = New System.Drawing.Size(65, 17)
        Me.rbMensal1200.TabIndex = 0
        Me.rbMensal1200.TabStop = True
        Me.rbMensal1200.Text = "Mensal"
        Me.rbMensal1200.UseVisualStyleBackColor = True
        '
        'rbAnual1200
        '
        Me.rbAnual1200.AutoSize = True
        Me.rbAnual1200.Location = New System.Drawing.Point(17, 36)
        Me.rbAnual1200.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rbAnual1200.Name = "rbAnual1200"
        Me.rbAnual1200.Size = New System.Drawing.Size(57, 17)
        Me.rbAnual1200.TabIndex = 1
        Me.rbAnual1200.Text = "Anual"
        Me.rbAnual1200.UseVisualStyleBackColor = True
        '
        'frmGeracaoArquivoESocial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 395)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbxTipodArquivos)
        Me.Controls.Add(Me.tstPrincipalForm)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "frmGeracaoArquivoESocial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Geração de Arquivos eSocial"
        Me.tstPrincipalForm.ResumeLayout(False)
        Me.tstPrincipalForm.PerformLayout()
        Me.gbxTipodArquivos.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
