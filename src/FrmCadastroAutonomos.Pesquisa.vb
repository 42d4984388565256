' Handles the form's New and Search buttons: New clears every field and then fills in default
' values, and Search opens a search window over the autonomo table.
#Region "Imports"

Imports System.Data.OleDb
Imports Modulos.classPrincipal
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ServiceModel.Description

#End Region

Partial Public Class FrmCadastroAutonomos
    Inherits System.Windows.Forms.Form

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        ' Clearing has to run first, or it would wipe out the default values set below.
        LimparForm(Me)
        'Seta valores no Form
        txtDiasMensal.Text = 30
        txtHoraMes.Text = 220
        rbCalculoHora.Checked = True
    End Sub

#Region "Métodos de Pesquisa"

    Private Sub PesquisaSimples() Handles btPesquisar.Click

        ' The window opens non-modally with this form as its owner, and its results are sorted by
        ' id and then nome.
        Dim frmP As New Apoio.UI.frmPesquisaSimples
        With frmP
            .p1FormOrigem = Me
            .p2MetodoOrigem = "Localizar"
            .p3Tabela = "autonomo"
            .p5OrdemListagem = "`id`,`nome`"
            .p6Colunas = autonomoPesqP6
            .p7ColunasLista = autonomoPesqP7
            .p8ColunasFiltro = autonomoPesqP8
            .Show(Me)
        End With

    End Sub


#End Region

End Class
