<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportacaoPribenia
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
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.MenuColaborador = New System.Windows.Forms.ToolStripButton()
        Me.menuPIS = New System.Windows.Forms.ToolStripButton()
        Me.menuEnsino = New System.Windows.Forms.ToolStripButton()
        Me.menuSalario = New System.Windows.Forms.ToolStripButton()
        Me.menuEndereco = New System.Windows.Forms.ToolStripButton()
        Me.menuHbilitacao = New System.Windows.Forms.ToolStripButton()
        Me.menuSetor = New System.Windows.Forms.ToolStripButton()
        Me.menuDependente = New System.Windows.Forms.ToolStripButton()
        Me.menuHorario = New System.Windows.Forms.ToolStripButton()
        Me.menuCBO = New System.Windows.Forms.ToolStripButton()
        Me.menuColaboradorContinuacao = New System.Windows.Forms.ToolStripButton()
        Me.menuTerceiros = New System.Windows.Forms.ToolStripButton()
        Me.menuEventos = New System.Windows.Forms.ToolStripButton()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.btnFolha = New System.Windows.Forms.Button()
        Me.btnFolhaDetalhe = New System.Windows.Forms.Button()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btFechar, Me.MenuColaborador, Me.menuPIS, Me.menuEnsino, Me.menuSalario, Me.menuEndereco, Me.menuHbilitacao, Me.menuSetor, Me.menuDependente, Me.menuHorario, Me.menuCBO, Me.menuColaboradorContinuacao, Me.menuTerceiros, Me.menuEventos})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(797, 54)
        Me.tsMenuPrincipal.TabIndex = 25
        Me.tsMenuPrincipal.Text = "ToolStrip1"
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
        'MenuColaborador
        '
        Me.MenuColaborador.Image = My.Resources.Resources.Sem_título
        Me.MenuColaborador.ImageTransparentColor = System.Drawing.Color.Silver
        Me.MenuColaborador.Name = "MenuColaborador"
        Me.MenuColaborador.Size = New System.Drawing.Size(77, 51)
        Me.MenuColaborador.Text = "&Colaborador"
        Me.MenuColaborador.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MenuColaborador.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuPIS
        '
        Me.menuPIS.Image = My.Resources.Resources.Sem_título
        Me.menuPIS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuPIS.Name = "menuPIS"
        Me.menuPIS.Size = New System.Drawing.Size(36, 51)
        Me.menuPIS.Text = "PIS"
        Me.menuPIS.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuPIS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuEnsino
        '
        Me.menuEnsino.Image = My.Resources.Resources.Sem_título
        Me.menuEnsino.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuEnsino.Name = "menuEnsino"
        Me.menuEnsino.Size = New System.Drawing.Size(46, 51)
        Me.menuEnsino.Text = "Ensino"
        Me.menuEnsino.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuEnsino.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuSalario
        '
        Me.menuSalario.Image = My.Resources.Resources.Sem_título
        Me.menuSalario.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuSalario.Name = "menuSalario"
        Me.menuSalario.Size = New System.Drawing.Size(46, 51)
        Me.menuSalario.Text = "Sálario"
        Me.menuSalario.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuSalario.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuEndereco
        '
        Me.menuEndereco.Image = My.Resources.Resources.Sem_título
        Me.menuEndereco.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuEndereco.Name = "menuEndereco"
        Me.menuEndereco.Size = New System.Drawing.Size(60, 51)
        Me.menuEndereco.Text = "Endereço"
        Me.menuEndereco.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuEndereco.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuHbilitacao
        '
        Me.menuHbilitacao.Image = My.Resources.Resources.Sem_título
        Me.menuHbilitacao.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuHbilitacao.Name = "menuHbilitacao"
        Me.menuHbilitacao.Size = New System.Drawing.Size(71, 51)
        Me.menuHbilitacao.Text = "Habilitação"
        Me.menuHbilitacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuHbilitacao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuSetor
        '
        Me.menuSetor.Image = My.Resources.Resources.Sem_título
        Me.menuSetor.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuSetor.Name = "menuSetor"
        Me.menuSetor.Size = New System.Drawing.Size(38, 51)
        Me.menuSetor.Text = "Setor"
        Me.menuSetor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuSetor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuDependente
        '
        Me.menuDependente.Image = My.Resources.Resources.Sem_título
        Me.menuDependente.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuDependente.Name = "menuDependente"
        Me.menuDependente.Size = New System.Drawing.Size(75, 51)
        Me.menuDependente.Text = "Dependente"
        Me.menuDependente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuDependente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuHorario
        '
        Me.menuHorario.Image = My.Resources.Resources.Sem_título
        Me.menuHorario.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuHorario.Name = "menuHorario"
        Me.menuHorario.Size = New System.Drawing.Size(51, 51)
        Me.menuHorario.Text = "Horário"
        Me.menuHorario.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuHorario.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuCBO
        '
        Me.menuCBO.Image = My.Resources.Resources.Sem_título
        Me.menuCBO.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuCBO.Name = "menuCBO"
        Me.menuCBO.Size = New System.Drawing.Size(48, 51)
        Me.menuCBO.Text = "Cargos"
        Me.menuCBO.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuCBO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuColaboradorContinuacao
        '
        Me.menuColaboradorContinuacao.Image = My.Resources.Resources.Sem_título
        Me.menuColaboradorContinuacao.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuColaboradorContinuacao.Name = "menuColaboradorContinuacao"
        Me.menuColaboradorContinuacao.Size = New System.Drawing.Size(51, 51)
        Me.menuColaboradorContinuacao.Text = "Filiação"
        Me.menuColaboradorContinuacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuColaboradorContinuacao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuTerceiros
        '
        Me.menuTerceiros.Image = My.Resources.Resources.Sem_título
        Me.menuTerceiros.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuTerceiros.Name = "menuTerceiros"
        Me.menuTerceiros.Size = New System.Drawing.Size(57, 51)
        Me.menuTerceiros.Text = "Terceiros"
        Me.menuTerceiros.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuTerceiros.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'menuEventos
        '
        Me.menuEventos.Image = My.Resources.Resources.Sem_título
        Me.menuEventos.ImageTransparentColor = System.Drawing.Color.Silver
        Me.menuEventos.Name = "menuEventos"
        Me.menuEventos.Size = New System.Drawing.Size(52, 51)
        Me.menuEventos.Text = "Eventos"
        Me.menuEventos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.menuEventos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnFolha
        '
        Me.btnFolha.Image = My.Resources.Resources.accept
        Me.btnFolha.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolha.Location = New System.Drawing.Point(26, 86)
        Me.btnFolha.Name = "btnFolha"
        Me.btnFolha.Size = New System.Drawing.Size(73, 53)
        Me.btnFolha.TabIndex = 63
        Me.btnFolha.Text = "FOLHA"
        Me.btnFolha.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFolha.UseVisualStyleBackColor = True
        '
        'btnFolhaDetalhe
        '
        Me.btnFolhaDetalhe.Image = My.Resources.Resources.accept
        Me.btnFolhaDetalhe.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolhaDetalhe.Location = New System.Drawing.Point(124, 86)
        Me.btnFolhaDetalhe.Name = "btnFolhaDetalhe"
        Me.btnFolhaDetalhe.Size = New System.Drawing.Size(139, 53)
        Me.btnFolhaDetalhe.TabIndex = 64
        Me.btnFolhaDetalhe.Text = "FOLHA DETALHE"
        Me.btnFolhaDetalhe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFolhaDetalhe.UseVisualStyleBackColor = True
        '
        'FrmImportacaoPribenia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(797, 168)
        Me.Controls.Add(Me.btnFolhaDetalhe)
        Me.Controls.Add(Me.btnFolha)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Name = "FrmImportacaoPribenia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importaçã Pribenia"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuColaborador As System.Windows.Forms.ToolStripButton
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents menuPIS As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEnsino As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalario As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEndereco As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuHbilitacao As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuCBO As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuDependente As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSetor As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuHorario As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuColaboradorContinuacao As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuTerceiros As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEventos As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFolha As System.Windows.Forms.Button
    Friend WithEvents btnFolhaDetalhe As System.Windows.Forms.Button
End Class
