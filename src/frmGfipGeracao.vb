<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGfipGeracao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These public fields are plain state with zero defaults, and InitializeComponent reads none
    ''' of them, so setting them before or after construction leaves the controls unchanged.
    ''' </summary>
    Public varCodigoRazao As Integer = 0
    Public varReceita As Double = 0
    Public varOrigem As Integer = 0 '------------------- dados da empresa ( 1 ) ou igual da Gfip ( 0 )-- default (0)
    Public varValorCompensacao As Double = 0
    ''' <summary>
    ''' The default is built once, when the form is created, as year then month with no separator.
    ''' It is fixed-width, so comparing two such strings gives chronological order.
    ''' </summary>
    Public varPeriodoDe As Object = Format(System.DateTime.Now, "yyyy") & Format(System.DateTime.Now, "MM")
    ''' <summary>
    ''' Built the same way as varPeriodoDe, so a new form starts with both ends of the range as
    ''' six-character year-then-month strings from the clock.
    ''' </summary>
    Public varPeriodoAte As Object = Format(System.DateTime.Now, "yyyy") & Format(System.DateTime.Now, "MM")
    Public varCentralizaFGTS As Integer = 0

    Public varProdRuralFisica As Double = 0
    Public varProdRuralJuridica As Double = 0

    Public varCooperativaTotalPago As Double = 0
    Public varCooperativaPercentualRec As Double = 0
    Public varCooperativaValorRec As Double = 0

    Public varCooperativaAposent15 As Double = 0
    Public varCooperativaAposent20 As Double = 0
    Public varCooperativaAposent25 As Double = 0

    Public varID As Double = 0
    ''' <summary>
    ''' Same six-character format as the period fields: a four-digit year, then a two-digit month.
    ''' </summary>
    Public varCompetencia As Object = Format(System.DateTime.Now, "yyyy") & Format(System.DateTime.Now, "MM")
    Public varControlaEmissao As Integer = 0
    Public varTipoFolha As Integer = 0 '0 para mensal | 1 para 13 salário | 2 para férias
    Public varCodigoRecolhimento As Integer = 0
    Public varModalidade As Integer = 0
    Public varDiretorio As Integer = 0

    ''' <summary>
    ''' Controls are Nothing until InitializeComponent runs, so nothing may touch them before this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the component list throws.
        Try
            ' InitializeComponent never assigns components, so it stays Nothing and this branch is
            ' skipped; when disposing is False, managed objects are left alone.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGfipGeracao))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDataRecolhe = New System.Windows.Forms.Label()
        Me.txtDataRecolhe = New System.Windows.Forms.MaskedTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboTipoRecolhimento = New System.Windows.Forms.ComboBox()
        Me.cbNaoControlarEmissao = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btLimparTipoLogradouro = New System.Windows.Forms.Button()
        Me.btnDiretorio = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDiretorio = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboModalidade = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboRecolhimento = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTipoFolha = New System.Windows.Forms.ComboBox()
        Me.txtMesAno = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btGerar = New System.Windows.Forms.ToolStripButton()
        Me.btCancelar = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.btOutrosDados = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDataRecolhe)
        Me.GroupBox1.Controls.Add(Me.txtDataRecolhe)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboTipoRecolhimento)
        Me.GroupBox1.Controls.Add(Me.cbNaoControlarEmissao)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboModalidade)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboRecolhimento)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboTipoFolha)
        Me.GroupBox1.Controls.Add(Me.txtMesAno)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(542, 234)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'lblDataRecolhe
        '
        Me.lblDataRecolhe.AutoSize = True
        Me.lblDataRecolhe.Enabled = False
        Me.lblDataRecolhe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataRecolhe.Location = New System.Drawing.Point(348, 76)
        Me.lblDataRecolhe.Name = "lblDataRecolhe"
        Me.lblDataRecolhe.Size = New System.Drawing.Size(111, 13)
        Me.lblDataRecolhe.TabIndex = 51
        Me.lblDataRecolhe.Text = "Data recol. em atraso:"
        '
        'txtDataRecolhe
        '
        Me.txtDataRecolhe.Enabled = False
        Me.txtDataRecolhe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataRecolhe.Location = New System.Drawing.Point(465, 73)
        Me.txtDataRecolhe.Mask = "##/##/####"
        Me.txtDataRecolhe.Name = "txtDataRecolhe"
        Me.txtDataRecolhe.Size = New System.Drawing.Size(71, 20)
        Me.txtDataRecolhe.TabIndex = 50
        Me.txtDataRecolhe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataRecolhe.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Tipo recolhimento:"
        '
        'cboTipoRecolhimento
        '
        Me.cboTipoRecolhimento.AccessibleDescription = "Estado"
        Me.cboTipoRecolhimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoRecolhimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoRecolhimento.FormattingEnabled = True
        Me.cboTipoRecolhimento.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboTipoRecolhimento.Location = New System.Drawing.Point(108, 73)
        Me.cboTipoRecolhimento.Name = "cboTipoRecolhimento"
        Me.cboTipoRecolhimento.Size = New System.Drawing.Size(196, 21)
        Me.cboTipoRecolhimento.TabIndex = 48
        '
        'cbNaoControlarEmissao
        '
        Me.cbNaoControlarEmissao.AutoSize = True
        Me.cbNaoControlarEmissao.Location = New System.Drawing.Point(205, 22)
        Me.cbNaoControlarEmissao.Name = "cbNaoControlarEmissao"
        Me.cbNaoControlarEmissao.Size = New System.Drawing.Size(131, 17)
        Me.cbNaoControlarEmissao.TabIndex = 47
        Me.cbNaoControlarEmissao.Text = "Não controlar emissão"
        Me.cbNaoControlarEmissao.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btLimparTipoLogradouro)
        Me.GroupBox2.Controls.Add(Me.btnDiretorio)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtDiretorio)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(513, 69)
        Me.GroupBox2.TabIndex = 46
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Arquivo"
        '
        'btLimparTipoLogradouro
        '
        Me.btLimparTipoLogradouro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparTipoLogradouro.Image = My.Resources.Resources.remove1
        Me.btLimparTipoLogradouro.Location = New System.Drawing.Point(468, 24)
        Me.btLimparTipoLogradouro.Name = "btLimparTipoLogradouro"
        Me.btLimparTipoLogradouro.Size = New System.Drawing.Size(24, 24)
        Me.btLimparTipoLogradouro.TabIndex = 153
        Me.btLimparTipoLogradouro.UseVisualStyleBackColor = True
        '
        'btnDiretorio
        '
        Me.btnDiretorio.Location = New System.Drawing.Point(431, 24)
        Me.btnDiretorio.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDiretorio.Name = "btnDiretorio"
        Me.btnDiretorio.Size = New System.Drawing.Size(32, 24)
        Me.btnDiretorio.TabIndex = 78
        Me.btnDiretorio.Text = ". . ."
        Me.btnDiretorio.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "Diretório:"
        '
        'txtDiretorio
        '
        Me.txtDiretorio.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiretorio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiretorio.Location = New System.Drawing.Point(96, 25)
        Me.txtDiretorio.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDiretorio.MaxLength = 100
        Me.txtDiretorio.Name = "txtDiretorio"
        Me.txtDiretorio.ReadOnly = True
        Me.txtDiretorio.Size = New System.Drawing.Size(327, 23)
        Me.txtDiretorio.TabIndex = 76
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Modalidade:"
        '
        'cboModalidade
        '
        Me.cboModalidade.AccessibleDescription = "Estado"
        Me.cboModalidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboModalidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboModalidade.FormattingEnabled = True
        Me.cboModalidade.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboModalidade.Location = New System.Drawing.Point(109, 127)
        Me.cboModalidade.Name = "cboModalidade"
        Me.cboModalidade.Size = New System.Drawing.Size(326, 21)
        Me.cboModalidade.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Cód. recolhimento:"
        '
        'cboRecolhimento
        '
        Me.cboRecolhimento.AccessibleDescription = "Estado"
        Me.cboRecolhimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecolhimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRecolhimento.FormattingEnabled = True
        Me.cboRecolhimento.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboRecolhimento.Location = New System.Drawing.Point(109, 100)
        Me.cboRecolhimento.Name = "cboRecolhimento"
        Me.cboRecolhimento.Size = New System.Drawing.Size(196, 21)
        Me.cboRecolhimento.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Tipo folha:"
        '
        'cboTipoFolha
        '
        Me.cboTipoFolha.AccessibleDescription = "Estado"
        Me.cboTipoFolha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoFolha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoFolha.FormattingEnabled = True
        Me.cboTipoFolha.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
        Me.cboTipoFolha.Location = New System.Drawing.Point(109, 45)
        Me.cboTipoFolha.Name = "cboTipoFolha"
        Me.cboTipoFolha.Size = New System.Drawing.Size(196, 21)
        Me.cboTipoFolha.TabIndex = 40
        '
        'txtMesAno
        '
        Me.txtMesAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.Location = New System.Drawing.Point(109, 19)
        Me.txtMesAno.Mask = "##/####"
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.Size = New System.Drawing.Size(60, 20)
        Me.txtMesAno.TabIndex = 1
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMesAno.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Competência:"
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btGerar, Me.btCancelar, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(654, 54)
        Me.tsMenuPrincipal.TabIndex = 32
        Me.tsMenuPrincipal.Text = "ToolStrip1"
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
        'btCancelar
        '
        Me.btCancelar.Image = My.Resources.Resources.remove
        Me.btCancelar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(57, 51)
        Me.btCancelar.Text = "&Cancelar"
        Me.btCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btOutrosDados
        '
        Me.btOutrosDados.Location = New System.Drawing.Point(561, 63)
        Me.btOutrosDados.Name = "btOutrosDados"
        Me.btOutrosDados.Size = New System.Drawing.Size(88, 23)
        Me.btOutrosDados.TabIndex = 33
        Me.btOutrosDados.Text = "O&utros dados..."
        Me.btOutrosDados.UseVisualStyleBackColor = True
        '
        'frmGfipGeracao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 451)
        Me.Controls.Add(Me.btOutrosDados)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGfipGeracao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Geração Sefip"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events; assigning a new object to a
    ''' field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Its mask is "##/####" and it drops literals, so Text holds digits only, month before year.
    ''' That is the opposite order to varCompetencia and must be swapped before comparing.
    ''' </summary>
    Friend WithEvents txtMesAno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The designer fills this list and cboRecolhimento, cboTipoFolha and cboTipoRecolhimento with
    ''' the same five items, and DropDownList allows only listed items to be chosen.
    ''' </summary>
    Friend WithEvents cboModalidade As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboRecolhimento As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTipoFolha As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDiretorio As Button
    Friend WithEvents Label5 As Label
    ''' <summary>
    ''' It is ReadOnly, so the user cannot type into it. MaxLength 100 limits only typed input, not
    ''' Text set by code.
    ''' </summary>
    Friend WithEvents txtDiretorio As TextBox
    Friend WithEvents btLimparTipoLogradouro As Button
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Its image comes from the form's resource file under the key "btGerar.Image", unlike the
    ''' other buttons, which use My.Resources, so renaming this control also needs that key renamed.
    ''' </summary>
    Friend WithEvents btGerar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents cbNaoControlarEmissao As System.Windows.Forms.CheckBox
    Friend WithEvents btOutrosDados As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboTipoRecolhimento As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataRecolhe As System.Windows.Forms.Label
    ''' <summary>
    ''' Text holds only the eight digits of "##/##/####", with no slashes. The box and its label
    ''' start disabled.
    ''' </summary>
    Friend WithEvents txtDataRecolhe As System.Windows.Forms.MaskedTextBox
End Class
