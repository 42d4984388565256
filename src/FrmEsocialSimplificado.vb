' Declares the controls of a Windows Forms window: context-menu items, column headers for an event
' list and an inconsistency list, a toolbar button, a button and a public ordering value. The
' constructor builds the controls through InitializeComponent, and Dispose releases the designer's
' component container before the base form cleans up.
Imports System.Runtime.Serialization.Formatters.Binary
Imports GemBox.Spreadsheet
Imports CrystalDecisions.Shared
Imports Modulos
Imports eSocial.NET
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ServiceModel
Imports System.Security.Cryptography
Imports Apoio.UI.Componentes.Botoes
Imports Apoio.UI.Componentes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents mnInverterMarcacao As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents id_evento As System.Windows.Forms.ColumnHeader
    Friend WithEvents evento As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnEnviarExclusao As System.Windows.Forms.MenuItem
    Friend WithEvents mnReenviar As System.Windows.Forms.MenuItem
    Friend WithEvents btConfiguracoes As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Shows inconsistencies in the three columns declared next: code, eSocial code and
    ''' description.
    ''' </summary>
    Friend WithEvents lvInconsistencias As System.Windows.Forms.ListView
    Friend WithEvents codigo_inc As System.Windows.Forms.ColumnHeader
    Friend WithEvents codigo_esocial_inc As System.Windows.Forms.ColumnHeader
    Friend WithEvents descricao_inc As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnRetorno As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Declared as a Button despite its prefix.
    ''' </summary>
    Friend WithEvents txtRetorno As System.Windows.Forms.Button
    Friend WithEvents id_lote As System.Windows.Forms.ColumnHeader
    Friend WithEvents complemento As System.Windows.Forms.ColumnHeader
    Friend WithEvents data As System.Windows.Forms.ColumnHeader
    Friend WithEvents evento_exclusao As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnEnviarExclusaoEvento As System.Windows.Forms.MenuItem
    Friend WithEvents mnRetificacao As System.Windows.Forms.MenuItem
    Friend WithEvents recibo_retorno As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' Public and starting at 1, so other code can read or change it before use.
    ''' </summary>
    Public varOrdencao As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose call, not from the
            ' finalizer, and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
