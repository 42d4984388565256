<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmArquivoEsocial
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btEnviar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.lvPendencias = New System.Windows.Forms.ListView()
        Me.codigo = New System.Windows.Forms.ColumnHeader()
        Me.evento = New System.Windows.Forms.ColumnHeader()
        Me.data = New System.Windows.Forms.ColumnHeader()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btEnviar, Me.ToolStripSeparator1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(640, 54)
        Me.tsMenuPrincipal.TabIndex = 0
        '
        'btEnviar
        '
        Me.btEnviar.Image = My.Resources.Resources.accept
        Me.btEnviar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btEnviar.Name = "btEnviar"
        Me.btEnviar.Text = "&Enviar"
        Me.btEnviar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lvPendencias
        '
        Me.lvPendencias.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo, Me.evento, Me.data})
        Me.lvPendencias.FullRowSelect = True
        Me.lvPendencias.Location = New System.Drawing.Point(12, 60)
        Me.lvPendencias.Name = "lvPendencias"
        Me.lvPendencias.Size = New System.Drawing.Size(616, 300)
        Me.lvPendencias.TabIndex = 1
        Me.lvPendencias.View = System.Windows.Forms.View.Details
        Me.codigo.Text = "Código"
        Me.codigo.Width = 60
        Me.evento.Text = "Evento"
        Me.evento.Width = 420
        Me.data.Text = "Data"
        Me.data.Width = 120
        '
        'FrmArquivoEsocial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 372)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tsMenuPrincipal, Me.lvPendencias})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmArquivoEsocial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviar todas as pendências do eSocial"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btEnviar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvPendencias As System.Windows.Forms.ListView
    Friend WithEvents codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents evento As System.Windows.Forms.ColumnHeader
    Friend WithEvents data As System.Windows.Forms.ColumnHeader
End Class
