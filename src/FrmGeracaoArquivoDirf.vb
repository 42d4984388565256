' Designer-side declarations for a Windows Forms form that collects inputs for producing a DIRF
' text file: a tool strip with generate, search and close buttons, a month/year masked field, a
' six-row table of bracket values, numeric parameter boxes, a yes/no rectification choice with a
' receipt number, and a layout identifier. Each control is a WithEvents field. The constructor
' builds the controls before anything else runs. Dispose tears down the component container and
' then the form. Two public string fields hold the output directory and the last file name for use
' outside the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmGeracaoArquivoDirf
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and Friend exposes them to
    ''' the rest of the assembly; each field holds Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents tstPrincipalForm As System.Windows.Forms.ToolStrip
    Friend WithEvents btGerar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbIdentificadorLayout As System.Windows.Forms.GroupBox
    Friend WithEvents tcPrincipal As System.Windows.Forms.TabControl
    Friend WithEvents tpValores As System.Windows.Forms.TabPage
    Friend WithEvents tpImposto As System.Windows.Forms.TabPage
    Friend WithEvents lblMesAno As System.Windows.Forms.Label
    Friend WithEvents txtMesAno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents gbParametros As System.Windows.Forms.GroupBox
    Friend WithEvents txtLimiteSalMaternidade As System.Windows.Forms.TextBox
    Friend WithEvents lblLimiteSalMaternidade As System.Windows.Forms.Label
    Friend WithEvents txtDeducao65Anos As System.Windows.Forms.TextBox
    Friend WithEvents lblDeducao65Anos As System.Windows.Forms.Label
    Friend WithEvents txtLimiteIsencao As System.Windows.Forms.TextBox
    Friend WithEvents lblLimiteIsencao As System.Windows.Forms.Label
    Friend WithEvents txtDeducaoDependente As System.Windows.Forms.TextBox
    Friend WithEvents lblDeducaoDependente As System.Windows.Forms.Label
    Friend WithEvents txtNumeroMaxDependentes As System.Windows.Forms.TextBox
    Friend WithEvents lblNumeroMaxDependentes As System.Windows.Forms.Label
    Friend WithEvents txtSalarioMinimo As System.Windows.Forms.TextBox
    Friend WithEvents lblSalarioMinimo As System.Windows.Forms.Label
    ''' <summary>
    ''' Each numbered group from 6 down to 1 is one table row: a row label plus Inicio, Fim,
    ''' Percentual and Deducao boxes under the header labels declared below. Only the shared digit
    ''' suffix ties a row's four boxes together, so a renamed or added row must keep it consistent.
    ''' </summary>
    Friend WithEvents txtDeducao6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPercentual6 As System.Windows.Forms.TextBox
    Friend WithEvents txtFim6 As System.Windows.Forms.TextBox
    Friend WithEvents txtInicio6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txtDeducao5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPercentual5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFim5 As System.Windows.Forms.TextBox
    Friend WithEvents txtInicio5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txtDeducao4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPercentual4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFim4 As System.Windows.Forms.TextBox
    Friend WithEvents txtInicio4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txtDeducao3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPercentual3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFim3 As System.Windows.Forms.TextBox
    Friend WithEvents txtInicio3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txtDeducao2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPercentual2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFim2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInicio2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblDeducao As System.Windows.Forms.Label
    Friend WithEvents lblPercentual As System.Windows.Forms.Label
    Friend WithEvents lblFim As System.Windows.Forms.Label
    Friend WithEvents lblInicio As System.Windows.Forms.Label
    Friend WithEvents lblFaixa As System.Windows.Forms.Label
    Friend WithEvents txtDeducao1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPercentual1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFim1 As System.Windows.Forms.TextBox
    Friend WithEvents txtInicio1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents btPesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRetificadora As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons that share a parent with default AutoCheck are mutually exclusive, so checking
    ''' Sim clears Nao and the reverse.
    ''' </summary>
    Friend WithEvents rbRetificadoraSim As System.Windows.Forms.RadioButton
    Friend WithEvents rbRetificadoraNao As System.Windows.Forms.RadioButton
    Friend WithEvents lblNumeroRecibo As System.Windows.Forms.Label
    Friend WithEvents txtNumeroRecibo As System.Windows.Forms.TextBox
    Friend WithEvents txtIdentificadorLayout As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' The trailing backslash lets a file name be appended by plain concatenation, for example
    ''' "C:\Dirf\" joined with a file name. A replacement value without that backslash would need
    ''' Path.Combine to produce a valid path.
    ''' </summary>
    Public Diretorio As String = "C:\Dirf\"
    ''' <summary>
    ''' The name of the last file written by GerarArquivo (DIRF followed by the year, .txt).
    ''' </summary>
    Public NomeArquivo As String = String.Empty

    ''' <summary>
    ''' Any setup that reads or changes controls must come after InitializeComponent, because the
    ''' control fields are Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, and managed objects must
            ' not be touched. The container is Nothing when no component needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form Dispose releases the window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
