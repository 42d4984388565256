<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportcaoMELVODEX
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
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.btFolhaTotal = New System.Windows.Forms.Button()
        Me.btFolhaDet = New System.Windows.Forms.Button()
        Me.btFolha = New System.Windows.Forms.Button()
        Me.btBancos = New System.Windows.Forms.Button()
        Me.btnFolhaDetalhe = New System.Windows.Forms.Button()
        Me.bt13 = New System.Windows.Forms.Button()
        Me.bt13det = New System.Windows.Forms.Button()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btFechar, Me.ToolStripButton2, Me.ToolStripButton1, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(790, 54)
        Me.tsMenuPrincipal.TabIndex = 24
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
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(77, 51)
        Me.ToolStripButton2.Text = "&Colaborador"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(116, 51)
        Me.ToolStripButton1.Text = "Colab. Continuação"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(80, 51)
        Me.ToolStripButton3.Text = "&Dependentes"
        Me.ToolStripButton3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(37, 51)
        Me.ToolStripButton4.Text = "CNH"
        Me.ToolStripButton4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(67, 51)
        Me.ToolStripButton5.Text = "Convênios"
        Me.ToolStripButton5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(55, 51)
        Me.ToolStripButton6.Text = "Eventos "
        Me.ToolStripButton6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(69, 51)
        Me.ToolStripButton7.Text = "Autonomo"
        Me.ToolStripButton7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = My.Resources.Resources.Sem_título
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(109, 51)
        Me.ToolStripButton8.Text = "Adiantamento_det"
        Me.ToolStripButton8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btFolhaTotal
        '
        Me.btFolhaTotal.Image = My.Resources.Resources.accept
        Me.btFolhaTotal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btFolhaTotal.Location = New System.Drawing.Point(614, 57)
        Me.btFolhaTotal.Name = "btFolhaTotal"
        Me.btFolhaTotal.Size = New System.Drawing.Size(139, 53)
        Me.btFolhaTotal.TabIndex = 69
        Me.btFolhaTotal.Text = "Folha Total"
        Me.btFolhaTotal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFolhaTotal.UseVisualStyleBackColor = True
        '
        'btFolhaDet
        '
        Me.btFolhaDet.Image = My.Resources.Resources.accept
        Me.btFolhaDet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btFolhaDet.Location = New System.Drawing.Point(469, 57)
        Me.btFolhaDet.Name = "btFolhaDet"
        Me.btFolhaDet.Size = New System.Drawing.Size(139, 53)
        Me.btFolhaDet.TabIndex = 68
        Me.btFolhaDet.Text = "Folha Det"
        Me.btFolhaDet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFolhaDet.UseVisualStyleBackColor = True
        '
        'btFolha
        '
        Me.btFolha.Image = My.Resources.Resources.accept
        Me.btFolha.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btFolha.Location = New System.Drawing.Point(324, 57)
        Me.btFolha.Name = "btFolha"
        Me.btFolha.Size = New System.Drawing.Size(139, 53)
        Me.btFolha.TabIndex = 67
        Me.btFolha.Text = "Folha"
        Me.btFolha.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFolha.UseVisualStyleBackColor = True
        '
        'btBancos
        '
        Me.btBancos.Image = My.Resources.Resources.accept
        Me.btBancos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btBancos.Location = New System.Drawing.Point(12, 57)
        Me.btBancos.Name = "btBancos"
        Me.btBancos.Size = New System.Drawing.Size(139, 53)
        Me.btBancos.TabIndex = 66
        Me.btBancos.Text = "Dados Bancos"
        Me.btBancos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btBancos.UseVisualStyleBackColor = True
        '
        'btnFolhaDetalhe
        '
        Me.btnFolhaDetalhe.Image = My.Resources.Resources.accept
        Me.btnFolhaDetalhe.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolhaDetalhe.Location = New System.Drawing.Point(168, 57)
        Me.btnFolhaDetalhe.Name = "btnFolhaDetalhe"
        Me.btnFolhaDetalhe.Size = New System.Drawing.Size(139, 53)
        Me.btnFolhaDetalhe.TabIndex = 65
        Me.btnFolhaDetalhe.Text = "Adiantamento"
        Me.btnFolhaDetalhe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFolhaDetalhe.UseVisualStyleBackColor = True
        '
        'bt13
        '
        Me.bt13.Image = My.Resources.Resources.accept
        Me.bt13.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bt13.Location = New System.Drawing.Point(96, 128)
        Me.bt13.Name = "bt13"
        Me.bt13.Size = New System.Drawing.Size(139, 53)
        Me.bt13.TabIndex = 70
        Me.bt13.Text = "13º"
        Me.bt13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bt13.UseVisualStyleBackColor = True
        '
        'bt13det
        '
        Me.bt13det.Image = My.Resources.Resources.accept
        Me.bt13det.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bt13det.Location = New System.Drawing.Point(253, 128)
        Me.bt13det.Name = "bt13det"
        Me.bt13det.Size = New System.Drawing.Size(139, 53)
        Me.bt13det.TabIndex = 71
        Me.bt13det.Text = "13º Det"
        Me.bt13det.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bt13det.UseVisualStyleBackColor = True
        '
        'FrmImportcaoMELVODEX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 206)
        Me.Controls.Add(Me.bt13det)
        Me.Controls.Add(Me.bt13)
        Me.Controls.Add(Me.btFolhaTotal)
        Me.Controls.Add(Me.btFolhaDet)
        Me.Controls.Add(Me.btFolha)
        Me.Controls.Add(Me.btBancos)
        Me.Controls.Add(Me.btnFolhaDetalhe)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImportcaoMELVODEX"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importação MELVODEX"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFolhaDetalhe As System.Windows.Forms.Button
    Friend WithEvents btBancos As System.Windows.Forms.Button
    Friend WithEvents btFolha As System.Windows.Forms.Button
    Friend WithEvents btFolhaDet As System.Windows.Forms.Button
    Friend WithEvents btFolhaTotal As System.Windows.Forms.Button
    Friend WithEvents bt13 As System.Windows.Forms.Button
    Friend WithEvents bt13det As System.Windows.Forms.Button
End Class
