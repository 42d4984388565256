Imports Modulos.clsMeses

Imports ADODB
Imports System.Data.OleDb

Imports Modulos.modInss
Imports Modulos.modGeracao
Imports Modulos.modEnquadramento

Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer

    Dim valorDeducao As Double = 0
    Dim valorTetoINSS As Double = 0
    Dim perc_inss As Double = 0

    Dim tetoInss As Boolean = False
    Dim id_faixa As Integer = 0
    Dim valorBaseTeto As Double = 0
    Dim id_controleFerias As Double = 0
    Dim total_Abono As Integer = 0
    Dim total_dias_ferias As Integer = 0
    Dim valor_dias_ferias As Double = 0



    '*-Reposição (Estes valores virao zerados caso nao exista reposição)-*

    'Novo valor da Provisão após aplicar as somatórias de INSS , FGTS e PIS
    Dim novoValorProvisao As Double = 0
    'Novo valor de INSS após aplicar as somatórias dos FERIADOS.
    Dim novoValorINSS As Double = 0
    'Novo valor de FGTS após aplicar as somatórias dos FERIADOS.
    Dim novoValorFGTS As Double = 0
    'Novo valor de PIS após aplicar as somatórias dos FERIADOS.
    Dim novoValorPIS As Double = 0
    'Novo valor de Férias após aplicar as somatórias dos FERIADOS.
    Dim novoValorFerias As Double = 0
    'Dads Para Parcela 
    Dim dadosParcelas As String = ""
    Dim valorParcela As Double = 0

    ''' <summary>
    ''' InitializeComponent creates the form's controls, so it must run before any of them is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer, and
            ' components stays Nothing when the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is always disposed, even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
