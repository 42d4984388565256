Partial Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btAtualizar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btConfiguracoes = New System.Windows.Forms.ToolStripButton()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.lvEventos = New System.Windows.Forms.ListView()
        Me.codigo = New System.Windows.Forms.ColumnHeader()
        Me.tipo_evento = New System.Windows.Forms.ColumnHeader()
        Me.usuario = New System.Windows.Forms.ColumnHeader()
        Me.situacao = New System.Windows.Forms.ColumnHeader()
        Me.geracao = New System.Windows.Forms.ColumnHeader()
        Me.envio = New System.Windows.Forms.ColumnHeader()
        Me.processamento = New System.Windows.Forms.ColumnHeader()
        Me.recibo = New System.Windows.Forms.ColumnHeader()
        Me.id_envio = New System.Windows.Forms.ColumnHeader()
        Me.layout = New System.Windows.Forms.ColumnHeader()
        Me.id_evento = New System.Windows.Forms.ColumnHeader()
        Me.evento = New System.Windows.Forms.ColumnHeader()
        Me.id_lote = New System.Windows.Forms.ColumnHeader()
        Me.complemento = New System.Windows.Forms.ColumnHeader()
        Me.data = New System.Windows.Forms.ColumnHeader()
        Me.evento_exclusao = New System.Windows.Forms.ColumnHeader()
        Me.recibo_retorno = New System.Windows.Forms.ColumnHeader()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.lvTransmissao = New System.Windows.Forms.ListView()
        Me.transmissao = New System.Windows.Forms.ColumnHeader()
        Me.lvTipo = New System.Windows.Forms.ListView()
        Me.Tipo = New System.Windows.Forms.ColumnHeader()
        Me.cbMarcarTodosTransmissao = New System.Windows.Forms.CheckBox()
        Me.cbMarcarTodosTipo = New System.Windows.Forms.CheckBox()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.mnEnviar = New System.Windows.Forms.MenuItem()
        Me.mnReenviar = New System.Windows.Forms.MenuItem()
        Me.mnEnviarExclusao = New System.Windows.Forms.MenuItem()
        Me.mnEnviarExclusaoEvento = New System.Windows.Forms.MenuItem()
        Me.mnRetificacao = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.mnGerarArquivoXML = New System.Windows.Forms.MenuItem()
        Me.mnSepMostraKit = New System.Windows.Forms.MenuItem()
        Me.mnMaisOpcoes = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnMarcarTodos = New System.Windows.Forms.MenuItem()
        Me.mnDesmarcarTodos = New System.Windows.Forms.MenuItem()
        Me.mnInverterMarcacao = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnRetorno = New System.Windows.Forms.MenuItem()
        Me.lvInconsistencias = New System.Windows.Forms.ListView()
        Me.codigo_inc = New System.Windows.Forms.ColumnHeader()
        Me.codigo_esocial_inc = New System.Windows.Forms.ColumnHeader()
        Me.descricao_inc = New System.Windows.Forms.ColumnHeader()
        Me.txtRetorno = New System.Windows.Forms.Button()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAtualizar, Me.ToolStripSeparator1, Me.btConfiguracoes, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(1213, 54)
        Me.tsMenuPrincipal.TabIndex = 55
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btAtualizar
        '
        Me.btAtualizar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btAtualizar.Name = "btAtualizar"
        Me.btAtualizar.Size = New System.Drawing.Size(57, 51)
        Me.btAtualizar.Text = "&Atualizar"
        Me.btAtualizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAtualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btConfiguracoes
        '
        Me.btConfiguracoes.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btConfiguracoes.Name = "btConfiguracoes"
        Me.btConfiguracoes.Size = New System.Drawing.Size(88, 51)
        Me.btConfiguracoes.Text = "&Configurações"
        Me.btConfiguracoes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btConfiguracoes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'lvEventos
        '
        Me.lvEventos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo, Me.tipo_evento, Me.usuario, Me.situacao, Me.geracao, Me.envio, Me.processamento, Me.recibo, Me.id_envio, Me.layout, Me.id_evento, Me.evento, Me.id_lote, Me.complemento, Me.data, Me.evento_exclusao, Me.recibo_retorno})
        Me.lvEventos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvEventos.FullRowSelect = True
        Me.lvEventos.HideSelection = False
        Me.lvEventos.Location = New System.Drawing.Point(235, 81)
        Me.lvEventos.MultiSelect = False
        Me.lvEventos.Name = "lvEventos"
        Me.lvEventos.Size = New System.Drawing.Size(968, 206)
        Me.lvEventos.TabIndex = 0
        Me.lvEventos.UseCompatibleStateImageBehavior = False
        Me.lvEventos.View = System.Windows.Forms.View.Details
        '
        'codigo
        '
        Me.codigo.Text = "Código"
        '
        'tipo_evento
        '
        Me.tipo_evento.Text = "Tipo"
        Me.tipo_evento.Width = 300
        '
        'usuario
        '
        Me.usuario.Text = "Usuário"
        Me.usuario.Width = 140
        '
        'situacao
        '
        Me.situacao.Text = "Situação"
        Me.situacao.Width = 195
        '
        'geracao
        '
        Me.geracao.Text = "Geração"
        Me.geracao.Width = 135
        '
        'envio
        '
        Me.envio.Text = "Envio"
        Me.envio.Width = 135
        '
        'processamento
        '
        Me.processamento.Text = "Processamento"
        Me.processamento.Width = 135
        '
        'recibo
        '
        Me.recibo.Text = "Nr.Recibo envio"
        Me.recibo.Width = 210
        '
        'id_envio
        '
        Me.id_envio.Text = "ID_Envio"
        '
        'layout
        '
        Me.layout.Text = "Layout"
        '
        'id_evento
        '
        Me.id_evento.Text = ""
        Me.id_evento.Width = 0
        '
        'evento
        '
        Me.evento.Text = ""
        Me.evento.Width = 0
        '
        'id_lote
        '
        Me.id_lote.Text = "id_lote"
        Me.id_lote.Width = 0
        '
        'complemento
        '
        Me.complemento.Text = "complemento"
        Me.complemento.Width = 0
        '
        'data
        '
        Me.data.Text = "data"
        Me.data.Width = 0
        '
        'evento_exclusao
        '
        Me.evento_exclusao.Text = "evento_exclusao"
        Me.evento_exclusao.Width = 0
        '
        'recibo_retorno
        '
        Me.recibo_retorno.Text = "Nr.Recibo autorização"
        Me.recibo_retorno.Width = 210
        '
        'btnEnviar
        '
        Me.btnEnviar.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnviar.Location = New System.Drawing.Point(235, 533)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(110, 43)
        Me.btnEnviar.TabIndex = 57
        Me.btnEnviar.Text = "&Enviar Todas as Pendências"
        Me.btnEnviar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEnviar.UseVisualStyleBackColor = True
        '
        'lvTransmissao
        '
        Me.lvTransmissao.CheckBoxes = True
        Me.lvTransmissao.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.transmissao})
        Me.lvTransmissao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvTransmissao.FullRowSelect = True
        Me.lvTransmissao.HideSelection = False
        Me.lvTransmissao.Location = New System.Drawing.Point(12, 81)
        Me.lvTransmissao.MultiSelect = False
        Me.lvTransmissao.Name = "lvTransmissao"
        Me.lvTransmissao.Size = New System.Drawing.Size(217, 206)
        Me.lvTransmissao.TabIndex = 58
        Me.lvTransmissao.UseCompatibleStateImageBehavior = False
        Me.lvTransmissao.View = System.Windows.Forms.View.Details
        '
        'transmissao
        '
        Me.transmissao.Text = "Transmissão"
        Me.transmissao.Width = 180
        '
        'lvTipo
        '
        Me.lvTipo.CheckBoxes = True
        Me.lvTipo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Tipo})
        Me.lvTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvTipo.FullRowSelect = True
        Me.lvTipo.HideSelection = False
        Me.lvTipo.Location = New System.Drawing.Point(12, 315)
        Me.lvTipo.MultiSelect = False
        Me.lvTipo.Name = "lvTipo"
        Me.lvTipo.Size = New System.Drawing.Size(217, 214)
        Me.lvTipo.TabIndex = 59
        Me.lvTipo.UseCompatibleStateImageBehavior = False
        Me.lvTipo.View = System.Windows.Forms.View.Details
        '
        'Tipo
        '
        Me.Tipo.Text = "Tipo"
        Me.Tipo.Width = 180
        '
        'cbMarcarTodosTransmissao
        '
        Me.cbMarcarTodosTransmissao.AutoSize = True
        Me.cbMarcarTodosTransmissao.Location = New System.Drawing.Point(13, 62)
        Me.cbMarcarTodosTransmissao.Name = "cbMarcarTodosTransmissao"
        Me.cbMarcarTodosTransmissao.Size = New System.Drawing.Size(144, 17)
        Me.cbMarcarTodosTransmissao.TabIndex = 61
        Me.cbMarcarTodosTransmissao.Text = "Marcar/Desmarcar todos"
        Me.cbMarcarTodosTransmissao.UseVisualStyleBackColor = True
        '
        'cbMarcarTodosTipo
        '
        Me.cbMarcarTodosTipo.AutoSize = True
        Me.cbMarcarTodosTipo.Location = New System.Drawing.Point(14, 297)
        Me.cbMarcarTodosTipo.Name = "cbMarcarTodosTipo"
        Me.cbMarcarTodosTipo.Size = New System.Drawing.Size(144, 17)
        Me.cbMarcarTodosTipo.TabIndex = 62
        Me.cbMarcarTodosTipo.Text = "Marcar/Desmarcar todos"
        Me.cbMarcarTodosTipo.UseVisualStyleBackColor = True
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnEnviar, Me.mnReenviar, Me.mnEnviarExclusao, Me.mnEnviarExclusaoEvento, Me.mnRetificacao, Me.MenuItem11, Me.mnGerarArquivoXML, Me.mnSepMostraKit, Me.mnMaisOpcoes, Me.MenuItem5, Me.mnMarcarTodos, Me.mnDesmarcarTodos, Me.mnInverterMarcacao, Me.MenuItem1, Me.mnRetorno})
        '
        'mnEnviar
        '
        Me.mnEnviar.Index = 0
        Me.mnEnviar.Text = "En&viar"
        '
        'mnReenviar
        '
        Me.mnReenviar.Index = 1
        Me.mnReenviar.Text = "&Reenviar"
        '
        'mnEnviarExclusao
        '
        Me.mnEnviarExclusao.Index = 2
        Me.mnEnviarExclusao.Text = "&Enviar evento de exclusão (S-3000)"
        '
        'mnEnviarExclusaoEvento
        '
        Me.mnEnviarExclusaoEvento.Index = 3
        Me.mnEnviarExclusaoEvento.Text = "E&nviar evento de exclusão (Evento)"
        '
        'mnRetificacao
        '
        Me.mnRetificacao.Index = 4
        Me.mnRetificacao.Text = "E&nviar evento de retificação (Evento)"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 5
        Me.MenuItem11.Text = "-"
        '
        'mnGerarArquivoXML
        '
        Me.mnGerarArquivoXML.Index = 6
        Me.mnGerarArquivoXML.Text = "&Gerar arquivo XML"
        '
        'mnSepMostraKit
        '
        Me.mnSepMostraKit.Index = 7
        Me.mnSepMostraKit.Text = "-"
        '
        'mnMaisOpcoes
        '
        Me.mnMaisOpcoes.Index = 8
        Me.mnMaisOpcoes.Text = "&Mais opções"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 9
        Me.MenuItem5.Text = "-"
        '
        'mnMarcarTodos
        '
        Me.mnMarcarTodos.Index = 10
        Me.mnMarcarTodos.Text = "M&arcar todos"
        '
        'mnDesmarcarTodos
        '
        Me.mnDesmarcarTodos.Index = 11
        Me.mnDesmarcarTodos.Text = "&Desmarcar todos"
        '
        'mnInverterMarcacao
        '
        Me.mnInverterMarcacao.Index = 12
        Me.mnInverterMarcacao.Text = "&Inverter marcação"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 13
        Me.MenuItem1.Text = "-"
        '
        'mnRetorno
        '
        Me.mnRetorno.Index = 14
        Me.mnRetorno.Text = "Retorno"
        '
        'lvInconsistencias
        '
        Me.lvInconsistencias.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.codigo_inc, Me.codigo_esocial_inc, Me.descricao_inc})
        Me.lvInconsistencias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvInconsistencias.FullRowSelect = True
        Me.lvInconsistencias.HideSelection = False
        Me.lvInconsistencias.Location = New System.Drawing.Point(235, 315)
        Me.lvInconsistencias.MultiSelect = False
        Me.lvInconsistencias.Name = "lvInconsistencias"
        Me.lvInconsistencias.Size = New System.Drawing.Size(968, 214)
        Me.lvInconsistencias.TabIndex = 63
        Me.lvInconsistencias.UseCompatibleStateImageBehavior = False
        Me.lvInconsistencias.View = System.Windows.Forms.View.Details
        '
        'codigo_inc
        '
        Me.codigo_inc.Text = "Código"
        '
        'codigo_esocial_inc
        '
        Me.codigo_esocial_inc.Text = "Código eSocial"
        Me.codigo_esocial_inc.Width = 90
        '
        'descricao_inc
        '
        Me.descricao_inc.Text = "Descrição"
        Me.descricao_inc.Width = 1000
        '
        'txtRetorno
        '
        Me.txtRetorno.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetorno.Location = New System.Drawing.Point(350, 533)
        Me.txtRetorno.Name = "txtRetorno"
        Me.txtRetorno.Size = New System.Drawing.Size(110, 43)
        Me.txtRetorno.TabIndex = 64
        Me.txtRetorno.Text = "&Retorno de Todas as Pendências"
        Me.txtRetorno.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.txtRetorno.UseVisualStyleBackColor = True
        Me.txtRetorno.Visible = False
        '
        'FrmEsocialSimplificado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1213, 579)
        Me.Controls.Add(Me.txtRetorno)
        Me.Controls.Add(Me.lvInconsistencias)
        Me.Controls.Add(Me.cbMarcarTodosTipo)
        Me.Controls.Add(Me.cbMarcarTodosTransmissao)
        Me.Controls.Add(Me.lvEventos)
        Me.Controls.Add(Me.lvTipo)
        Me.Controls.Add(Me.lvTransmissao)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.btnEnviar)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEsocialSimplificado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esocial Simplificado"
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsMenuPrincipal As ToolStrip
    Friend WithEvents btAtualizar As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btFechar As ToolStripButton
    Friend WithEvents lvEventos As ListView
    Friend WithEvents codigo As ColumnHeader
    Friend WithEvents tipo_evento As ColumnHeader
    Friend WithEvents usuario As ColumnHeader
    Friend WithEvents situacao As ColumnHeader
    Friend WithEvents geracao As ColumnHeader
    Friend WithEvents envio As ColumnHeader
    Friend WithEvents btnEnviar As Button
    Friend WithEvents lvTransmissao As ListView
    Friend WithEvents transmissao As ColumnHeader
    Friend WithEvents lvTipo As ListView
    Friend WithEvents Tipo As ColumnHeader
    Friend WithEvents cbMarcarTodosTransmissao As CheckBox
    Friend WithEvents cbMarcarTodosTipo As CheckBox
    Friend WithEvents processamento As ColumnHeader
    Friend WithEvents recibo As ColumnHeader
    Friend WithEvents id_envio As ColumnHeader
    Friend WithEvents layout As ColumnHeader
    Friend WithEvents ContextMenu1 As ContextMenu
    Friend WithEvents mnEnviar As MenuItem
    Friend WithEvents MenuItem11 As MenuItem
    Friend WithEvents mnGerarArquivoXML As MenuItem
    Friend WithEvents mnSepMostraKit As MenuItem
    Friend WithEvents mnMaisOpcoes As MenuItem
    Friend WithEvents MenuItem5 As MenuItem
    Friend WithEvents mnMarcarTodos As MenuItem
    Friend WithEvents mnDesmarcarTodos As MenuItem
End Class
