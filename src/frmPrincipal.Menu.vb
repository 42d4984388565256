' Handlers for the main window's menus and toolbar, plus two start-up checks against the MySQL
' database. Almost every handler creates a new screen and shows it modelessly, with this window as
' owner. Load fills the status bar, starts Timer1 and runs the CNH expiry check. The first Timer1
' tick runs the eSocial pending check once and then stops the timer. Both checks build SQL text,
' run it through Modulos.classMySQL into an ADODB recordset and only test whether any row came
' back. Several handlers serve a menu item and a toolbar button at once, and two handlers end the
' process or report a missing function instead of opening a screen.
Option Explicit On

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region " MENU RELOGIO "

    ''' <summary>
    ''' Importação de Horários
    ''' </summary>
    Private Sub ImportaçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaçãoToolStripMenuItem.Click
        ' Each click builds a new instance. Clicking twice opens two independent windows, because
        ' nothing here looks for a screen of that type that is already open.
        Dim frm As New FrmRelogio

        ' Show(Me) returns at once and makes this form the owner. The new screen stays above the
        ' main window and is minimized and closed together with it. Every other handler in this
        ' file that opens a screen follows the same pattern.
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Configuração do Relógio de Ponto
    ''' </summary>
    Private Sub ConfiguraçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfiguraçãoToolStripMenuItem.Click
        Dim frm As New FrmConfiguracaoRelogio

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Cadastro Manual de Horário
    ''' </summary>
    Private Sub CadastroManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CadastroManualToolStripMenuItem.Click
        Dim frm As New FrmRelogioManual

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Validação de Horário
    ''' </summary>
    Private Sub ValidaçãoHorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidaçãoHorasToolStripMenuItem.Click
        Dim frm As New FrmRelogioValidacao

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Ocorrências de Horários
    ''' </summary>
    Private Sub OcorrênciasHoráriosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OcorrênciasHoráriosToolStripMenuItem.Click

        ' The Ocorrências item opens FrmRelogioJustificativaMeses, so the summary text and the
        ' screen name do not match word for word. The Handles clause is what decides the wiring.
        Dim frm As New FrmRelogioJustificativaMeses

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Banco de Horas
    ''' </summary>
    Private Sub BancoDeHorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BancoDeHorasToolStripMenuItem.Click

        Dim frm As New FrmRelogioBancoHoras

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Rastreamento das Operações
    ''' </summary>
    Private Sub RastreamentoDasOperaçõesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RastreamentoDasOperaçõesToolStripMenuItem.Click

        Dim frm As New FrmRastreamentoPonto

        frm.Show(Me)

    End Sub

#End Region

    ''' <summary>
    ''' Cadastro de Rubrica
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        ' The item keeps a generic designer name, ToolStripMenuItem2. The summary above is what
        ' ties it to FrmCadastroRubrica here, so check the menu text before renaming it.
        Dim frm As New FrmCadastroRubrica

        frm.Show(Me)
    End Sub

    Private Sub MonitoramentoSaúdeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonitoramentoSaúdeToolStripMenuItem.Click
        Dim frm As New frmMonitoramentoSaude

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The item name keeps the spelling "Departametno". A Handles clause must name the control
    ''' field exactly, so renaming the item in the designer means renaming it here too.
    ''' </summary>
    Private Sub AlteracaoColaboradorDepartametnoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlteracaoColaboradorDepartametnoToolStripMenuItem.Click

        Dim frm As New frmAlteracaoDepartamento

        frm.Show(Me)
    End Sub

    Private Sub CadastroDepartamentoToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CadastroDepartamentoToolStripMenuItem3.Click
        Dim frm As New frmCadastroDepto

        frm.Show(Me)
    End Sub

    Private Sub INSSToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles INSSToolStripMenuItem1.Click
        Dim frm As New frmCadastroINSS

        frm.Show(Me)
    End Sub

    Private Sub IRPFToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IRPFToolStripMenuItem1.Click
        Dim frm As New frmCadastroIRPF

        frm.Show(Me)
    End Sub

    Private Sub SalárioFamíliaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalárioFamíliaToolStripMenuItem1.Click
        Dim frm As New frmCadastroSalarioFamilia

        frm.Show(Me)
    End Sub

    Private Sub MenuFeriadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFeriadosToolStripMenuItem.Click
        Dim frm As New FrmCadastroFeriado

        frm.Show(Me)
    End Sub

    Private Sub MenuSecaoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSecaoToolStripMenuItem.Click
        Dim frm As New frmCadastroSecao

        frm.Show(Me)
    End Sub

    Private Sub MenuSetoresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSetoresToolStripMenuItem1.Click
        Dim frm As New frmCadastroSetor

        frm.Show(Me)
    End Sub

    Private Sub MenuRacaCorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRacaCorToolStripMenuItem.Click
        Dim frm As New frmCadastroRaca

        frm.Show(Me)
    End Sub

    Private Sub MenuDeficienciaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeficienciaToolStripMenuItem.Click
        Dim frm As New frmDeficiencia

        frm.Show(Me)
    End Sub

    Private Sub MenuContratoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuContratoToolStripMenuItem.Click
        Dim frm As New frmCadastroContrato

        frm.Show(Me)
    End Sub

    Private Sub MenuSindicatoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSindicatoToolStripMenuItem.Click
        Dim frm As New frmSindicato

        frm.Show(Me)
    End Sub

    Private Sub MenuUnidadeDeNegócioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUnidadeDeNegócioToolStripMenuItem.Click
        Dim frm As New FrmCadastroUnidadeNegocio

        frm.Show(Me)
    End Sub

    Private Sub MenuCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCategoriaToolStripMenuItem.Click
        Dim frm As New frmCadastroCategoria

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The method name says "Mês" but the Handles clause names
    ''' MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem. Only the Handles clause decides which item
    ''' fires this handler.
    ''' </summary>
    Private Sub MenuAlteracaoDiasTrabalhadosMêsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAlteracaoDiasTrabalhadosMesToolStripMenuItem.Click
        Dim frm As New FrmAlteracaoDiasTrabalhado

        frm.Show(Me)
    End Sub

    Private Sub MenuEntidadeEducativaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEntidadeEducativaToolStripMenuItem.Click
        Dim frm As New FrmCadastroEnsino

        frm.Show(Me)
    End Sub


    Private Sub MenuFaixaHorariosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFaixaHorariosToolStripMenuItem.Click
        Dim frm As New FrmCadastroHorario

        frm.Show(Me)
    End Sub

    Private Sub TransportesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransportesToolStripMenuItem.Click
        Dim frm As New FrmCadastroTransporte

        frm.Show(Me)
    End Sub

    Private Sub MenuPlanoSaudeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPlanoSaudeToolStripMenuItem.Click
        Dim frm As New FrmCadastroPlanoSaude

        frm.Show(Me)
    End Sub

    Private Sub ReembolsoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReembolsoToolStripMenuItem.Click
        Dim frm As New FrmCadastroPlanoSaudeReembolso

        frm.Show(Me)
    End Sub

    Private Sub MenuConsReembolsooToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuConsReembolsooToolStripMenuItem.Click
        Dim frm As New FrmConsultaReembolso

        frm.Show(Me)
    End Sub

    Private Sub BancosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BancosToolStripMenuItem.Click
        Dim frm As New FrmCadastroBanco

        frm.Show(Me)
    End Sub

    Private Sub MenuConfiguracaoAbonoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuConfiguracaoAbonoToolStripMenuItem.Click
        Dim frm As New FrmConfiguracaoAbono

        frm.Show(Me)
    End Sub

    Private Sub CipaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CipaToolStripMenuItem.Click
        Dim frm As New FrmCadastroCipa

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' This file has three separate eSocial entries: this generation item,
    ''' ConsultaToolStripMenuItem1 for FrmConsultaEnvioEsocial, and btEsocial for
    ''' FrmEsocialSimplificado.
    ''' </summary>
    Private Sub ESocialToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ESocialToolStripMenuItem1.Click
        Dim frm As New frmGeracaoArquivoESocial

        frm.Show(Me)
    End Sub

    Private Sub SefipToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SefipToolStripMenuItem1.Click
        Dim frm As New frmGfipsEmitidas

        frm.Show(Me)
    End Sub


    Private Sub DIRFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DIRFToolStripMenuItem.Click
        Dim frm As New FrmGeracaoArquivoDirf

        frm.Show(Me)
    End Sub

    Private Sub ConsultaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultaToolStripMenuItem1.Click
        Dim frm As New FrmConsultaEnvioEsocial

        frm.Show(Me)
    End Sub

    Private Sub menuSalarioMinimoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalarioMinimoToolStripMenuItem.Click
        Dim frm As New FrmCadastroSalarioMinimo

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The Férias menu item and ToolStripButton3 share this handler, so changing it changes what
    ''' both open.
    ''' </summary>
    Private Sub MenuFeriasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFeriasToolStripMenuItem.Click, ToolStripButton3.Click
        Dim frm As New frmFerias

        frm.Show(Me)
    End Sub

    Private Sub MenuAvisoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAvisoToolStripMenuItem.Click
        Dim frm As New FrmAvisoFerias

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' End stops the whole program at once instead of closing forms normally, so no window's
    ''' closing code runs. Both Sair items are wired to this handler.
    ''' </summary>
    Private Sub SairToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SairToolStripMenuItem1.Click, SairToolStripMenuItem.Click
        End
    End Sub

    Private Sub PPRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PPRToolStripMenuItem.Click
        Dim frm As New FrmCadastroPRL

        frm.Show(Me)
    End Sub

    Private Sub EmprestimoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmprestimoToolStripMenuItem.Click
        Dim frm As New FrmCadastroEmprestimo

        frm.Show(Me)
    End Sub

    Private Sub menuCadastroContaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCadastroContaToolStripMenuItem.Click
        Dim frm As New FrmCadastroContaContabil

        frm.Show(Me)
    End Sub

    Private Sub menuCadastroHistoricoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCadastroHistoricoToolStripMenuItem.Click
        Dim frm As New FrmCadastroHistorico

        frm.Show(Me)
    End Sub

    Private Sub menuAssociacaoContaContábilXHistóricoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAssociacaoContaContábilXHistóricoToolStripMenuItem.Click
        Dim frm As New FrmAssociarContas

        frm.Show(Me)
    End Sub


    Private Sub menuHistoricoContaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHistoricoContaToolStripMenuItem.Click

        Dim frm As New FrmHistoricoContas

        frm.Show(Me)

    End Sub

    ''' <summary>
    ''' The Rescisão menu item and ToolStripButton4 share this handler.
    ''' </summary>
    Private Sub menuRescisaoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRescisaoToolStripMenuItem.Click, ToolStripButton4.Click

        Dim frm As New FrmCadastroRescisao

        frm.Show(Me)

    End Sub

    Private Sub AvisoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvisoToolStripMenuItem.Click
        Dim frm As New FrmAvisoRescisao

        frm.Show(Me)
    End Sub

    Private Sub menuEventosAdicionaisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEventosAdicionaisToolStripMenuItem.Click

        Dim frm As New FrmEventosRescisao

        frm.Show(Me)

    End Sub

    Private Sub menuOcorrenciaRelogioPontoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOcorrenciaRelogioPontoToolStripMenuItem1.Click

        Dim frm As New FrmCadastroOcorrenciaPonto

        frm.Show(Me)

    End Sub


    Private Sub TipoRelógioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipoRelógioToolStripMenuItem.Click

        Dim frm As New FrmCadastroRelogio

        frm.Show(Me)

    End Sub


    Private Sub GruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GruposToolStripMenuItem.Click
        Dim frm As New FrmCadastroGrupo

        frm.Show(Me)
    End Sub

    Private Sub ConferênciaDeHoráriosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConferênciaDeHoráriosToolStripMenuItem.Click

        Dim frm As New FrmRelogioPreValidacao

        frm.Show(Me)

    End Sub

    Private Sub btEsocial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEsocial.Click
        Dim frm As New FrmEsocialSimplificado

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Public, so it can be called from outside this form as well as from Timer1_Tick. It sets the
    ''' visibility of lbPendenciaEsocial from whether any eventosEsocial row is not marked
    ''' 'Enviado'.
    ''' </summary>
    Public Sub VerificarPendenciaEsocial()

        Dim SQL As String = String.Empty
        Dim _Recordset As New ADODB.Recordset

        ' Any exception, such as a failed connection or query, is swallowed. lbPendenciaEsocial
        ' then keeps whatever visibility it had before the call.
        Try
            SQL = "SELECT * "
            SQL += "FROM eventosEsocial "
            ' Ifnull maps a NULL status to '' so those rows count as pending. Without it, NULL <>
            ' 'Enviado' evaluates to NULL in MySQL and those rows would drop out of the result.
            SQL += "WHERE Ifnull(status,'') <> 'Enviado' "

            Call Modulos.classMySQL.Consultar(SQL, _Recordset, True, True)

            ' Only EOF is read. A single pending row is enough to show the label, and no field
            ' values are used.
            If _Recordset.EOF = False Then
                lbPendenciaEsocial.Visible = True
            Else
                lbPendenciaEsocial.Visible = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' This runs the first time the interval elapses after frmPrincipal_Load starts the timer.
        VerificarPendenciaEsocial()


        ' Stopping after the first tick makes this a one-shot delayed check. Without the Stop, the
        ' query would run again on every interval.
        Timer1.Stop()

    End Sub

    Private Sub menuCentroDeCustoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCentroDeCustoToolStripMenuItem.Click
        Dim frm As New FrmCadastroCentroCusto

        frm.Show(Me)
    End Sub

    Private Sub ImportaçãoMELVODEXToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaçãoMELVODEXToolStripMenuItem1.Click
        Dim frm As New FrmImportcaoMELVODEX
        frm.Show(Me)
    End Sub

    Private Sub ImportaçãoPRIBENIAToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaçãoPRIBENIAToolStripMenuItem1.Click
        Dim frm As New FrmImportacaoPribenia
        frm.Show(Me)
    End Sub


    Private Sub ImportaçãoCERESToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaçãoCERESToolStripMenuItem.Click
        Dim frm As New FrmImportacaoCERES
        frm.Show(Me)
    End Sub

    Private Sub menuAutonomosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAutonomosToolStripMenuItem1.Click
        Dim frm As New FrmCadastroAutonomos

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The Colaboradores menu item and the btColaborador toolbar button share this handler.
    ''' </summary>
    Private Sub menuColaboradoresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuColaboradoresToolStripMenuItem1.Click, btColaborador.Click
        Dim frm As New frmCadastroColaborador

        frm.Show(Me)
    End Sub

    Private Sub menuTerceiroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuTerceiroToolStripMenuItem.Click
        Dim frm As New FrmCadastroTerceiro

        frm.Show(Me)
    End Sub

    Private Sub menuContadorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuContadorToolStripMenuItem.Click
        Dim frm As New FrmCadastroContador

        frm.Show(Me)
    End Sub

    Private Sub EventosFixosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventosFixosToolStripMenuItem.Click
        Dim frm As New FrmEventosFixo

        frm.Show(Me)
    End Sub

    Private Sub EventosVariadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventosVariadosToolStripMenuItem.Click
        Dim frm As New FrmEventoVariavel

        frm.Show(Me)
    End Sub

    Private Sub EventosAutonômoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventosAutonômoToolStripMenuItem.Click
        Dim frm As New FrmEventosAutonomo

        frm.Show(Me)
    End Sub

    Private Sub CálculoAutônomoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CálculoAutônomoToolStripMenuItem.Click
        Dim frm As New FrmLancamentoAutonomo

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The payroll calculation menu item and ToolStripButton1 share this handler.
    ''' </summary>
    Private Sub CálculoDaFolhaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CálculoDaFolhaToolStripMenuItem.Click, ToolStripButton1.Click
        Dim frm As New frmCalculoFolha

        frm.Show(Me)
    End Sub

    Private Sub CálculoAdiantamentoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CálculoAdiantamentoToolStripMenuItem1.Click

        Dim frm As New FrmAdiantamento

        frm.Show(Me)

    End Sub

    Private Sub ImportaçãoEventosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ImportaçãoEventosToolStripMenuItem.Click

        Dim frm As New FrmImportacaoEventos

        frm.Show(Me)
    End Sub

    Private Sub CadastroEventosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CadastroEventosToolStripMenuItem.Click
        Dim frm As New frmCadastroEvento

        frm.Show(Me)
    End Sub

    Private Sub CadastrroEventosordemEmCursoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CadastrroEventosordemEmCursoToolStripMenuItem.Click
        Dim frm As New FrmCadastroOrdemEmCurso

        frm.Show(Me)
    End Sub

    Private Sub CálculoTerceirosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CálculoTerceirosToolStripMenuItem.Click
        Dim frm As New FrmCalculoTerceiro

        frm.Show(Me)
    End Sub

    Private Sub MémoriaPagamentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MémoriaPagamentosToolStripMenuItem.Click
        Dim frm As New FrmMemoriaCalculo

        frm.Show(Me)
    End Sub

    Private Sub ReajusteSalárioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReajusteSalárioToolStripMenuItem.Click
        Dim frm As New FrmAlteracaoSalario

        frm.Show(Me)
    End Sub

    Private Sub MotivoReajusteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MotivoReajusteToolStripMenuItem.Click
        Dim frm As New FrmCadastroMotivoReajuste

        frm.Show(Me)
    End Sub

    Private Sub menuReajusteAssistenciaMedicaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuReajusteAssistenciaMedicaToolStripMenuItem.Click

        Dim frm As New FrmReajustePlanoSaude

        frm.Show(Me)

    End Sub

    ''' <summary>
    ''' Finds colaborador rows whose dataVencimento falls before a cutoff one month from now. If
    ''' there are any, it opens FrmVerificacaoCNH modally.
    ''' </summary>
    Public Sub VerificarValidadeCNH()
        Dim SQL As String
        Dim _Recordset As New ADODB.Recordset
        ' Despite its name, this variable holds the current moment. The cutoff date is derived
        ' from it.
        Dim dataVencimento As DateTime = DateTime.Now()
        ' AddMonths keeps the day of the month when it can and otherwise uses the last day of the
        ' target month. From the 31st, when the next month has 30 days, the cutoff falls on the
        ' 30th.
        Dim novaData As DateTime = dataVencimento.AddMonths(1)
        Dim dataFormatada As String

        ' Only the date part is kept. The time of day plays no part in the comparison.
        dataFormatada = Format(novaData, "yyyy-MM-dd")

        ' Errors are swallowed, so a failed query simply shows no warning.
        Try
            SQL = "SELECT `id`,`nome`,`cnh`,`categoria`,`dataEmissao`,`dataVencimento` FROM `colaborador` "
            ' NULL and empty values are excluded first. Any value before the cutoff matches, which
            ' covers licences already expired as well as those due within the coming month. The
            ' yyyy-MM-dd literal orders the same way as the date it stands for.
            SQL = SQL + "WHERE (`dataVencimento` is not null AND `dataVencimento` <> '') AND `dataVencimento` < '" & dataFormatada & "'"

            Call Modulos.classMySQL.Consultar(SQL, _Recordset, True, True)

            ' Only the existence of a row is tested; the selected columns are not read here.
            ' FrmVerificacaoCNH is opened through its default instance with ShowDialog, so the
            ' caller waits until it is closed.
            If _Recordset.EOF = False Then
                FrmVerificacaoCNH.ShowDialog()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TiposDeTerceirosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TiposDeTerceirosToolStripMenuItem.Click
        Dim frm As New FrmCadastroTipoTerceiro

        frm.Show(Me)
    End Sub

    Private Sub GerarRPAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GerarRPAToolStripMenuItem.Click
        Dim frm As New FrmCadastroRPA

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' ToolStripButton5 and CadastroToolStripMenuItem1 share this handler.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click, CadastroToolStripMenuItem1.Click
        Dim frm As New FrmAfastamento

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The Consulta Pagamentos and Recibo items both open FrmConsultaRecibos through this single
    ''' handler.
    ''' </summary>
    Private Sub ConsultaPagamentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultaPagamentosToolStripMenuItem.Click, ReciboToolStripMenuItem.Click
        Dim frm As New FrmConsultaRecibos

        frm.Show(Me)
    End Sub

    Private Sub MédiasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MédiasToolStripMenuItem.Click
        Dim frm As New FrmConsultaMedias

        frm.Show(Me)
    End Sub

    Private Sub AbonoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbonoToolStripMenuItem1.Click
        Dim frm As New FrmAbonoFerias

        frm.Show(Me)
    End Sub

    Private Sub btFechamentoCompetenciaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechamentoCompetenciaToolStripMenuItem.Click
        Dim frm As New FrmFechamento

        frm.Show(Me)
    End Sub

    Private Sub CIDToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CIDToolStripMenuItem.Click
        Dim frm As New FrmCadastroCid

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Fills the status bar (server, database, user, company and version), starts the eSocial pending check
    ''' and warns of driving licences about to expire.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This recordset is used only for the company name lookup below.
        Dim _Recordset As New ADODB.Recordset

        labelHostname.Text = My.Settings.Servidor
        labelNomeDatabase.Text = Modulos.classPrincipal.mySqlDataBase
        labelUsername.Text = Modulos.classPrincipal.usuario.login
        labelVersaoSistema.Text = My.Application.Info.Version.ToString

        ' The query is parameterized, with getEmpresa() bound to @p0. If ConsultarParametros
        ' returns False, labelNomeEmpresa keeps its designer text.
        If Modulos.classMySQL.ConsultarParametros("SELECT `razao_social` FROM `empresa` WHERE `id` = @p0", _Recordset, getEmpresa()) Then
            ' Concatenating with "" turns a DBNull razao_social into an empty string instead of
            ' failing on the conversion.
            If _Recordset.EOF = False Then labelNomeEmpresa.Text = _Recordset.Fields("razao_social").Value & ""
            ' The recordset is closed only on the success path, after the company name has been
            ' read.
            _Recordset.Close()
        End If

        ' The timer starts before the CNH check. The modal dialog in that check runs its own
        ' message loop, so a Timer1 tick, and with it the eSocial check, can happen while the
        ' dialog is open.
        Timer1.Start()

        ' This runs last in Load, before the main window is first displayed. If expiring licences
        ' are found, their dialog appears before the main window does.
        VerificarValidadeCNH()

    End Sub

    Private Sub CBOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOToolStripMenuItem.Click
        Dim frm As New frmCadastroCBO

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Afastamento > Motivo opens FrmCadastroMotivo, the register of motivo_afastamento with the SEFIP link.
    ''' </summary>
    Private Sub MotivoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MotivoToolStripMenuItem.Click
        Dim frm As New FrmCadastroMotivo

        frm.Show(Me)
    End Sub

    Private Sub SEFIPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SEFIPToolStripMenuItem.Click
        Dim frm As New frmSefip

        frm.Show(Me)
    End Sub

    Private Sub ESocialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ESocialToolStripMenuItem.Click
        Dim frm As New FrmConfiguracoeseSocial

        frm.Show(Me)
    End Sub

    Private Sub EmpresaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmpresaToolStripMenuItem.Click
        Dim frm As New FrmCadastroEmpresa

        frm.Show(Me)
    End Sub

    Private Sub CentralRelatóriosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CentralRelatóriosToolStripMenuItem.Click
        Dim frm As New FrmRelatorio

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The method name starts with "º", as the designer generated it from the menu text. The 13º
    ''' Salário menu item and ToolStripButton2 share this handler.
    ''' </summary>
    Private Sub ºSalárioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ºSalárioToolStripMenuItem.Click, ToolStripButton2.Click
        Dim frm As New frmCalculo13Salario

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Items whose work has no screen, code or table in the program: each says so.
    ''' </summary>
    Private Sub FuncaoNaoDisponivel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarContabilidadeToolStripMenuItem.Click, AtualizarEstruturaPadrãoDosMenusToolStripMenuItem.Click, GerarUpdatedatToolStripMenuItem.Click, VerificarAtualizaçõesToolStripMenuItem.Click
        ' The message is built from the clicked item's own text. The "&" mnemonic marker and any
        ' "..." are removed, so "&Verificar Atualizações..." becomes "Verificar Atualizações:
        ' função não disponível nesta versão." The cast expects a ToolStripMenuItem; wiring any
        ' other kind of sender here would raise InvalidCastException.
        MsgBox(Replace(Replace(CType(sender, ToolStripMenuItem).Text, "&", ""), "...", "") & ": função não disponível nesta versão.", MsgBoxStyle.Information, "Folha.Net")
    End Sub

End Class
