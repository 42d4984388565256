Partial Public Class FrmCadastroAutonomos
    Inherits System.Windows.Forms.Form

#Region "Registro"

    ''' <summary>The autônomo's lists: {list, map, child table, query}.</summary>
    Private ReadOnly Listas(,) As Object = {{"lvFilho", ColunasFilho, "autonomo_filho", Nothing}}

    Private Sub FrmCadastroAutonomos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The shared combos load first. The fixed eSocial lists below then replace whatever items
        ' those combos hold.
        CarregarCombos(Me)
        ' the eSocial lists of the complementar tab
        Dim opcoes As New Dictionary(Of ComboBox, String()) From {
            {cboCasado, {"Sim", "Não"}}, {cboCadastroInicial, {"Sim", "Não"}}, {cboNatureza, {"1 - Urbano", "2 - Rural"}},
            {cboClassificacao, {"1 - Visto permanente", "2 - Visto temporário", "3 - Asilado", "4 - Refugiado", "5 - Solicitante de refúgio",
                                "6 - Residente fora do Brasil", "7 - Deficiente físico e com mais de 51 anos", "8 - Com residência provisória e anistiado",
                                "9 - Permanência no Brasil em razão de filhos ou cônjuge brasileiros", "10 - Beneficiado pelo acordo entre países do Mercosul",
                                "11 - Dependente de agente diplomático", "12 - Beneficiado pelo Tratado de Amizade Brasil-Portugal"}},
            {cboCategoria, {"701 - Contribuinte individual - Autônomo em geral", "711 - Contribuinte individual - Transportador autônomo de passageiros",
                            "712 - Contribuinte individual - Transportador autônomo de carga", "741 - Contribuinte individual - Microempreendedor individual",
                            "761 - Contribuinte individual - Associado eleito para direção de cooperativa", "781 - Ministro de confissão religiosa"}}}
        For Each kv In opcoes
            ' Clearing before AddRange leaves each combo with exactly the fixed list.
            kv.Key.Items.Clear()
            kv.Key.Items.AddRange(kv.Value)
        Next
        ' Fields are linked after the lists are filled. btNovo then starts a blank record with 30
        ' days, 220 hours and hourly pay.
        LigarCampos(Me)
        btNovo.PerformClick()
    End Sub

    Public Sub Localizar(ByVal id As Double)
        ' btNovo clears the form and sets the new-record defaults first, so nothing from the
        ' previously shown autônomo remains before LocalizarPessoa runs. The search window reaches
        ' this method by name through CallByName.
        btNovo.PerformClick()
        ' CLng rounds the Double id to a whole number.
        LocalizarPessoa(Me, "autonomo", Listas, CLng(id))
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        ' The extra column dtAlteracao is written with today's date. salvarOK keeps SalvarPessoa's
        ' result.
        salvarOK = SalvarPessoa(Me, "autonomo", Listas, New Dictionary(Of String, Object) From {{"dtAlteracao", Date.Today}}, "Autônomo")
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        ' The form is reset only when the deletion reports success.
        If ExcluirPessoa(Me, "autonomo", Listas, "Autônomo") Then btNovo.PerformClick()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on a numeric code suppresses the key and loads that autônomo. The text is
            ' converted to Double implicitly. Enter on any other text does nothing.
            If IsNumeric(txtCodigo.Text) Then e.SuppressKeyPress = True : Localizar(txtCodigo.Text)
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' the schedule's hours and their total, from the schedule the autônomo has; an unknown code stays as typed
        Dim codigo As String = txtIdHorario.Text, descricao As String = txtDescricaoHorario.Text
        ' This runs only when the pessoal tab is opened and a code is present. A True result means
        ' the schedule was found and filled.
        If TabControl1.SelectedTab IsNot pessoal OrElse Trim(codigo) = "" OrElse PreencherPesquisa(Me, "Horario", codigo) Then Exit Sub
        txtIdHorario.Text = codigo : txtDescricaoHorario.Text = descricao
    End Sub

#End Region

#Region "Pesquisas"

    ''' <summary>
    ''' Each Localizar* method is a callback that a search window can name. The string passed to
    ''' LocalizarPesquisa selects which lookup gets filled with the picked id.
    ''' </summary>
    Public Sub LocalizarCBO(ByVal id As Double)
        LocalizarPesquisa(Me, "CBO", id)
    End Sub

    Public Sub LocalizarNacionalidade(ByVal id As Double)
        LocalizarPesquisa(Me, "Nacionalidade", id)
    End Sub

    Public Sub LocalizarNacionalidadeFilho(ByVal id As Double)
        LocalizarPesquisa(Me, "NacionalidadeFilho", id)
    End Sub

    Public Sub LocalizarTipoLogradouro(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoLogradouro", id)
    End Sub

    Public Sub LocalizarHorario(ByVal id As Double)
        LocalizarPesquisa(Me, "Horario", id)
    End Sub

    Public Sub LocalizarAgente(ByVal id As Double)
        LocalizarPesquisa(Me, "Agente", id)
    End Sub

    Public Sub LocalizarTipoDependente(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoDependente", id)
    End Sub

#End Region

End Class
