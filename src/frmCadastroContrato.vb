Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Apoio.UI

Public Class frmCadastroContrato

#Region "Funções Menus anexados."

    ''' <summary>
    ''' Menu anexado para toda a interface.
    ''' </summary>
    Private Sub btNovo_Click(sender As System.Object, e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    ''' <summary>
    ''' Menu anexado para toda a interface.
    ''' </summary>
    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    ''' <summary>
    ''' Menu anexado para toda a interface.
    ''' </summary>
    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click
        Excluir()
    End Sub

    ''' <summary>
    ''' Menu anexado para toda a interface.
    ''' </summary>
    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimplesContrato()
    End Sub

    ''' <summary>
    ''' Menu anexado para toda a interface.
    ''' </summary>
    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

#End Region

#Region "Controles da interface"

    ''' <summary>
    ''' Enter localiza o contrato pelo código; F3 abre a pesquisa.
    ''' </summary>
    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(txtCodigo.Text) Then
                Localizar(txtCodigo.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesContrato()
        End If
    End Sub

    ''' <summary>
    ''' Permite somente números no código.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        Call SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

#End Region

#Region "Excluir Contrato"

    ''' <summary>
    ''' Exclui o contratos.
    ''' </summary>
    Private Sub Excluir()

        'verifica se o código foi informado
        If txtCodigoPrincipal.Text.Length <= 0 Then
            MsgBox("É necessário informar um contrato antes de excluir.", MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        'confirma a exclusão
        If MsgBox("Deseja realmente excluir esse contrato?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Excluir contrato") = MsgBoxResult.No Then Exit Sub

        ' In this form, txtCodigoPrincipal is set only from a located or newly saved record, so it
        ' holds a formatted numeric id.
        Dim c As String = "DELETE FROM `contrato` WHERE `id`=" & txtCodigoPrincipal.Text

        'executa a exclusão
        If Not classMySQL.Executar(c, True, True, 0) Then Exit Sub
        ' Clearing the form empties txtCodigoPrincipal, so the next save is an insert.
        Call classPrincipal.LimparForm(Me)
        MsgBox("Contrato excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")

    End Sub

#End Region

#Region "Localizar contrato"

    ''' <summary>
    ''' Localiza um contratos através de seu ID, e popula todos os dados na interface.
    ''' </summary>
    ''' <param name="id">Código do contrato.</param>
    Public Sub Localizar(ByVal id As Double)

        Dim c As String = "SELECT `descricao` FROM `contrato` WHERE `id`=" & id
        Dim rs As New ADODB.Recordset

        'limpo os controles
        Call classPrincipal.LimparForm(Me)

        'se consultou o contrato, preencho os controles
        If classMySQL.Consultar(c, rs, True, True) Then
            ' When no row matches, the form stays cleared, so a later save inserts with the typed
            ' code.
            If rs.RecordCount > 0 Then
                ' Locating fills the hidden txtCodigoPrincipal. While it is non-empty, Salvar
                ' updates and Excluir may delete; while empty, Salvar inserts. Example: id 7 shows
                ' as "00007".
                txtCodigo.Text = Format(id, "00000")
                txtCodigoPrincipal.Text = txtCodigo.Text
                txtDescricao.Text = rs.Fields("descricao").Value & ""
            End If
            rs.Close()
        End If

    End Sub

#End Region

#Region "Pesquisa Contrato"

    ''' <summary>
    ''' Efetua a pesquisa através de um formulário genérico de pesquisa (também consegue selecionar o registro desejado).
    ''' </summary>
    Private Sub PesquisaSimplesContrato()
        Dim p As New frmPesquisaSimples

        p.p1FormOrigem = Me
        ' The search form is given this method's name as text, so renaming Localizar here compiles
        ' but no longer matches.
        p.p2MetodoOrigem = "Localizar"
        p.p3Tabela = "contrato"
        p.p5OrdemListagem = "`id`,`descricao`"
        p.p6Colunas = modVariavelPesq.contratoPesqP6
        p.p7ColunasLista = modVariavelPesq.contratoPesqP7
        p.p8ColunasFiltro = modVariavelPesq.contratoPesqP8

        p.Show(Me)

    End Sub

#End Region

#Region "Salvar Contrato"

    ''' <summary>
    ''' Salvar contratos.
    ''' </summary>
    Private Sub Salvar()

        Dim c As String = ""
        Dim scac As String
        Dim gravar As Boolean = True

        If txtCodigo.Text.Length <= 0 Then
            MsgBox("Código obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        ' The code goes into the SQL unquoted, so only digits may pass. This also catches text
        ' that reached the box without a key press.
        If Not txtCodigo.Text.All(AddressOf Char.IsDigit) Then
            MsgBox("Código inválido.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        If txtDescricao.Text.Length <= 0 Then
            MsgBox("Descrição obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        'se for alteração
        If txtCodigoPrincipal.Text.Length > 0 Then
            c = "UPDATE `contrato` SET "
            ' MySQL treats backslash as an escape inside quoted strings, so backslashes are
            ' doubled and quotes doubled. Example: a'b\c becomes 'a''b\\c'.
            c += "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "
            c += "WHERE `id`=" & txtCodigoPrincipal.Text

        Else 'se for inclusão
            Dim rs As New ADODB.Recordset

            scac = "SELECT `id`, `descricao` FROM `contrato` WHERE `id` = " & txtCodigo.Text

            If Not Consultar(scac, rs, True, True) Then Exit Sub

            'SE FOR INCLUSÃO E EXISTIR O REGISTRO, AVISA O USUÁRIO
            If rs.RecordCount > 0 Then
                ' A duplicate code stops the insert here, so the key is checked before writing.
                gravar = False
                MsgBox("Código já existe na base de dados.", MsgBoxStyle.Critical, "Folha.Net")
                txtCodigo.Focus()
            Else
                gravar = True
                c = "INSERT INTO `contrato` SET "
                '--campos
                c += "`id`=" & txtCodigo.Text & ","
                '--campos
                c += "`descricao`='" & Replace(Replace(txtDescricao.Text, "\", "\\"), "'", "''") & "' "

            End If
            rs.Close()

        End If

        If gravar Then
            If classMySQL.Executar(c, True, True, 0) Then
                If txtCodigoPrincipal.Text.Length <= 0 Then
                    ' Pads the code the same way Localizar formats it, e.g. "42" becomes "00042".
                    ' It also marks the form as holding a saved record, so the next save is an
                    ' update.
                    txtCodigoPrincipal.Text = txtCodigo.Text.PadLeft(5, "0"c)
                    txtCodigo.Text = txtCodigoPrincipal.Text
                End If
                MsgBox("contrato incluído com sucesso.", MsgBoxStyle.Information, "Salvo com sucesso")
            End If
        End If

    End Sub

#End Region

End Class
