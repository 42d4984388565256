' Declares the controls and form-level state of a Windows Forms form that inherits Form. Each
' control is a Friend WithEvents field, so methods of the class can attach to its events with
' Handles clauses, and code elsewhere in the assembly can reach it. The class also keeps a save
' flag, an integer selector and a group of address values kept as the previous ones. All of that
' state is private and holds its type default until code assigns it.
Imports System.Net.WebRequestMethods
Imports System.Data.OleDb
Imports ADODB
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports Funcoes.Validador
Imports Modelo
Imports Apoio.Web.Apoio
Imports System.Windows.Forms
Imports Controller

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCadastroTerceiro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-style container field that stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker's Value is a non-nullable DateTime, so this control always reports some
    ''' date, even if the user never changed it.
    ''' </summary>
    Friend WithEvents txtDataNascto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrgao As System.Windows.Forms.TextBox
    Friend WithEvents txtRG As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Text that a MaskedTextBox returns depends on its TextMaskFormat, so mask literals may or
    ''' may not appear in the value read back.
    ''' </summary>
    Friend WithEvents txtCPF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents cboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtDataEmissaoRG As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cboUF_RG As System.Windows.Forms.ComboBox
    Friend WithEvents txtPis As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDataPis As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboBancoPis As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive, so if both sit in the
    ''' same box, checking one clears the other.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cboOutrosVinculos As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroTitulo As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtSecaoTitulo As System.Windows.Forms.TextBox
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents txtZonaTitulo As System.Windows.Forms.TextBox
    Friend WithEvents txtSefip As System.Windows.Forms.TextBox
    Friend WithEvents btLimparSefip As System.Windows.Forms.Button
    Friend WithEvents BtPesquisarSefip As System.Windows.Forms.Button
    Friend WithEvents txtIdSefip As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label

    ''' <summary>
    ''' A class-level Dim is Private, so this Integer starts at 0 and the Boolean below starts at
    ''' False until code sets them.
    ''' </summary>
    Dim vTipoArquivo2206 As Integer
    Dim salvarOK As Boolean

    ' Campos que ficam na tabela histórica - anteriores
    Dim idLogradouroAnterior As Integer
    ''' <summary>
    ''' These String fields start as Nothing and the Integer ids below start at 0, so any read
    ''' before assignment must expect those defaults.
    ''' </summary>
    Dim logradouroAnterior As String
    Dim numeroAnterior As String
    Dim complementoAnterior As String
    Dim bairroAnterior As String
    Dim cepAnterior As String
    Dim idEstadoAnterior As Integer
    Dim idMunicipioAnterior As Integer

End Class
