' Declares the designer half of a Windows Forms payroll-calculation form. It holds the controls
' (list view, total text boxes, date picker, check boxes, print preview and print document),
' public working fields initialised to zero or empty, a constructor and a Dispose override. The
' constructor's call to InitializeComponent must run before any control field is touched, because
' until then every control field is Nothing.
Imports Modulos.MODULO_ABSORCAO
Imports Modulos.FuncoesBD
Imports System.Data.SqlClient
Imports Modulos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class bind to these controls.
    ''' Assigning a new object to one of these fields moves its handlers to that object.
    ''' </summary>
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lvDemonstrativo As System.Windows.Forms.ListView
    Friend WithEvents txtTotalLiquido As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalDescontos As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalProventos As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The preview dialog and the print document are declared separately. A preview only shows
    ''' pDoc's output if pDoc is assigned to the dialog's Document property.
    ''' </summary>
    Friend WithEvents PpDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDataPagamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDomingo As System.Windows.Forms.TextBox
    Friend WithEvents lblDomingo As System.Windows.Forms.Label
    Friend WithEvents txtDiasUteis As System.Windows.Forms.TextBox
    Friend WithEvents lblDiasUteis As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDiasUteisTransporte As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cbMarcarTodos As System.Windows.Forms.CheckBox
    Friend WithEvents chkEventoConvenio As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' These public fields are shared working state that any holder of the form can read or
    ''' overwrite. Each one starts at 0, or "" for mesPagamento, on every new instance.
    ''' </summary>
    Public valorDeducao As Double = 0
    Public valorDeducao_ppr As Double = 0
    Public valorTetoINSS As Double = 0
    Public valorTotalAbatimento As Double = 0
    Public mesPagamento As String = ""
    Public perc_inss As Double = 0
    Public id_faixa As Integer = 0
    Public valorExcedente As Double = 0
    Public calculoMesFerias As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so other managed objects
            ' are left alone. components stays Nothing when no control needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
