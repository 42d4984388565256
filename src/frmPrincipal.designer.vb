<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CadastroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuxiliaresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfastamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadastroToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SEFIPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MotivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadastrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BancosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuCentroDeCustoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CipaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuContratoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDeficienciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEntidadeEducativaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFaixaHorariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFeriadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRacaCorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSecaoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSetoresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSindicatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiposDeTerceirosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUnidadeDeNegócioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CBOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuConfiguracaoAbonoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepartamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadastroDepartamentoToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlteracaoColaboradorDepartametnoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmprestimoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostosFolhasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.INSSToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IRPFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PPRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalárioFamíliaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSalarioMinimoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonitoramentoSaúdeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanoDeSaúdeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPlanoSaudeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReembolsoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuConsReembolsooToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcorrênciaRelógioPontoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoRelógioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuOcorrenciaRelogioPontoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmpresaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ESocialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PessoalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAutonomosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuColaboradoresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuContadorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuTerceiroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventosToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadastroEventosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventosAutonômoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventosFixosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventosVariadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadastrroEventosordemEmCursoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaçãoEventosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContaContábilToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuCadastroContaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuCadastroHistoricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAssociacaoContaContábilXHistóricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHistoricoContaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovimentaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerarRPAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CálculoDaFolhaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CálculoAdiantamentoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CálculoAutônomoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CálculoTerceirosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ºSalárioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FériasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbonoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAvisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFeriasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MédiasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RescisãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AvisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEventosAdicionaisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRescisaoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuReajusteSalarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MotivoReajusteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReajusteSalárioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuReajusteAssistenciaMedicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MémoriaPagamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultaPagamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelógioToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguraçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConferênciaDeHoráriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadastroManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcorrênciasHoráriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidaçãoHorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BancoDeHorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RastreamentoDasOperaçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelatóriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReciboToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentralRelatóriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarContabilidadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArquivosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ESocialToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SefipToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DIRFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FechamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btFechamentoCompetenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerificarAtualizaçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaçãoPRIBENIAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaçãoCERESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaçãoPRIBENIAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaçãoMELVODEXToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuManutencao = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerarUpdatedatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizarEstruturaPadrãoDosMenusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btColaborador = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.btEsocial = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labelHost = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelHostname = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelDBase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNomeDatabase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsername = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNomeEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSpring = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelVersao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelVersaoSistema = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbPendenciaEsocial = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TimerCheckUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CadastroToolStripMenuItem, Me.EventosToolStripMenuItem2, Me.ContaContábilToolStripMenuItem1, Me.MovimentaçãoToolStripMenuItem, Me.RelógioToolStripMenuItem1, Me.RelatóriosToolStripMenuItem, Me.ExportaçãoToolStripMenuItem, Me.ArquivosToolStripMenuItem, Me.FechamentoToolStripMenuItem, Me.AjudaToolStripMenuItem, Me.SairToolStripMenuItem1, Me.ImportaçãoPRIBENIAToolStripMenuItem, Me.MenuManutencao, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(4, 1, 0, 1)
        Me.MenuStrip1.Size = New System.Drawing.Size(1178, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CadastroToolStripMenuItem
        '
        Me.CadastroToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AuxiliaresToolStripMenuItem, Me.EmpresaToolStripMenuItem, Me.ESocialToolStripMenuItem, Me.PessoalToolStripMenuItem, Me.ToolStripSeparator1, Me.SairToolStripMenuItem})
        Me.CadastroToolStripMenuItem.Name = "CadastroToolStripMenuItem"
        Me.CadastroToolStripMenuItem.Size = New System.Drawing.Size(66, 22)
        Me.CadastroToolStripMenuItem.Text = "C&adastro"
        '
        'AuxiliaresToolStripMenuItem
        '
        Me.AuxiliaresToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfastamentoToolStripMenuItem, Me.CadastrosToolStripMenuItem, Me.CBOToolStripMenuItem, Me.MenuConfiguracaoAbonoToolStripMenuItem, Me.DepartamentosToolStripMenuItem, Me.EmprestimoToolStripMenuItem, Me.ImpostosFolhasToolStripMenuItem, Me.MonitoramentoSaúdeToolStripMenuItem, Me.PlanoDeSaúdeToolStripMenuItem, Me.OcorrênciaRelógioPontoToolStripMenuItem, Me.ToolStripMenuItem2})
        Me.AuxiliaresToolStripMenuItem.Name = "AuxiliaresToolStripMenuItem"
        Me.AuxiliaresToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.AuxiliaresToolStripMenuItem.Text = "Auxiliares"
        '
        'AfastamentoToolStripMenuItem
        '
        Me.AfastamentoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CadastroToolStripMenuItem1, Me.SEFIPToolStripMenuItem, Me.MotivoToolStripMenuItem})
        Me.AfastamentoToolStripMenuItem.Image = CType(resources.GetObject("AfastamentoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AfastamentoToolStripMenuItem.Name = "AfastamentoToolStripMenuItem"
        Me.AfastamentoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.AfastamentoToolStripMenuItem.Text = "Afastamento"
        '
        'CadastroToolStripMenuItem1
        '
        Me.CadastroToolStripMenuItem1.Name = "CadastroToolStripMenuItem1"
        Me.CadastroToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.CadastroToolStripMenuItem1.Text = "Cadastro"
        '
        'SEFIPToolStripMenuItem
        '
        Me.SEFIPToolStripMenuItem.Name = "SEFIPToolStripMenuItem"
        Me.SEFIPToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.SEFIPToolStripMenuItem.Text = "Sefip"
        '
        'MotivoToolStripMenuItem
        '
        Me.MotivoToolStripMenuItem.Name = "MotivoToolStripMenuItem"
        Me.MotivoToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.MotivoToolStripMenuItem.Text = "Motivo"
        '
        'CadastrosToolStripMenuItem
        '
        Me.CadastrosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem, Me.BancosToolStripMenuItem, Me.MenuCategoriaToolStripMenuItem, Me.menuCentroDeCustoToolStripMenuItem, Me.CIDToolStripMenuItem, Me.CipaToolStripMenuItem, Me.MenuContratoToolStripMenuItem, Me.MenuDeficienciaToolStripMenuItem, Me.MenuEntidadeEducativaToolStripMenuItem, Me.MenuFaixaHorariosToolStripMenuItem, Me.MenuFeriadosToolStripMenuItem, Me.MenuRacaCorToolStripMenuItem, Me.MenuSecaoToolStripMenuItem, Me.MenuSetoresToolStripMenuItem1, Me.MenuSindicatoToolStripMenuItem, Me.TransportesToolStripMenuItem, Me.TiposDeTerceirosToolStripMenuItem, Me.MenuUnidadeDeNegócioToolStripMenuItem})
        Me.CadastrosToolStripMenuItem.Name = "CadastrosToolStripMenuItem"
        Me.CadastrosToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.CadastrosToolStripMenuItem.Text = "Cadastros"
        '
        'MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem
        '
        Me.MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem.Name = "MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem"
        Me.MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem.Text = "Alteração Dias Trabalhados(Mês)"
        Me.MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem.Visible = False
        '
        'BancosToolStripMenuItem
        '
        Me.BancosToolStripMenuItem.Name = "BancosToolStripMenuItem"
        Me.BancosToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.BancosToolStripMenuItem.Text = "Bancos"
        '
        'MenuCategoriaToolStripMenuItem
        '
        Me.MenuCategoriaToolStripMenuItem.Name = "MenuCategoriaToolStripMenuItem"
        Me.MenuCategoriaToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuCategoriaToolStripMenuItem.Text = "Categoria"
        '
        'menuCentroDeCustoToolStripMenuItem
        '
        Me.menuCentroDeCustoToolStripMenuItem.Name = "menuCentroDeCustoToolStripMenuItem"
        Me.menuCentroDeCustoToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.menuCentroDeCustoToolStripMenuItem.Text = "Centro de Custo"
        '
        'CIDToolStripMenuItem
        '
        Me.CIDToolStripMenuItem.Name = "CIDToolStripMenuItem"
        Me.CIDToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CIDToolStripMenuItem.Text = "CID"
        '
        'CipaToolStripMenuItem
        '
        Me.CipaToolStripMenuItem.Name = "CipaToolStripMenuItem"
        Me.CipaToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CipaToolStripMenuItem.Text = "Cipa"
        '
        'MenuContratoToolStripMenuItem
        '
        Me.MenuContratoToolStripMenuItem.Name = "MenuContratoToolStripMenuItem"
        Me.MenuContratoToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuContratoToolStripMenuItem.Text = "Contrato"
        '
        'MenuDeficienciaToolStripMenuItem
        '
        Me.MenuDeficienciaToolStripMenuItem.Name = "MenuDeficienciaToolStripMenuItem"
        Me.MenuDeficienciaToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuDeficienciaToolStripMenuItem.Text = "Deficiência"
        '
        'MenuEntidadeEducativaToolStripMenuItem
        '
        Me.MenuEntidadeEducativaToolStripMenuItem.Name = "MenuEntidadeEducativaToolStripMenuItem"
        Me.MenuEntidadeEducativaToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuEntidadeEducativaToolStripMenuItem.Text = "Entidade Educativa"
        '
        'MenuFaixaHorariosToolStripMenuItem
        '
        Me.MenuFaixaHorariosToolStripMenuItem.Name = "MenuFaixaHorariosToolStripMenuItem"
        Me.MenuFaixaHorariosToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuFaixaHorariosToolStripMenuItem.Text = "Faixa Horários"
        '
        'MenuFeriadosToolStripMenuItem
        '
        Me.MenuFeriadosToolStripMenuItem.Name = "MenuFeriadosToolStripMenuItem"
        Me.MenuFeriadosToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuFeriadosToolStripMenuItem.Text = "Feríados"
        '
        'MenuRacaCorToolStripMenuItem
        '
        Me.MenuRacaCorToolStripMenuItem.Name = "MenuRacaCorToolStripMenuItem"
        Me.MenuRacaCorToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuRacaCorToolStripMenuItem.Text = "Raça/Cor"
        '
        'MenuSecaoToolStripMenuItem
        '
        Me.MenuSecaoToolStripMenuItem.Name = "MenuSecaoToolStripMenuItem"
        Me.MenuSecaoToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuSecaoToolStripMenuItem.Text = "Seção"
        '
        'MenuSetoresToolStripMenuItem1
        '
        Me.MenuSetoresToolStripMenuItem1.Name = "MenuSetoresToolStripMenuItem1"
        Me.MenuSetoresToolStripMenuItem1.Size = New System.Drawing.Size(245, 22)
        Me.MenuSetoresToolStripMenuItem1.Text = "Setores"
        '
        'MenuSindicatoToolStripMenuItem
        '
        Me.MenuSindicatoToolStripMenuItem.Name = "MenuSindicatoToolStripMenuItem"
        Me.MenuSindicatoToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuSindicatoToolStripMenuItem.Text = "Sindicato"
        '
        'TransportesToolStripMenuItem
        '
        Me.TransportesToolStripMenuItem.Name = "TransportesToolStripMenuItem"
        Me.TransportesToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.TransportesToolStripMenuItem.Text = "Transportes"
        '
        'TiposDeTerceirosToolStripMenuItem
        '
        Me.TiposDeTerceirosToolStripMenuItem.Name = "TiposDeTerceirosToolStripMenuItem"
        Me.TiposDeTerceirosToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.TiposDeTerceirosToolStripMenuItem.Text = "Tipos de Terceiros"
        '
        'MenuUnidadeDeNegócioToolStripMenuItem
        '
        Me.MenuUnidadeDeNegócioToolStripMenuItem.Name = "MenuUnidadeDeNegócioToolStripMenuItem"
        Me.MenuUnidadeDeNegócioToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.MenuUnidadeDeNegócioToolStripMenuItem.Text = "Unidade de Negócio"
        '
        'CBOToolStripMenuItem
        '
        Me.CBOToolStripMenuItem.Name = "CBOToolStripMenuItem"
        Me.CBOToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.CBOToolStripMenuItem.Text = "CBO"
        '
        'MenuConfiguracaoAbonoToolStripMenuItem
        '
        Me.MenuConfiguracaoAbonoToolStripMenuItem.Name = "MenuConfiguracaoAbonoToolStripMenuItem"
        Me.MenuConfiguracaoAbonoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.MenuConfiguracaoAbonoToolStripMenuItem.Text = "Configuração Abono/Anuenio"
        '
        'DepartamentosToolStripMenuItem
        '
        Me.DepartamentosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CadastroDepartamentoToolStripMenuItem3, Me.AlteracaoColaboradorDepartametnoToolStripMenuItem})
        Me.DepartamentosToolStripMenuItem.Name = "DepartamentosToolStripMenuItem"
        Me.DepartamentosToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.DepartamentosToolStripMenuItem.Text = "Departamentos"
        '
        'CadastroDepartamentoToolStripMenuItem3
        '
        Me.CadastroDepartamentoToolStripMenuItem3.Name = "CadastroDepartamentoToolStripMenuItem3"
        Me.CadastroDepartamentoToolStripMenuItem3.Size = New System.Drawing.Size(274, 22)
        Me.CadastroDepartamentoToolStripMenuItem3.Text = "Cadastro"
        '
        'AlteracaoColaboradorDepartametnoToolStripMenuItem
        '
        Me.AlteracaoColaboradorDepartametnoToolStripMenuItem.Name = "AlteracaoColaboradorDepartametnoToolStripMenuItem"
        Me.AlteracaoColaboradorDepartametnoToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.AlteracaoColaboradorDepartametnoToolStripMenuItem.Text = "Alteraçao Colaborador/Departamento"
        '
        'EmprestimoToolStripMenuItem
        '
        Me.EmprestimoToolStripMenuItem.Name = "EmprestimoToolStripMenuItem"
        Me.EmprestimoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.EmprestimoToolStripMenuItem.Text = "Emprestimo"
        '
        'ImpostosFolhasToolStripMenuItem
        '
        Me.ImpostosFolhasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.INSSToolStripMenuItem1, Me.IRPFToolStripMenuItem1, Me.PPRToolStripMenuItem, Me.SalárioFamíliaToolStripMenuItem1, Me.menuSalarioMinimoToolStripMenuItem})
        Me.ImpostosFolhasToolStripMenuItem.Name = "ImpostosFolhasToolStripMenuItem"
        Me.ImpostosFolhasToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ImpostosFolhasToolStripMenuItem.Text = "Impostos Folhas"
        '
        'INSSToolStripMenuItem1
        '
        Me.INSSToolStripMenuItem1.Name = "INSSToolStripMenuItem1"
        Me.INSSToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.INSSToolStripMenuItem1.Text = "INSS"
        '
        'IRPFToolStripMenuItem1
        '
        Me.IRPFToolStripMenuItem1.Name = "IRPFToolStripMenuItem1"
        Me.IRPFToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.IRPFToolStripMenuItem1.Text = "IRPF"
        '
        'PPRToolStripMenuItem
        '
        Me.PPRToolStripMenuItem.Name = "PPRToolStripMenuItem"
        Me.PPRToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PPRToolStripMenuItem.Text = "PPR"
        '
        'SalárioFamíliaToolStripMenuItem1
        '
        Me.SalárioFamíliaToolStripMenuItem1.Name = "SalárioFamíliaToolStripMenuItem1"
        Me.SalárioFamíliaToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.SalárioFamíliaToolStripMenuItem1.Text = "Salário Família"
        '
        'menuSalarioMinimoToolStripMenuItem
        '
        Me.menuSalarioMinimoToolStripMenuItem.Name = "menuSalarioMinimoToolStripMenuItem"
        Me.menuSalarioMinimoToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.menuSalarioMinimoToolStripMenuItem.Text = "Salário Mínimo"
        '
        'MonitoramentoSaúdeToolStripMenuItem
        '
        Me.MonitoramentoSaúdeToolStripMenuItem.Name = "MonitoramentoSaúdeToolStripMenuItem"
        Me.MonitoramentoSaúdeToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.MonitoramentoSaúdeToolStripMenuItem.Text = "Monitoramento Saúde"
        '
        'PlanoDeSaúdeToolStripMenuItem
        '
        Me.PlanoDeSaúdeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuPlanoSaudeToolStripMenuItem, Me.ReembolsoToolStripMenuItem, Me.MenuConsReembolsooToolStripMenuItem})
        Me.PlanoDeSaúdeToolStripMenuItem.Name = "PlanoDeSaúdeToolStripMenuItem"
        Me.PlanoDeSaúdeToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.PlanoDeSaúdeToolStripMenuItem.Text = "Plano de Saúde"
        '
        'MenuPlanoSaudeToolStripMenuItem
        '
        Me.MenuPlanoSaudeToolStripMenuItem.Name = "MenuPlanoSaudeToolStripMenuItem"
        Me.MenuPlanoSaudeToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.MenuPlanoSaudeToolStripMenuItem.Text = "Cadastro"
        '
        'ReembolsoToolStripMenuItem
        '
        Me.ReembolsoToolStripMenuItem.Name = "ReembolsoToolStripMenuItem"
        Me.ReembolsoToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ReembolsoToolStripMenuItem.Text = "Reembolso"
        '
        'MenuConsReembolsooToolStripMenuItem
        '
        Me.MenuConsReembolsooToolStripMenuItem.Name = "MenuConsReembolsooToolStripMenuItem"
        Me.MenuConsReembolsooToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.MenuConsReembolsooToolStripMenuItem.Text = "Consulta Reembolso"
        '
        'OcorrênciaRelógioPontoToolStripMenuItem
        '
        Me.OcorrênciaRelógioPontoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GruposToolStripMenuItem, Me.TipoRelógioToolStripMenuItem, Me.menuOcorrenciaRelogioPontoToolStripMenuItem1})
        Me.OcorrênciaRelógioPontoToolStripMenuItem.Name = "OcorrênciaRelógioPontoToolStripMenuItem"
        Me.OcorrênciaRelógioPontoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.OcorrênciaRelógioPontoToolStripMenuItem.Text = "Relógio Ponto"
        '
        'GruposToolStripMenuItem
        '
        Me.GruposToolStripMenuItem.Name = "GruposToolStripMenuItem"
        Me.GruposToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.GruposToolStripMenuItem.Text = "Grupos"
        '
        'TipoRelógioToolStripMenuItem
        '
        Me.TipoRelógioToolStripMenuItem.Name = "TipoRelógioToolStripMenuItem"
        Me.TipoRelógioToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.TipoRelógioToolStripMenuItem.Text = "Modelo Relógio Ponto"
        '
        'menuOcorrenciaRelogioPontoToolStripMenuItem1
        '
        Me.menuOcorrenciaRelogioPontoToolStripMenuItem1.Name = "menuOcorrenciaRelogioPontoToolStripMenuItem1"
        Me.menuOcorrenciaRelogioPontoToolStripMenuItem1.Size = New System.Drawing.Size(210, 22)
        Me.menuOcorrenciaRelogioPontoToolStripMenuItem1.Text = "Ocorrência Relógio Ponto"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem2.Text = "Rubrica Folha"
        '
        'EmpresaToolStripMenuItem
        '
        Me.EmpresaToolStripMenuItem.Name = "EmpresaToolStripMenuItem"
        Me.EmpresaToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.EmpresaToolStripMenuItem.Text = "Empresa..."
        '
        'ESocialToolStripMenuItem
        '
        Me.ESocialToolStripMenuItem.Name = "ESocialToolStripMenuItem"
        Me.ESocialToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ESocialToolStripMenuItem.Text = "eSocial"
        '
        'PessoalToolStripMenuItem
        '
        Me.PessoalToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAutonomosToolStripMenuItem1, Me.menuColaboradoresToolStripMenuItem1, Me.menuContadorToolStripMenuItem, Me.menuTerceiroToolStripMenuItem})
        Me.PessoalToolStripMenuItem.Image = My.Resources.Resources.users
        Me.PessoalToolStripMenuItem.Name = "PessoalToolStripMenuItem"
        Me.PessoalToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.PessoalToolStripMenuItem.Text = "Pessoal"
        '
        'menuAutonomosToolStripMenuItem1
        '
        Me.menuAutonomosToolStripMenuItem1.Name = "menuAutonomosToolStripMenuItem1"
        Me.menuAutonomosToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.menuAutonomosToolStripMenuItem1.Text = "Autônomos"
        '
        'menuColaboradoresToolStripMenuItem1
        '
        Me.menuColaboradoresToolStripMenuItem1.Name = "menuColaboradoresToolStripMenuItem1"
        Me.menuColaboradoresToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.menuColaboradoresToolStripMenuItem1.Text = "Colaboradores"
        '
        'menuContadorToolStripMenuItem
        '
        Me.menuContadorToolStripMenuItem.Name = "menuContadorToolStripMenuItem"
        Me.menuContadorToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.menuContadorToolStripMenuItem.Text = "Contador"
        '
        'menuTerceiroToolStripMenuItem
        '
        Me.menuTerceiroToolStripMenuItem.Name = "menuTerceiroToolStripMenuItem"
        Me.menuTerceiroToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.menuTerceiroToolStripMenuItem.Text = "Terceiros"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SairToolStripMenuItem.Text = "Sai&r"
        '
        'EventosToolStripMenuItem2
        '
        Me.EventosToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CadastroEventosToolStripMenuItem, Me.EventosAutonômoToolStripMenuItem, Me.EventosFixosToolStripMenuItem, Me.EventosVariadosToolStripMenuItem, Me.CadastrroEventosordemEmCursoToolStripMenuItem, Me.ImportaçãoEventosToolStripMenuItem})
        Me.EventosToolStripMenuItem2.Name = "EventosToolStripMenuItem2"
        Me.EventosToolStripMenuItem2.Size = New System.Drawing.Size(60, 22)
        Me.EventosToolStripMenuItem2.Text = "Eventos"
        '
        'CadastroEventosToolStripMenuItem
        '
        Me.CadastroEventosToolStripMenuItem.Name = "CadastroEventosToolStripMenuItem"
        Me.CadastroEventosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.CadastroEventosToolStripMenuItem.Text = "Cadastro Eventos"
        '
        'EventosAutonômoToolStripMenuItem
        '
        Me.EventosAutonômoToolStripMenuItem.Name = "EventosAutonômoToolStripMenuItem"
        Me.EventosAutonômoToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.EventosAutonômoToolStripMenuItem.Text = "Eventos Autônomos"
        Me.EventosAutonômoToolStripMenuItem.Visible = False
        '
        'EventosFixosToolStripMenuItem
        '
        Me.EventosFixosToolStripMenuItem.Name = "EventosFixosToolStripMenuItem"
        Me.EventosFixosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.EventosFixosToolStripMenuItem.Text = "Eventos Fixos"
        '
        'EventosVariadosToolStripMenuItem
        '
        Me.EventosVariadosToolStripMenuItem.Name = "EventosVariadosToolStripMenuItem"
        Me.EventosVariadosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.EventosVariadosToolStripMenuItem.Text = "Eventos Variados"
        '
        'CadastrroEventosordemEmCursoToolStripMenuItem
        '
        Me.CadastrroEventosordemEmCursoToolStripMenuItem.Name = "CadastrroEventosordemEmCursoToolStripMenuItem"
        Me.CadastrroEventosordemEmCursoToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.CadastrroEventosordemEmCursoToolStripMenuItem.Text = "Eventos (ordem em Curso)"
        Me.CadastrroEventosordemEmCursoToolStripMenuItem.Visible = False
        '
        'ImportaçãoEventosToolStripMenuItem
        '
        Me.ImportaçãoEventosToolStripMenuItem.Name = "ImportaçãoEventosToolStripMenuItem"
        Me.ImportaçãoEventosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ImportaçãoEventosToolStripMenuItem.Text = "Importação Eventos folha"
        '
        'ContaContábilToolStripMenuItem1
        '
        Me.ContaContábilToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCadastroContaToolStripMenuItem, Me.menuCadastroHistoricoToolStripMenuItem, Me.menuAssociacaoContaContábilXHistóricoToolStripMenuItem, Me.menuHistoricoContaToolStripMenuItem})
        Me.ContaContábilToolStripMenuItem1.Name = "ContaContábilToolStripMenuItem1"
        Me.ContaContábilToolStripMenuItem1.Size = New System.Drawing.Size(99, 22)
        Me.ContaContábilToolStripMenuItem1.Text = "Conta Contábil"
        '
        'menuCadastroContaToolStripMenuItem
        '
        Me.menuCadastroContaToolStripMenuItem.Name = "menuCadastroContaToolStripMenuItem"
        Me.menuCadastroContaToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.menuCadastroContaToolStripMenuItem.Text = "Cadastro Conta Contábil"
        '
        'menuCadastroHistoricoToolStripMenuItem
        '
        Me.menuCadastroHistoricoToolStripMenuItem.Name = "menuCadastroHistoricoToolStripMenuItem"
        Me.menuCadastroHistoricoToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.menuCadastroHistoricoToolStripMenuItem.Text = "Cadastro Histórico"
        '
        'menuAssociacaoContaContábilXHistóricoToolStripMenuItem
        '
        Me.menuAssociacaoContaContábilXHistóricoToolStripMenuItem.Name = "menuAssociacaoContaContábilXHistóricoToolStripMenuItem"
        Me.menuAssociacaoContaContábilXHistóricoToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.menuAssociacaoContaContábilXHistóricoToolStripMenuItem.Text = "Associação Conta Contábil x Histórico"
        '
        'menuHistoricoContaToolStripMenuItem
        '
        Me.menuHistoricoContaToolStripMenuItem.Name = "menuHistoricoContaToolStripMenuItem"
        Me.menuHistoricoContaToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.menuHistoricoContaToolStripMenuItem.Text = "Histórico Conta"
        '
        'MovimentaçãoToolStripMenuItem
        '
        Me.MovimentaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GerarRPAToolStripMenuItem, Me.PagamentosToolStripMenuItem, Me.ºSalárioToolStripMenuItem, Me.FériasToolStripMenuItem, Me.RescisãoToolStripMenuItem, Me.MenuReajusteSalarioToolStripMenuItem, Me.MémoriaPagamentosToolStripMenuItem, Me.ConsultaPagamentosToolStripMenuItem})
        Me.MovimentaçãoToolStripMenuItem.Name = "MovimentaçãoToolStripMenuItem"
        Me.MovimentaçãoToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.MovimentaçãoToolStripMenuItem.Text = "&Movimentação"
        '
        'GerarRPAToolStripMenuItem
        '
        Me.GerarRPAToolStripMenuItem.Name = "GerarRPAToolStripMenuItem"
        Me.GerarRPAToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GerarRPAToolStripMenuItem.Text = "Gerar RPA"
        '
        'PagamentosToolStripMenuItem
        '
        Me.PagamentosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CálculoDaFolhaToolStripMenuItem, Me.CálculoAdiantamentoToolStripMenuItem1, Me.CálculoAutônomoToolStripMenuItem, Me.CálculoTerceirosToolStripMenuItem})
        Me.PagamentosToolStripMenuItem.Image = My.Resources.Resources.calculator
        Me.PagamentosToolStripMenuItem.Name = "PagamentosToolStripMenuItem"
        Me.PagamentosToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PagamentosToolStripMenuItem.Text = "Pagamentos"
        '
        'CálculoDaFolhaToolStripMenuItem
        '
        Me.CálculoDaFolhaToolStripMenuItem.Name = "CálculoDaFolhaToolStripMenuItem"
        Me.CálculoDaFolhaToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CálculoDaFolhaToolStripMenuItem.Text = "Cálculo Folha"
        '
        'CálculoAdiantamentoToolStripMenuItem1
        '
        Me.CálculoAdiantamentoToolStripMenuItem1.Name = "CálculoAdiantamentoToolStripMenuItem1"
        Me.CálculoAdiantamentoToolStripMenuItem1.Size = New System.Drawing.Size(193, 22)
        Me.CálculoAdiantamentoToolStripMenuItem1.Text = "Cálculo Adiantamento"
        '
        'CálculoAutônomoToolStripMenuItem
        '
        Me.CálculoAutônomoToolStripMenuItem.Name = "CálculoAutônomoToolStripMenuItem"
        Me.CálculoAutônomoToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CálculoAutônomoToolStripMenuItem.Text = "Cálculo Autônomo"
        Me.CálculoAutônomoToolStripMenuItem.Visible = False
        '
        'CálculoTerceirosToolStripMenuItem
        '
        Me.CálculoTerceirosToolStripMenuItem.Name = "CálculoTerceirosToolStripMenuItem"
        Me.CálculoTerceirosToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CálculoTerceirosToolStripMenuItem.Text = "Cálculo Terceiros"
        '
        'ºSalárioToolStripMenuItem
        '
        Me.ºSalárioToolStripMenuItem.Image = CType(resources.GetObject("ºSalárioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ºSalárioToolStripMenuItem.Name = "ºSalárioToolStripMenuItem"
        Me.ºSalárioToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ºSalárioToolStripMenuItem.Text = "13º &Salário"
        '
        'FériasToolStripMenuItem
        '
        Me.FériasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbonoToolStripMenuItem1, Me.MenuAvisoToolStripMenuItem, Me.MenuFeriasToolStripMenuItem, Me.MédiasToolStripMenuItem})
        Me.FériasToolStripMenuItem.Image = CType(resources.GetObject("FériasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FériasToolStripMenuItem.Name = "FériasToolStripMenuItem"
        Me.FériasToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FériasToolStripMenuItem.Text = "Férias"
        '
        'AbonoToolStripMenuItem1
        '
        Me.AbonoToolStripMenuItem1.Name = "AbonoToolStripMenuItem1"
        Me.AbonoToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.AbonoToolStripMenuItem1.Text = "Abono"
        '
        'MenuAvisoToolStripMenuItem
        '
        Me.MenuAvisoToolStripMenuItem.Name = "MenuAvisoToolStripMenuItem"
        Me.MenuAvisoToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.MenuAvisoToolStripMenuItem.Text = "Aviso"
        '
        'MenuFeriasToolStripMenuItem
        '
        Me.MenuFeriasToolStripMenuItem.Name = "MenuFeriasToolStripMenuItem"
        Me.MenuFeriasToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.MenuFeriasToolStripMenuItem.Text = "Férias"
        '
        'MédiasToolStripMenuItem
        '
        Me.MédiasToolStripMenuItem.Name = "MédiasToolStripMenuItem"
        Me.MédiasToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.MédiasToolStripMenuItem.Text = "Médias"
        '
        'RescisãoToolStripMenuItem
        '
        Me.RescisãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AvisoToolStripMenuItem, Me.menuEventosAdicionaisToolStripMenuItem, Me.menuRescisaoToolStripMenuItem})
        Me.RescisãoToolStripMenuItem.Image = CType(resources.GetObject("RescisãoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RescisãoToolStripMenuItem.Name = "RescisãoToolStripMenuItem"
        Me.RescisãoToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RescisãoToolStripMenuItem.Text = "&Rescisão"
        '
        'AvisoToolStripMenuItem
        '
        Me.AvisoToolStripMenuItem.Name = "AvisoToolStripMenuItem"
        Me.AvisoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.AvisoToolStripMenuItem.Text = "Aviso"
        '
        'menuEventosAdicionaisToolStripMenuItem
        '
        Me.menuEventosAdicionaisToolStripMenuItem.Name = "menuEventosAdicionaisToolStripMenuItem"
        Me.menuEventosAdicionaisToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.menuEventosAdicionaisToolStripMenuItem.Text = "Eventos Adicionais"
        Me.menuEventosAdicionaisToolStripMenuItem.Visible = False
        '
        'menuRescisaoToolStripMenuItem
        '
        Me.menuRescisaoToolStripMenuItem.Name = "menuRescisaoToolStripMenuItem"
        Me.menuRescisaoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.menuRescisaoToolStripMenuItem.Text = "Rescisão"
        '
        'MenuReajusteSalarioToolStripMenuItem
        '
        Me.MenuReajusteSalarioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MotivoReajusteToolStripMenuItem, Me.ReajusteSalárioToolStripMenuItem, Me.menuReajusteAssistenciaMedicaToolStripMenuItem})
        Me.MenuReajusteSalarioToolStripMenuItem.Name = "MenuReajusteSalarioToolStripMenuItem"
        Me.MenuReajusteSalarioToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MenuReajusteSalarioToolStripMenuItem.Text = "Reajustes"
        '
        'MotivoReajusteToolStripMenuItem
        '
        Me.MotivoReajusteToolStripMenuItem.Name = "MotivoReajusteToolStripMenuItem"
        Me.MotivoReajusteToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.MotivoReajusteToolStripMenuItem.Text = "Motivo Reajuste"
        '
        'ReajusteSalárioToolStripMenuItem
        '
        Me.ReajusteSalárioToolStripMenuItem.Name = "ReajusteSalárioToolStripMenuItem"
        Me.ReajusteSalárioToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ReajusteSalárioToolStripMenuItem.Text = "Reajuste Salário"
        '
        'menuReajusteAssistenciaMedicaToolStripMenuItem
        '
        Me.menuReajusteAssistenciaMedicaToolStripMenuItem.Name = "menuReajusteAssistenciaMedicaToolStripMenuItem"
        Me.menuReajusteAssistenciaMedicaToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.menuReajusteAssistenciaMedicaToolStripMenuItem.Text = "Reajuste Assistência Médica"
        '
        'MémoriaPagamentosToolStripMenuItem
        '
        Me.MémoriaPagamentosToolStripMenuItem.Name = "MémoriaPagamentosToolStripMenuItem"
        Me.MémoriaPagamentosToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MémoriaPagamentosToolStripMenuItem.Text = "Memória Pagamentos"
        '
        'ConsultaPagamentosToolStripMenuItem
        '
        Me.ConsultaPagamentosToolStripMenuItem.Name = "ConsultaPagamentosToolStripMenuItem"
        Me.ConsultaPagamentosToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ConsultaPagamentosToolStripMenuItem.Text = "Consulta Pagamentos"
        '
        'RelógioToolStripMenuItem1
        '
        Me.RelógioToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfiguraçãoToolStripMenuItem, Me.ImportaçãoToolStripMenuItem, Me.ConferênciaDeHoráriosToolStripMenuItem, Me.CadastroManualToolStripMenuItem, Me.OcorrênciasHoráriosToolStripMenuItem, Me.ValidaçãoHorasToolStripMenuItem, Me.BancoDeHorasToolStripMenuItem, Me.RastreamentoDasOperaçõesToolStripMenuItem})
        Me.RelógioToolStripMenuItem1.Name = "RelógioToolStripMenuItem1"
        Me.RelógioToolStripMenuItem1.Size = New System.Drawing.Size(59, 22)
        Me.RelógioToolStripMenuItem1.Text = "Relógio"
        '
        'ConfiguraçãoToolStripMenuItem
        '
        Me.ConfiguraçãoToolStripMenuItem.Name = "ConfiguraçãoToolStripMenuItem"
        Me.ConfiguraçãoToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ConfiguraçãoToolStripMenuItem.Text = "Configuração"
        '
        'ImportaçãoToolStripMenuItem
        '
        Me.ImportaçãoToolStripMenuItem.Name = "ImportaçãoToolStripMenuItem"
        Me.ImportaçãoToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ImportaçãoToolStripMenuItem.Text = "Importação"
        '
        'ConferênciaDeHoráriosToolStripMenuItem
        '
        Me.ConferênciaDeHoráriosToolStripMenuItem.Name = "ConferênciaDeHoráriosToolStripMenuItem"
        Me.ConferênciaDeHoráriosToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ConferênciaDeHoráriosToolStripMenuItem.Text = "Conferência de Horários"
        '
        'CadastroManualToolStripMenuItem
        '
        Me.CadastroManualToolStripMenuItem.Name = "CadastroManualToolStripMenuItem"
        Me.CadastroManualToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.CadastroManualToolStripMenuItem.Text = "Cadastro Manual"
        '
        'OcorrênciasHoráriosToolStripMenuItem
        '
        Me.OcorrênciasHoráriosToolStripMenuItem.Name = "OcorrênciasHoráriosToolStripMenuItem"
        Me.OcorrênciasHoráriosToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.OcorrênciasHoráriosToolStripMenuItem.Text = "Ocorrências Relógio"
        '
        'ValidaçãoHorasToolStripMenuItem
        '
        Me.ValidaçãoHorasToolStripMenuItem.Name = "ValidaçãoHorasToolStripMenuItem"
        Me.ValidaçãoHorasToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ValidaçãoHorasToolStripMenuItem.Text = "Validação Horas"
        '
        'BancoDeHorasToolStripMenuItem
        '
        Me.BancoDeHorasToolStripMenuItem.Name = "BancoDeHorasToolStripMenuItem"
        Me.BancoDeHorasToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.BancoDeHorasToolStripMenuItem.Text = "Banco de Horas"
        '
        'RastreamentoDasOperaçõesToolStripMenuItem
        '
        Me.RastreamentoDasOperaçõesToolStripMenuItem.Name = "RastreamentoDasOperaçõesToolStripMenuItem"
        Me.RastreamentoDasOperaçõesToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.RastreamentoDasOperaçõesToolStripMenuItem.Text = "Rastreamento das Operações"
        '
        'RelatóriosToolStripMenuItem
        '
        Me.RelatóriosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReciboToolStripMenuItem, Me.CentralRelatóriosToolStripMenuItem})
        Me.RelatóriosToolStripMenuItem.Name = "RelatóriosToolStripMenuItem"
        Me.RelatóriosToolStripMenuItem.Size = New System.Drawing.Size(71, 22)
        Me.RelatóriosToolStripMenuItem.Text = "&Relatórios"
        '
        'ReciboToolStripMenuItem
        '
        Me.ReciboToolStripMenuItem.Image = My.Resources.Resources.calculator_accept
        Me.ReciboToolStripMenuItem.Name = "ReciboToolStripMenuItem"
        Me.ReciboToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ReciboToolStripMenuItem.Text = "&Recibo..."
        Me.ReciboToolStripMenuItem.Visible = False
        '
        'CentralRelatóriosToolStripMenuItem
        '
        Me.CentralRelatóriosToolStripMenuItem.Name = "CentralRelatóriosToolStripMenuItem"
        Me.CentralRelatóriosToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CentralRelatóriosToolStripMenuItem.Text = "&Central Relatórios"
        '
        'ExportaçãoToolStripMenuItem
        '
        Me.ExportaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarContabilidadeToolStripMenuItem})
        Me.ExportaçãoToolStripMenuItem.Name = "ExportaçãoToolStripMenuItem"
        Me.ExportaçãoToolStripMenuItem.Size = New System.Drawing.Size(78, 22)
        Me.ExportaçãoToolStripMenuItem.Text = "Exportação"
        '
        'ExportarContabilidadeToolStripMenuItem
        '
        Me.ExportarContabilidadeToolStripMenuItem.Name = "ExportarContabilidadeToolStripMenuItem"
        Me.ExportarContabilidadeToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ExportarContabilidadeToolStripMenuItem.Text = "Exportar Contabilidade"
        '
        'ArquivosToolStripMenuItem
        '
        Me.ArquivosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ESocialToolStripMenuItem1, Me.SefipToolStripMenuItem1, Me.DIRFToolStripMenuItem, Me.ConsultaToolStripMenuItem1})
        Me.ArquivosToolStripMenuItem.Name = "ArquivosToolStripMenuItem"
        Me.ArquivosToolStripMenuItem.Size = New System.Drawing.Size(66, 22)
        Me.ArquivosToolStripMenuItem.Text = "Arquivos"
        '
        'ESocialToolStripMenuItem1
        '
        Me.ESocialToolStripMenuItem1.Name = "ESocialToolStripMenuItem1"
        Me.ESocialToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.ESocialToolStripMenuItem1.Text = "eSocial"
        '
        'SefipToolStripMenuItem1
        '
        Me.SefipToolStripMenuItem1.Name = "SefipToolStripMenuItem1"
        Me.SefipToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.SefipToolStripMenuItem1.Text = "Sefip"
        '
        'DIRFToolStripMenuItem
        '
        Me.DIRFToolStripMenuItem.Name = "DIRFToolStripMenuItem"
        Me.DIRFToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.DIRFToolStripMenuItem.Text = "D.I.R.F."
        '
        'ConsultaToolStripMenuItem1
        '
        Me.ConsultaToolStripMenuItem1.Name = "ConsultaToolStripMenuItem1"
        Me.ConsultaToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.ConsultaToolStripMenuItem1.Text = "Consulta"
        '
        'FechamentoToolStripMenuItem
        '
        Me.FechamentoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btFechamentoCompetenciaToolStripMenuItem})
        Me.FechamentoToolStripMenuItem.Name = "FechamentoToolStripMenuItem"
        Me.FechamentoToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.FechamentoToolStripMenuItem.Text = "Fechamento"
        '
        'btFechamentoCompetenciaToolStripMenuItem
        '
        Me.btFechamentoCompetenciaToolStripMenuItem.Name = "btFechamentoCompetenciaToolStripMenuItem"
        Me.btFechamentoCompetenciaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.btFechamentoCompetenciaToolStripMenuItem.Text = "Fechamento Competência"
        '
        'AjudaToolStripMenuItem
        '
        Me.AjudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerificarAtualizaçõesToolStripMenuItem})
        Me.AjudaToolStripMenuItem.Name = "AjudaToolStripMenuItem"
        Me.AjudaToolStripMenuItem.Size = New System.Drawing.Size(50, 22)
        Me.AjudaToolStripMenuItem.Text = "&Ajuda"
        '
        'VerificarAtualizaçõesToolStripMenuItem
        '
        Me.VerificarAtualizaçõesToolStripMenuItem.Name = "VerificarAtualizaçõesToolStripMenuItem"
        Me.VerificarAtualizaçõesToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.VerificarAtualizaçõesToolStripMenuItem.Text = "Verificar Atualizações..."
        '
        'SairToolStripMenuItem1
        '
        Me.SairToolStripMenuItem1.Name = "SairToolStripMenuItem1"
        Me.SairToolStripMenuItem1.Size = New System.Drawing.Size(38, 22)
        Me.SairToolStripMenuItem1.Text = "Sair"
        '
        'ImportaçãoPRIBENIAToolStripMenuItem
        '
        Me.ImportaçãoPRIBENIAToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaçãoCERESToolStripMenuItem, Me.ImportaçãoPRIBENIAToolStripMenuItem1, Me.ImportaçãoMELVODEXToolStripMenuItem1})
        Me.ImportaçãoPRIBENIAToolStripMenuItem.Name = "ImportaçãoPRIBENIAToolStripMenuItem"
        Me.ImportaçãoPRIBENIAToolStripMenuItem.Size = New System.Drawing.Size(80, 22)
        Me.ImportaçãoPRIBENIAToolStripMenuItem.Text = "Importação"
        Me.ImportaçãoPRIBENIAToolStripMenuItem.Visible = False
        '
        'ImportaçãoCERESToolStripMenuItem
        '
        Me.ImportaçãoCERESToolStripMenuItem.Name = "ImportaçãoCERESToolStripMenuItem"
        Me.ImportaçãoCERESToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ImportaçãoCERESToolStripMenuItem.Text = "Importação CERES"
        '
        'ImportaçãoPRIBENIAToolStripMenuItem1
        '
        Me.ImportaçãoPRIBENIAToolStripMenuItem1.Name = "ImportaçãoPRIBENIAToolStripMenuItem1"
        Me.ImportaçãoPRIBENIAToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.ImportaçãoPRIBENIAToolStripMenuItem1.Text = "Importação PRIBENIA"
        '
        'ImportaçãoMELVODEXToolStripMenuItem1
        '
        Me.ImportaçãoMELVODEXToolStripMenuItem1.Name = "ImportaçãoMELVODEXToolStripMenuItem1"
        Me.ImportaçãoMELVODEXToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.ImportaçãoMELVODEXToolStripMenuItem1.Text = "Importação MELVODEX"
        '
        'MenuManutencao
        '
        Me.MenuManutencao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GerarUpdatedatToolStripMenuItem, Me.AtualizarEstruturaPadrãoDosMenusToolStripMenuItem})
        Me.MenuManutencao.Name = "MenuManutencao"
        Me.MenuManutencao.Size = New System.Drawing.Size(117, 22)
        Me.MenuManutencao.Text = "<MANUTENÇÃO>"
        '
        'GerarUpdatedatToolStripMenuItem
        '
        Me.GerarUpdatedatToolStripMenuItem.Name = "GerarUpdatedatToolStripMenuItem"
        Me.GerarUpdatedatToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.GerarUpdatedatToolStripMenuItem.Text = "&Gerar update.dat"
        '
        'AtualizarEstruturaPadrãoDosMenusToolStripMenuItem
        '
        Me.AtualizarEstruturaPadrãoDosMenusToolStripMenuItem.Name = "AtualizarEstruturaPadrãoDosMenusToolStripMenuItem"
        Me.AtualizarEstruturaPadrãoDosMenusToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.AtualizarEstruturaPadrãoDosMenusToolStripMenuItem.Text = "Atualizar Estrutura Padrão dos Menus..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(12, 22)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btColaborador, Me.ToolStripButton5, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.btEsocial})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1178, 42)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btColaborador
        '
        Me.btColaborador.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btColaborador.Image = CType(resources.GetObject("btColaborador.Image"), System.Drawing.Image)
        Me.btColaborador.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btColaborador.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btColaborador.Name = "btColaborador"
        Me.btColaborador.Size = New System.Drawing.Size(36, 39)
        Me.btColaborador.ToolTipText = "Colaborador"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(32, 39)
        Me.ToolStripButton5.Text = "btAfastamento"
        Me.ToolStripButton5.ToolTipText = "Afastamento"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 39)
        Me.ToolStripButton1.Text = "Cálculo Folha"
        Me.ToolStripButton1.ToolTipText = "Cálculo da Folha"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(31, 39)
        Me.ToolStripButton2.Text = "13º Salário"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(39, 39)
        Me.ToolStripButton3.Text = "Férias"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(39, 39)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "Rescisão"
        '
        'btEsocial
        '
        Me.btEsocial.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btEsocial.Image = CType(resources.GetObject("btEsocial.Image"), System.Drawing.Image)
        Me.btEsocial.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btEsocial.Name = "btEsocial"
        Me.btEsocial.Size = New System.Drawing.Size(28, 39)
        Me.btEsocial.ToolTipText = "eSocial"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.StatusStrip1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 66)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1178, 421)
        Me.TableLayoutPanel2.TabIndex = 14
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelHost, Me.labelHostname, Me.labelSeparador1, Me.labelDBase, Me.labelNomeDatabase, Me.labelSeparador3, Me.labelUsuario, Me.labelUsername, Me.labelSeparador2, Me.labelEmpresa, Me.labelNomeEmpresa, Me.labelSpring, Me.labelVersao, Me.labelVersaoSistema})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 399)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1178, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'labelHost
        '
        Me.labelHost.BackColor = System.Drawing.Color.Transparent
        Me.labelHost.Name = "labelHost"
        Me.labelHost.Size = New System.Drawing.Size(94, 17)
        Me.labelHost.Text = "Servidor MySQL:"
        '
        'labelHostname
        '
        Me.labelHostname.BackColor = System.Drawing.Color.Transparent
        Me.labelHostname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelHostname.Name = "labelHostname"
        Me.labelHostname.Size = New System.Drawing.Size(12, 17)
        Me.labelHostname.Text = "-"
        '
        'labelSeparador1
        '
        Me.labelSeparador1.BackColor = System.Drawing.Color.Transparent
        Me.labelSeparador1.Name = "labelSeparador1"
        Me.labelSeparador1.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador1.Text = "     "
        '
        'labelDBase
        '
        Me.labelDBase.BackColor = System.Drawing.Color.Transparent
        Me.labelDBase.Name = "labelDBase"
        Me.labelDBase.Size = New System.Drawing.Size(95, 17)
        Me.labelDBase.Text = "Banco de Dados:"
        '
        'labelNomeDatabase
        '
        Me.labelNomeDatabase.BackColor = System.Drawing.Color.Transparent
        Me.labelNomeDatabase.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelNomeDatabase.Name = "labelNomeDatabase"
        Me.labelNomeDatabase.Size = New System.Drawing.Size(12, 17)
        Me.labelNomeDatabase.Text = "-"
        '
        'labelSeparador3
        '
        Me.labelSeparador3.BackColor = System.Drawing.Color.Transparent
        Me.labelSeparador3.Name = "labelSeparador3"
        Me.labelSeparador3.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador3.Text = "     "
        '
        'labelUsuario
        '
        Me.labelUsuario.BackColor = System.Drawing.Color.Transparent
        Me.labelUsuario.Name = "labelUsuario"
        Me.labelUsuario.Size = New System.Drawing.Size(50, 17)
        Me.labelUsuario.Text = "Usuário:"
        '
        'labelUsername
        '
        Me.labelUsername.BackColor = System.Drawing.Color.Transparent
        Me.labelUsername.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelUsername.Name = "labelUsername"
        Me.labelUsername.Size = New System.Drawing.Size(12, 17)
        Me.labelUsername.Text = "-"
        '
        'labelSeparador2
        '
        Me.labelSeparador2.BackColor = System.Drawing.Color.Transparent
        Me.labelSeparador2.Name = "labelSeparador2"
        Me.labelSeparador2.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador2.Text = "     "
        '
        'labelEmpresa
        '
        Me.labelEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.labelEmpresa.Name = "labelEmpresa"
        Me.labelEmpresa.Size = New System.Drawing.Size(55, 17)
        Me.labelEmpresa.Text = "Empresa:"
        '
        'labelNomeEmpresa
        '
        Me.labelNomeEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.labelNomeEmpresa.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelNomeEmpresa.Name = "labelNomeEmpresa"
        Me.labelNomeEmpresa.Size = New System.Drawing.Size(12, 17)
        Me.labelNomeEmpresa.Text = "-"
        '
        'labelSpring
        '
        Me.labelSpring.BackColor = System.Drawing.Color.Transparent
        Me.labelSpring.Name = "labelSpring"
        Me.labelSpring.Size = New System.Drawing.Size(699, 17)
        Me.labelSpring.Spring = True
        '
        'labelVersao
        '
        Me.labelVersao.BackColor = System.Drawing.Color.Transparent
        Me.labelVersao.Name = "labelVersao"
        Me.labelVersao.Size = New System.Drawing.Size(44, 17)
        Me.labelVersao.Text = "Versão:"
        '
        'labelVersaoSistema
        '
        Me.labelVersaoSistema.BackColor = System.Drawing.Color.Transparent
        Me.labelVersaoSistema.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelVersaoSistema.Name = "labelVersaoSistema"
        Me.labelVersaoSistema.Size = New System.Drawing.Size(12, 17)
        Me.labelVersaoSistema.Text = "-"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 320.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 348.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbPendenciaEsocial, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1178, 399)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'lbPendenciaEsocial
        '
        Me.lbPendenciaEsocial.AutoSize = True
        Me.lbPendenciaEsocial.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbPendenciaEsocial.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPendenciaEsocial.ForeColor = System.Drawing.Color.Red
        Me.lbPendenciaEsocial.Location = New System.Drawing.Point(322, 375)
        Me.lbPendenciaEsocial.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbPendenciaEsocial.Name = "lbPendenciaEsocial"
        Me.lbPendenciaEsocial.Size = New System.Drawing.Size(506, 24)
        Me.lbPendenciaEsocial.TabIndex = 6
        Me.lbPendenciaEsocial.Text = "EXISTE PENDÊNCIA ESOCIAL"
        Me.lbPendenciaEsocial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbPendenciaEsocial.Visible = False
        '
        'PictureBox3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox3, 3)
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Image = My.Resources.Resources.folha
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(1178, 159)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 159)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(320, 240)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(830, 284)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(348, 115)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 5
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1178, 487)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmPrincipal"
        Me.Text = "folha.NET - Módulo de Folha de Pagamento Corporativa do Setor Elétrico"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Private components As System.ComponentModel.IContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CadastroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AuxiliaresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CBOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btColaborador As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labelHost As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelHostname As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelDBase As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelNomeDatabase As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelUsername As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelEmpresa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelNomeEmpresa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSpring As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelVersao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelVersaoSistema As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MovimentaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DepartamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatóriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReciboToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmpresaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CentralRelatóriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ºSalárioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FériasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerificarAtualizaçõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerCheckUpdate As System.Windows.Forms.Timer
    Friend WithEvents MenuManutencao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtualizarEstruturaPadrãoDosMenusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GerarUpdatedatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportarContabilidadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RescisãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents AfastamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastroToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SEFIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MotivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ESocialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelógioToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguraçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastroManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValidaçãoHorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OcorrênciaRelógioPontoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OcorrênciasHoráriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BancoDeHorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RastreamentoDasOperaçõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonitoramentoSaúdeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmprestimoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanoDeSaúdeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastroDepartamentoToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlteracaoColaboradorDepartametnoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostosFolhasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents INSSToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IRPFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalárioFamíliaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFeriadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSecaoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSetoresToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRacaCorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDeficienciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuContratoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSindicatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUnidadeDeNegócioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuEntidadeEducativaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFaixaHorariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPlanoSaudeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReembolsoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuConsReembolsooToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaçãoPRIBENIAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BancosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuConfiguracaoAbonoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuReajusteSalarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CipaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArquivosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ESocialToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SefipToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DIRFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalarioMinimoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAvisoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFeriasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PPRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContaContábilToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCadastroContaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCadastroHistoricoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAssociacaoContaContábilXHistóricoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHistoricoContaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AvisoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRescisaoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEventosAdicionaisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoRelógioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuOcorrenciaRelogioPontoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConferênciaDeHoráriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btEsocial As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbPendenciaEsocial As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents menuCentroDeCustoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaçãoPRIBENIAToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaçãoMELVODEXToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaçãoCERESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PessoalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAutonomosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuColaboradoresToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTerceiroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuContadorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventosToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventosFixosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventosVariadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventosAutonômoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PagamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CálculoDaFolhaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CálculoAdiantamentoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CálculoAutônomoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CálculoTerceirosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaçãoEventosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastroEventosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastrroEventosordemEmCursoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MémoriaPagamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MotivoReajusteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReajusteSalárioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReajusteAssistenciaMedicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TiposDeTerceirosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GerarRPAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultaPagamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MédiasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbonoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FechamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btFechamentoCompetenciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


End Class
