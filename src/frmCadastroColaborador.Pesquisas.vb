' Opens a shared search window for the collaborator table and its department, section and sector
' lookup tables. Each handler builds a new window and hands it this form, a method name string,
' the table, an ordering and three column sets.
Imports ADODB

Partial Public Class frmCadastroColaborador
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only a click opens this search, while the three lookup buttons below also react to key
    ''' presses.
    ''' </summary>
    Private Sub PesquisaSimples() Handles btPesquisar.Click
        Dim x As New Apoio.UI.frmPesquisaSimples
        x.p1FormOrigem = Me
        x.p2MetodoOrigem = "Localizar"
        x.p3Tabela = "colaborador"
        x.p5OrdemListagem = "`id`,`nome`"
        x.p6Colunas = colaboradorPesqP6
        x.p7ColunasLista = colaboradorPesqP7
        x.p8ColunasFiltro = colaboradorPesqP8
        ' Show with an owner keeps the search window above this form without blocking it, so the
        ' handler returns at once.
        x.Show(Me)
    End Sub

    ''' <summary>
    ''' Any key pressed while this button has focus opens another search window, just as a click
    ''' does.
    ''' </summary>
    Private Sub PesquisaSimplesDepto() Handles btPesDepto.Click, btPesDepto.KeyPress
        Dim x As New Apoio.UI.frmPesquisaSimples
        x.p1FormOrigem = Me
        x.p2MetodoOrigem = "LocalizarDepto"
        x.p3Tabela = "departamento"
        x.p5OrdemListagem = "`id`,`descricao`"
        x.p6Colunas = deptoPesqP6
        x.p7ColunasLista = deptoPesqP7
        x.p8ColunasFiltro = deptoPesqP8
        x.Show(Me)
    End Sub

    Private Sub PesquisaSimplesSecao() Handles btPesqSecao.Click, btPesqSecao.KeyPress
        Dim x As New Apoio.UI.frmPesquisaSimples
        x.p1FormOrigem = Me
        x.p2MetodoOrigem = "LocalizarSecao"
        x.p3Tabela = "secao"
        x.p5OrdemListagem = "`id`,`descricao`"
        x.p6Colunas = secaoPesqP6
        x.p7ColunasLista = secaoPesqP7
        x.p8ColunasFiltro = secaoPesqP8
        x.Show(Me)
    End Sub

    Private Sub PesquisaSimplesSetor() Handles btPesqSetor.Click, btPesqSetor.KeyPress
        Dim x As New Apoio.UI.frmPesquisaSimples
        x.p1FormOrigem = Me
        x.p2MetodoOrigem = "LocalizarSetor"
        x.p3Tabela = "setor"
        x.p5OrdemListagem = "`id`,`descricao`"
        x.p6Colunas = setorPesqP6
        x.p7ColunasLista = setorPesqP7
        x.p8ColunasFiltro = setorPesqP8
        x.Show(Me)
    End Sub
End Class
