<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLancamentoAutonomo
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
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btLimparAutonomo = New System.Windows.Forms.Button()
        Me.txtCodigoAutonomo = New System.Windows.Forms.TextBox()
        Me.btPesqAutonomo = New System.Windows.Forms.Button()
        Me.txtMesAno = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btImprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btExcluir = New System.Windows.Forms.ToolStripButton()
        Me.btCalcular = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lvAutonomo = New System.Windows.Forms.ListView()
        Me.codigo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Autonomo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mes_ano = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.valor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cpf = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.id_cbo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cbo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pis = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtCPF = New System.Windows.Forms.TextBox()
        Me.txtIdCBO = New System.Windows.Forms.TextBox()
        Me.txtCBO = New System.Windows.Forms.TextBox()
        Me.txtPIS = New System.Windows.Forms.TextBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNome
        '
        Me.txtNome.AccessibleDescription = ""
        Me.txtNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(164, 19)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(426, 20)
        Me.txtNome.TabIndex = 4
        Me.txtNome.TabStop = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 22)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Código:"
        '
        'btLimparAutonomo
        '
        Me.btLimparAutonomo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparAutonomo.Image = My.Resources.Resources.remove1
        Me.btLimparAutonomo.Location = New System.Drawing.Point(134, 17)
        Me.btLimparAutonomo.Name = "btLimparAutonomo"
        Me.btLimparAutonomo.Size = New System.Drawing.Size(24, 24)
        Me.btLimparAutonomo.TabIndex = 3
        Me.btLimparAutonomo.UseVisualStyleBackColor = True
        '
        'txtCodigoAutonomo
        '
        Me.txtCodigoAutonomo.AccessibleDescription = "Código Evento"
        Me.txtCodigoAutonomo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoAutonomo.Location = New System.Drawing.Point(55, 19)
        Me.txtCodigoAutonomo.Name = "txtCodigoAutonomo"
        Me.txtCodigoAutonomo.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoAutonomo.TabIndex = 1
        Me.txtCodigoAutonomo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btPesqAutonomo
        '
        Me.btPesqAutonomo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqAutonomo.Image = My.Resources.Resources.search1
        Me.btPesqAutonomo.Location = New System.Drawing.Point(111, 17)
        Me.btPesqAutonomo.Name = "btPesqAutonomo"
        Me.btPesqAutonomo.Size = New System.Drawing.Size(24, 24)
        Me.btPesqAutonomo.TabIndex = 2
        Me.btPesqAutonomo.UseVisualStyleBackColor = True
        '
        'txtMesAno
        '
        Me.txtMesAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.Location = New System.Drawing.Point(23, 19)
        Me.txtMesAno.Mask = "##/####"
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.Size = New System.Drawing.Size(60, 20)
        Me.txtMesAno.TabIndex = 28
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMesAno.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtMesAno)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 65)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(117, 47)
        Me.GroupBox3.TabIndex = 26
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "referência Mês/Ano"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.txtNome)
        Me.GroupBox1.Controls.Add(Me.btPesqAutonomo)
        Me.GroupBox1.Controls.Add(Me.txtCodigoAutonomo)
        Me.GroupBox1.Controls.Add(Me.btLimparAutonomo)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(596, 47)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Autônomo "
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
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSalvar, Me.btExcluir, Me.ToolStripSeparator2, Me.btCalcular, Me.btImprimir, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(745, 54)
        Me.tsMenuPrincipal.TabIndex = 25
        Me.tsMenuPrincipal.Text = "ToolStrip1"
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtValor)
        Me.GroupBox2.Location = New System.Drawing.Point(614, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(117, 47)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Valor"
        '
        'txtValor
        '
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(8, 19)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(100, 20)
        Me.txtValor.TabIndex = 26
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lvAutonomo)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(67, 190)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(610, 204)
        Me.GroupBox4.TabIndex = 36
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Lançamentos "
        '
        'lvAutonomo
        '
        Me.lvAutonomo.CheckBoxes = True
        Me.lvAutonomo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo, Me.Autonomo, Me.mes_ano, Me.valor, Me.cpf, Me.id_cbo, Me.cbo, Me.pis})
        Me.lvAutonomo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvAutonomo.FullRowSelect = True
        Me.lvAutonomo.HideSelection = False
        Me.lvAutonomo.Location = New System.Drawing.Point(6, 18)
        Me.lvAutonomo.MultiSelect = False
        Me.lvAutonomo.Name = "lvAutonomo"
        Me.lvAutonomo.Size = New System.Drawing.Size(598, 180)
        Me.lvAutonomo.TabIndex = 64
        Me.lvAutonomo.UseCompatibleStateImageBehavior = False
        Me.lvAutonomo.View = System.Windows.Forms.View.Details
        '
        'codigo
        '
        Me.codigo.Text = "Código"
        '
        'Autonomo
        '
        Me.Autonomo.Text = "Autônomo"
        Me.Autonomo.Width = 350
        '
        'mes_ano
        '
        Me.mes_ano.Text = "Mês/Ano"
        Me.mes_ano.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'valor
        '
        Me.valor.Text = "Valor"
        Me.valor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.valor.Width = 100
        '
        'cpf
        '
        Me.cpf.Text = "CPF"
        Me.cpf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cpf.Width = 0
        '
        'id_cbo
        '
        Me.id_cbo.Text = "ID CBO"
        Me.id_cbo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.id_cbo.Width = 0
        '
        'cbo
        '
        Me.cbo.Text = "CBO"
        Me.cbo.Width = 0
        '
        'pis
        '
        Me.pis.Text = "PIS"
        Me.pis.Width = 0
        '
        'txtCPF
        '
        Me.txtCPF.AccessibleDescription = ""
        Me.txtCPF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPF.Location = New System.Drawing.Point(135, 84)
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.ReadOnly = True
        Me.txtCPF.Size = New System.Drawing.Size(67, 20)
        Me.txtCPF.TabIndex = 37
        Me.txtCPF.TabStop = False
        Me.txtCPF.Visible = False
        '
        'txtIdCBO
        '
        Me.txtIdCBO.AccessibleDescription = ""
        Me.txtIdCBO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIdCBO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdCBO.Location = New System.Drawing.Point(208, 84)
        Me.txtIdCBO.Name = "txtIdCBO"
        Me.txtIdCBO.ReadOnly = True
        Me.txtIdCBO.Size = New System.Drawing.Size(67, 20)
        Me.txtIdCBO.TabIndex = 38
        Me.txtIdCBO.TabStop = False
        Me.txtIdCBO.Visible = False
        '
        'txtCBO
        '
        Me.txtCBO.AccessibleDescription = ""
        Me.txtCBO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCBO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCBO.Location = New System.Drawing.Point(281, 84)
        Me.txtCBO.Name = "txtCBO"
        Me.txtCBO.ReadOnly = True
        Me.txtCBO.Size = New System.Drawing.Size(67, 20)
        Me.txtCBO.TabIndex = 39
        Me.txtCBO.TabStop = False
        Me.txtCBO.Visible = False
        '
        'txtPIS
        '
        Me.txtPIS.AccessibleDescription = ""
        Me.txtPIS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPIS.Location = New System.Drawing.Point(354, 84)
        Me.txtPIS.Name = "txtPIS"
        Me.txtPIS.ReadOnly = True
        Me.txtPIS.Size = New System.Drawing.Size(67, 20)
        Me.txtPIS.TabIndex = 40
        Me.txtPIS.TabStop = False
        Me.txtPIS.Visible = False
        '
        'FrmLancamentoAutonomo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 405)
        Me.Controls.Add(Me.txtPIS)
        Me.Controls.Add(Me.txtCBO)
        Me.Controls.Add(Me.txtIdCBO)
        Me.Controls.Add(Me.txtCPF)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLancamentoAutonomo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lançamento Valores Autônomo"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btLimparAutonomo As System.Windows.Forms.Button
    Friend WithEvents txtCodigoAutonomo As System.Windows.Forms.TextBox
    Friend WithEvents btPesqAutonomo As System.Windows.Forms.Button
    Friend WithEvents txtMesAno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btCalcular As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtCPF As System.Windows.Forms.TextBox
    Friend WithEvents txtIdCBO As System.Windows.Forms.TextBox
    Friend WithEvents txtCBO As System.Windows.Forms.TextBox
    Friend WithEvents txtPIS As System.Windows.Forms.TextBox
    Friend WithEvents lvAutonomo As System.Windows.Forms.ListView
    Friend WithEvents codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents Autonomo As System.Windows.Forms.ColumnHeader
    Friend WithEvents mes_ano As System.Windows.Forms.ColumnHeader
    Friend WithEvents valor As System.Windows.Forms.ColumnHeader
    Friend WithEvents cpf As System.Windows.Forms.ColumnHeader
    Friend WithEvents id_cbo As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbo As System.Windows.Forms.ColumnHeader
    Friend WithEvents pis As System.Windows.Forms.ColumnHeader
End Class
