Imports System.ServiceModel
Imports Modulos.Cls_Padrao
Imports Modulos.Constantes
Imports Modulos.Atencao_cls
Imports Modulos.Resposta_cls
Imports Modulos.Constantes.ClassConexao
Imports Modulos.Constantes.Enumeradores
Imports folha.NET.Calculo_cls
Imports folha.NET.Constantes_cls
Imports GemBox.Spreadsheet
Imports System.Data.OleDb
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCadastroRescisao
    Inherits System.Windows.Forms.Form

    'Requerido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declares the controls of a Windows Forms screen that the designer-generated part of this
    ''' class creates and lays out. Each is Friend WithEvents, so methods elsewhere in the class can
    ''' attach to their events with Handles clauses, and code in the same assembly can read or
    ''' change them. They form one tab with total text boxes and a six-column list view, and another
    ''' tab with a second list view, code, quantity and value inputs, and add, remove, search and
    ''' clear buttons.
    ''' </summary>
    Friend WithEvents txtEstabilidadeCipa As System.Windows.Forms.TextBox
    Friend WithEvents Demostrativo As System.Windows.Forms.TabPage
    Friend WithEvents txtTotalLiquido As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalDescontos As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTotalProventos As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The six headers that follow become columns only when they are added to this list view's
    ''' Columns collection, and the column order on screen follows that collection rather than the
    ''' order of these declarations.
    ''' </summary>
    Friend WithEvents lvDemonstrativo As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents adEventos As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTipoOperacao As System.Windows.Forms.Label
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents lblValor As System.Windows.Forms.Label
    ''' <summary>
    ''' Its headers are declared as 4, 5, 6, 1, 2, 3, but the list view shows them in the order they
    ''' sit in its Columns collection, whatever their numbers.
    ''' </summary>
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Because these buttons are WithEvents, assigning a new button to the field detaches
    ''' Handles-based handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents btnRemover As System.Windows.Forms.Button
    Friend WithEvents btnAdicionar As System.Windows.Forms.Button
    Friend WithEvents txtQuantEvento As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantidade As System.Windows.Forms.Label
    Friend WithEvents txtEvento As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btLimparEvento As System.Windows.Forms.Button
    Friend WithEvents txtCodigoEvento As System.Windows.Forms.TextBox
    Friend WithEvents btPesqEvento As System.Windows.Forms.Button
    ''' <summary>
    ''' These text boxes hold strings, so any sum built from them must first parse the text into
    ''' numbers.
    ''' </summary>
    Friend WithEvents txtAvisoPago As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtTotalAviso As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes this a Private field. It starts as False in every new instance of
    ''' the form, so its value does not carry over when the screen is closed and opened again.
    ''' </summary>
    Dim tem_rescisao_para_efetivar As Boolean
End Class
