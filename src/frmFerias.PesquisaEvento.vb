' Closes the vacation form and rolls back the pending database work when vacations were left
' unconfirmed; the event search button opens a non-modal search over the colaborador table.
#Region "Imports"

Imports System.Data.SqlClient
Imports Apoio
Imports Modulos

Imports AutoUpdateBatch
#End Region


Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

#Region "Declaração de variáveis globais"

    ''' <summary>
    ''' The form is closed first and the rollback runs afterwards, so the rollback still depends on
    ''' the flag's value at the time of closing.
    ''' </summary>
    Private Sub btFechar_Click_1(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()

        If tem_ferias_para_efetivar Then
            'faz rollback se a tela for fechada e a efetivacao não ocorrer
            Dim Query As String = "ROLLBACK;"
            classMySQL.Executar(Query, True, True, 0)
        End If
    End Sub

#End Region

#Region "Pesquisar Códigos"

    ''' <summary>
    ''' Apresenta a tela de pesquisa
    ''' Chama o método Localizar
    ''' </summary>
    Private Sub btPesqEvento_Click(sender As System.Object, e As System.EventArgs) Handles btPesqEvento.Click
        PesquisaSimples()
    End Sub


#End Region

#Region "Métdos"

    Private Sub PesquisaSimples()
        Dim f = New Apoio.UI.frmPesquisaSimples
        f.p1FormOrigem = Me
        f.p2MetodoOrigem = "Localizar"

        ' The backtick quoting around the column names is MySQL identifier syntax.
        f.p5OrdemListagem = "`id`,`nome`"
        f.p3Tabela = "colaborador"

        f.p6Colunas = colaboradorPesqP6
        f.p7ColunasLista = colaboradorPesqP7
        f.p8ColunasFiltro = colaboradorPesqP8
        ' Show(Me) opens the search window as a non-modal child owned by this form, so
        ' PesquisaSimples returns at once with no selection.
        f.Show(Me)
    End Sub


#End Region

End Class
