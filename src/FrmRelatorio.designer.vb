<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRelatorio
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents rbFerias As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDepartamento As System.Windows.Forms.TextBox
    Friend WithEvents btLimparDepartamento As System.Windows.Forms.Button
    Friend WithEvents btPesquisaDepartamento As System.Windows.Forms.Button
    Friend WithEvents txtCodDepartamento As System.Windows.Forms.TextBox
    Friend WithEvents txtColaborador As System.Windows.Forms.TextBox
    Friend WithEvents btLimparColaborador As System.Windows.Forms.Button
    Friend WithEvents btPesquisaColaborador As System.Windows.Forms.Button
    Friend WithEvents txtCodColaborador As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEvento As System.Windows.Forms.TextBox
    Friend WithEvents btLimparEvento As System.Windows.Forms.Button
    Friend WithEvents btPesquisaEvento As System.Windows.Forms.Button
    Friend WithEvents txtCodigoEvento As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUnidadeNegocio As System.Windows.Forms.TextBox
    Friend WithEvents btLimparUnidadeNegocio As System.Windows.Forms.Button
    Friend WithEvents btPesquisaUnidadeNegocio As System.Windows.Forms.Button
    Friend WithEvents txtCodigoUnidadeNegocio As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtContrato As System.Windows.Forms.TextBox
    Friend WithEvents btLimparContrato As System.Windows.Forms.Button
    Friend WithEvents btPesquisaContrato As System.Windows.Forms.Button
    Friend WithEvents txtCodigoContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTipoContrato As System.Windows.Forms.TextBox
    Friend WithEvents btLimparTipoContrato As System.Windows.Forms.Button
    Friend WithEvents btPesquisaTipoContrato As System.Windows.Forms.Button
    Friend WithEvents txtCodigoTipoContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCadeira As System.Windows.Forms.TextBox
    Friend WithEvents btLimparCadeira As System.Windows.Forms.Button
    Friend WithEvents btPesquisaCadeira As System.Windows.Forms.Button
    Friend WithEvents txtCodigoCadeira As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSede As System.Windows.Forms.TextBox
    Friend WithEvents btLimparSede As System.Windows.Forms.Button
    Friend WithEvents btPesquisaSede As System.Windows.Forms.Button
    Friend WithEvents txtCodigoSede As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMesAnoFinal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtMesAnoInicial As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboImpostoEmpresa As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoRecebimento As System.Windows.Forms.ComboBox
    Friend WithEvents CboRelatorio As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNome As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatricula As System.Windows.Forms.RadioButton
    Friend WithEvents cboTipoINSS As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoContabil As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoExtrato As System.Windows.Forms.ComboBox
End Class
