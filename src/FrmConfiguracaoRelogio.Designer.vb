<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfiguracaoRelogio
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
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip
        Me.btSalvar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btFechar = New System.Windows.Forms.ToolStripButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbModeloRelogio = New System.Windows.Forms.ComboBox
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTipoMarcacao = New System.Windows.Forms.TextBox
        Me.txtPosicaoTipoMarcacao = New System.Windows.Forms.TextBox
        Me.txtTamanhoTipoMarcacao = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTamanhoData = New System.Windows.Forms.TextBox
        Me.txtPosicaoData = New System.Windows.Forms.TextBox
        Me.txtData = New System.Windows.Forms.TextBox
        Me.txtTamanhoHora = New System.Windows.Forms.TextBox
        Me.txtPosicaoHora = New System.Windows.Forms.TextBox
        Me.txtHora = New System.Windows.Forms.TextBox
        Me.txtTamanhoPis = New System.Windows.Forms.TextBox
        Me.txtPosicaoPis = New System.Windows.Forms.TextBox
        Me.txtPis = New System.Windows.Forms.TextBox
        Me.tsMenuPrincipal.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSalvar, Me.ToolStripSeparator1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(370, 54)
        Me.tsMenuPrincipal.TabIndex = 2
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbModeloRelogio)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(11, 67)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(331, 53)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modelo Relógio"
        '
        'cmbModeloRelogio
        '
        Me.cmbModeloRelogio.AccessibleDescription = "Categoria"
        Me.cmbModeloRelogio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModeloRelogio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbModeloRelogio.FormattingEnabled = True
        Me.cmbModeloRelogio.Location = New System.Drawing.Point(6, 19)
        Me.cmbModeloRelogio.Name = "cmbModeloRelogio"
        Me.cmbModeloRelogio.Size = New System.Drawing.Size(310, 21)
        Me.cmbModeloRelogio.TabIndex = 25
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(-265, 12)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigoPrincipal.TabIndex = 11
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtTamanhoPis)
        Me.GroupBox1.Controls.Add(Me.txtPosicaoPis)
        Me.GroupBox1.Controls.Add(Me.txtPis)
        Me.GroupBox1.Controls.Add(Me.txtTamanhoHora)
        Me.GroupBox1.Controls.Add(Me.txtPosicaoHora)
        Me.GroupBox1.Controls.Add(Me.txtHora)
        Me.GroupBox1.Controls.Add(Me.txtTamanhoData)
        Me.GroupBox1.Controls.Add(Me.txtPosicaoData)
        Me.GroupBox1.Controls.Add(Me.txtData)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtTamanhoTipoMarcacao)
        Me.GroupBox1.Controls.Add(Me.txtPosicaoTipoMarcacao)
        Me.GroupBox1.Controls.Add(Me.txtTipoMarcacao)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(331, 208)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Configuração"
        '
        'txtTipoMarcacao
        '
        Me.txtTipoMarcacao.AccessibleDescription = "Tipo Marcação"
        Me.txtTipoMarcacao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTipoMarcacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoMarcacao.Location = New System.Drawing.Point(16, 54)
        Me.txtTipoMarcacao.Name = "txtTipoMarcacao"
        Me.txtTipoMarcacao.ReadOnly = True
        Me.txtTipoMarcacao.Size = New System.Drawing.Size(128, 20)
        Me.txtTipoMarcacao.TabIndex = 9
        Me.txtTipoMarcacao.TabStop = False
        Me.txtTipoMarcacao.Text = "Tipo Marcação"
        Me.txtTipoMarcacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPosicaoTipoMarcacao
        '
        Me.txtPosicaoTipoMarcacao.AccessibleDescription = "Código Colaborador"
        Me.txtPosicaoTipoMarcacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPosicaoTipoMarcacao.Location = New System.Drawing.Point(174, 54)
        Me.txtPosicaoTipoMarcacao.MaxLength = 2
        Me.txtPosicaoTipoMarcacao.Name = "txtPosicaoTipoMarcacao"
        Me.txtPosicaoTipoMarcacao.Size = New System.Drawing.Size(50, 20)
        Me.txtPosicaoTipoMarcacao.TabIndex = 53
        Me.txtPosicaoTipoMarcacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTamanhoTipoMarcacao
        '
        Me.txtTamanhoTipoMarcacao.AccessibleDescription = "Código Colaborador"
        Me.txtTamanhoTipoMarcacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTamanhoTipoMarcacao.Location = New System.Drawing.Point(255, 54)
        Me.txtTamanhoTipoMarcacao.MaxLength = 2
        Me.txtTamanhoTipoMarcacao.Name = "txtTamanhoTipoMarcacao"
        Me.txtTamanhoTipoMarcacao.Size = New System.Drawing.Size(50, 20)
        Me.txtTamanhoTipoMarcacao.TabIndex = 54
        Me.txtTamanhoTipoMarcacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(43, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Descrição"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(172, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Posição"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(252, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Tamanho"
        '
        'txtTamanhoData
        '
        Me.txtTamanhoData.AccessibleDescription = "Código Colaborador"
        Me.txtTamanhoData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTamanhoData.Location = New System.Drawing.Point(255, 91)
        Me.txtTamanhoData.MaxLength = 2
        Me.txtTamanhoData.Name = "txtTamanhoData"
        Me.txtTamanhoData.Size = New System.Drawing.Size(50, 20)
        Me.txtTamanhoData.TabIndex = 60
        Me.txtTamanhoData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPosicaoData
        '
        Me.txtPosicaoData.AccessibleDescription = "Código Colaborador"
        Me.txtPosicaoData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPosicaoData.Location = New System.Drawing.Point(174, 91)
        Me.txtPosicaoData.MaxLength = 2
        Me.txtPosicaoData.Name = "txtPosicaoData"
        Me.txtPosicaoData.Size = New System.Drawing.Size(50, 20)
        Me.txtPosicaoData.TabIndex = 59
        Me.txtPosicaoData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtData
        '
        Me.txtData.AccessibleDescription = "Data"
        Me.txtData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Location = New System.Drawing.Point(16, 91)
        Me.txtData.Name = "txtData"
        Me.txtData.ReadOnly = True
        Me.txtData.Size = New System.Drawing.Size(128, 20)
        Me.txtData.TabIndex = 58
        Me.txtData.TabStop = False
        Me.txtData.Text = "Data"
        Me.txtData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTamanhoHora
        '
        Me.txtTamanhoHora.AccessibleDescription = "Código Colaborador"
        Me.txtTamanhoHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTamanhoHora.Location = New System.Drawing.Point(255, 130)
        Me.txtTamanhoHora.MaxLength = 2
        Me.txtTamanhoHora.Name = "txtTamanhoHora"
        Me.txtTamanhoHora.Size = New System.Drawing.Size(50, 20)
        Me.txtTamanhoHora.TabIndex = 63
        Me.txtTamanhoHora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPosicaoHora
        '
        Me.txtPosicaoHora.AccessibleDescription = "Código Colaborador"
        Me.txtPosicaoHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPosicaoHora.Location = New System.Drawing.Point(174, 130)
        Me.txtPosicaoHora.MaxLength = 2
        Me.txtPosicaoHora.Name = "txtPosicaoHora"
        Me.txtPosicaoHora.Size = New System.Drawing.Size(50, 20)
        Me.txtPosicaoHora.TabIndex = 62
        Me.txtPosicaoHora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHora
        '
        Me.txtHora.AccessibleDescription = "Hora"
        Me.txtHora.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora.Location = New System.Drawing.Point(16, 130)
        Me.txtHora.Name = "txtHora"
        Me.txtHora.ReadOnly = True
        Me.txtHora.Size = New System.Drawing.Size(128, 20)
        Me.txtHora.TabIndex = 61
        Me.txtHora.TabStop = False
        Me.txtHora.Text = "Hora"
        Me.txtHora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTamanhoPis
        '
        Me.txtTamanhoPis.AccessibleDescription = "Código Colaborador"
        Me.txtTamanhoPis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTamanhoPis.Location = New System.Drawing.Point(255, 170)
        Me.txtTamanhoPis.MaxLength = 2
        Me.txtTamanhoPis.Name = "txtTamanhoPis"
        Me.txtTamanhoPis.Size = New System.Drawing.Size(50, 20)
        Me.txtTamanhoPis.TabIndex = 66
        Me.txtTamanhoPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPosicaoPis
        '
        Me.txtPosicaoPis.AccessibleDescription = "Código Colaborador"
        Me.txtPosicaoPis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPosicaoPis.Location = New System.Drawing.Point(174, 170)
        Me.txtPosicaoPis.MaxLength = 2
        Me.txtPosicaoPis.Name = "txtPosicaoPis"
        Me.txtPosicaoPis.Size = New System.Drawing.Size(50, 20)
        Me.txtPosicaoPis.TabIndex = 65
        Me.txtPosicaoPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPis
        '
        Me.txtPis.AccessibleDescription = "PIS"
        Me.txtPis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPis.Location = New System.Drawing.Point(16, 170)
        Me.txtPis.Name = "txtPis"
        Me.txtPis.ReadOnly = True
        Me.txtPis.Size = New System.Drawing.Size(128, 20)
        Me.txtPis.TabIndex = 64
        Me.txtPis.TabStop = False
        Me.txtPis.Text = "PIS"
        Me.txtPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrmConfiguracaoRelogio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 354)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConfiguracaoRelogio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuração Relógio"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbModeloRelogio As System.Windows.Forms.ComboBox
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTipoMarcacao As System.Windows.Forms.TextBox
    Friend WithEvents txtTamanhoTipoMarcacao As System.Windows.Forms.TextBox
    Friend WithEvents txtPosicaoTipoMarcacao As System.Windows.Forms.TextBox
    Friend WithEvents txtTamanhoPis As System.Windows.Forms.TextBox
    Friend WithEvents txtPosicaoPis As System.Windows.Forms.TextBox
    Friend WithEvents txtPis As System.Windows.Forms.TextBox
    Friend WithEvents txtTamanhoHora As System.Windows.Forms.TextBox
    Friend WithEvents txtPosicaoHora As System.Windows.Forms.TextBox
    Friend WithEvents txtHora As System.Windows.Forms.TextBox
    Friend WithEvents txtTamanhoData As System.Windows.Forms.TextBox
    Friend WithEvents txtPosicaoData As System.Windows.Forms.TextBox
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
