Imports Modulos.clsRotinas
Imports GemBox.Spreadsheet
Imports folha.NET.Modulos
Imports System.Security.Cryptography
Imports System.ServiceModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as Nothing, so any code that uses this container must check for Nothing before
    ''' calling members such as Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different control to one of them moves
    ''' every Handles-bound event handler from the old control to the new one. Friend scope lets
    ''' other code in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Five ColumnHeader fields follow, but nothing here decides which ListView each header belongs
    ''' to or in what order the columns appear.
    ''' </summary>
    Friend WithEvents lvDemonstrativo As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dataPagamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dataRetorno As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' As a TextBox, this control holds text, so any numeric use needs a conversion, and that
    ''' conversion can fail on empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtFalta As System.Windows.Forms.TextBox
    Friend WithEvents dataPeriodoFeriasFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents dataPeriodoFeriasInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Although it has the txt prefix, this control is a DateTimePicker, so its Value is a Date
    ''' (date and time of day), not text to parse.
    ''' </summary>
    Friend WithEvents txtDataAdmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblPeriodoAquisitivoIFinal As System.Windows.Forms.Label
    Friend WithEvents lblPeriodoAquisitivoIInicial As System.Windows.Forms.Label
    Friend WithEvents dataAquisicaoFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents dataAquisicaoInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCodigoCentroCusto As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtEvento As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btEventoLimpar As System.Windows.Forms.Button
    Friend WithEvents txtCodigoEvento As System.Windows.Forms.TextBox
    Friend WithEvents btAdicionarEvento As System.Windows.Forms.Button
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents lblAnoMes As System.Windows.Forms.Label
    Friend WithEvents lblParcela As System.Windows.Forms.Label
    ''' <summary>
    ''' Although it has the txt prefix, this control is a ComboBox, so its Text can come from the
    ''' list or from typing, depending on its DropDownStyle.
    ''' </summary>
    Friend WithEvents txtBanco As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmprestimo As System.Windows.Forms.Label
    Friend WithEvents btnRemover As System.Windows.Forms.Button
    Friend WithEvents btnAdicionar As System.Windows.Forms.Button
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents lblValorEvento As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents lblTipoOperacao As System.Windows.Forms.Label
    ''' <summary>
    ''' If this button shares a container with rbValorEvento, Windows Forms lets at most one of the
    ''' two be checked at a time, with no extra code.
    ''' </summary>
    Friend WithEvents rbValorBase As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dataPeriodoAbonoFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents dataPeriodoAbonoInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbValorEvento As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Checked gives a Boolean directly, so no parsing is needed, unlike the TextBox fields.
    ''' </summary>
    Friend WithEvents chkAdiantamento13 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A ToolStripButton raises Click like a Button, and its handlers can attach through Handles
    ''' because the field is WithEvents.
    ''' </summary>
    Friend WithEvents btnCalcular As System.Windows.Forms.ToolStripButton
    Friend WithEvents btEfetivar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkAbono As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Like txtFalta, this TextBox yields text that must be converted before any arithmetic, and
    ''' that conversion can fail on blank input.
    ''' </summary>
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Class-level Dim makes these Private instance fields. The % suffix declares Integer, #
    ''' declares Double and $ declares String. Numeric fields start at 0, so reading one before it
    ''' is assigned gives 0, not an error.
    ''' </summary>
    Dim ano_mes_inicial_medias%
    Dim ano_mes_final_medias%
    Dim ano_mes_inicial%
    ''' <summary>
    ''' These fields are instance members, so each open frmFerias form keeps its own copies, and a
    ''' second instance does not see the values set in the first.
    ''' </summary>
    Dim ano_mes_final%
    ''' <summary>
    ''' Starts as False, the Boolean default, until some code sets it.
    ''' </summary>
    Dim tem_ferias_para_efetivar As Boolean

End Class
