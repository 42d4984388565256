Partial Public Class FrmCadastroTerceiro
    Inherits System.Windows.Forms.Form

#Region "Registro"

    ''' <summary>The third party's lists: {list, map, child table, query}.</summary>
    Private ReadOnly Listas(,) As Object = {{"lvFilho", ColunasFilho, "terceiro_filho", Nothing}, {"lvConvenio", ColunasConvenio, "terceiro_convenio", Nothing}}

    ''' <summary>
    ''' Combos are filled and fields bound before Novo runs, so the blank record's defaults are set
    ''' on a form that is already loaded.
    ''' </summary>
    Private Sub FrmCadastroTerceiro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregarCombos(Me)
        LigarCampos(Me)
        Novo()
    End Sub

    Private Sub Novo()
        LimparCadastro(Me)
        ' A blank record starts with 220 in the hours field and hourly calculation chosen.
        ' salvarOK goes back to False, so an earlier save no longer counts for the new record.
        txtHoraSemana.Text = "220"
        rbCalculoHora.Checked = True
        salvarOK = False
    End Sub

    ''' <summary>Loads the third party of that code with its lists; an unknown code leaves a new record with that code.</summary>
    Public Sub Localizar(ByVal id As Double)
        ' The form is cleared and given its defaults before the lookup, so loading starts from a
        ' blank record.
        Novo()
        LocalizarPessoa(Me, "terceiro", Listas, CLng(id))
    End Sub

    Private Sub PesquisaSimples()
        Dim frm As New Apoio.UI.frmPesquisaSimples
        frm.p1FormOrigem = Me
        ' The callback is named by a string, so renaming Localizar is not caught by the compiler
        ' and would break the search's return.
        frm.p2MetodoOrigem = "Localizar"
        frm.p3Tabela = "terceiro"
        frm.p5OrdemListagem = "`id`,`nome`"
        frm.p6Colunas = terceiroPesqP6
        frm.p7ColunasLista = terceiroPesqP7
        frm.p8ColunasFiltro = terceiroPesqP8
        frm.Show(Me)
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Novo()
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        ' salvarOK keeps SalvarPessoa's result. Today's date goes along as an extra dtAlteracao
        ' value with every save.
        salvarOK = SalvarPessoa(Me, "terceiro", Listas, New Dictionary(Of String, Object) From {{"dtAlteracao", Date.Today}}, "Terceiro")
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        ' The form is reset only when the deletion reports success; otherwise the record stays on
        ' screen.
        If ExcluirPessoa(Me, "terceiro", Listas, "Terceiro") Then Novo()
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        PesquisaSimples()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on a non-numeric code does nothing. A numeric code suppresses the key press,
            ' and the text is converted implicitly to Localizar's Double parameter.
            If IsNumeric(txtCodigo.Text) Then e.SuppressKeyPress = True : Localizar(txtCodigo.Text)
        ElseIf e.KeyCode = Keys.F3 Then
            ' F3 opens the same search as the Pesquisar button.
            PesquisaSimples()
        End If
    End Sub

    Private Sub cmbCategoria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCategoria.TextChanged, cmbCategoria.SelectedIndexChanged
        ' The SEFIP category is the one the category register gives the category (categoria.idSefip)
        Dim rs As ADODB.Recordset = Nothing
        ' Both TextChanged and SelectedIndexChanged land here, so typing and picking from the list
        ' both refresh the SEFIP lookup. OrElse short-circuits, so rs is read only after a numeric
        ' value and a successful query; it exits with no row found.
        If Not IsNumeric(cmbCategoria.SelectedValue) OrElse Not Modulos.classMySQL.ConsultarParametros("SELECT `idSefip` FROM `categoria` WHERE `id`=@p0", rs, cmbCategoria.SelectedValue) OrElse rs.EOF Then Exit Sub
        ' A null idSefip leaves the Sefip lookup as it was.
        If Not IsDBNull(rs.Fields("idSefip").Value) Then PreencherPesquisa(Me, "Sefip", rs.Fields("idSefip").Value)
    End Sub

#End Region

#Region "Pesquisas"

    ''' <summary>A key on a lookup's search button opens its search, as its Click does.</summary>
    Private Sub btPesquisa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btPesDepto.KeyPress, btPesqCBO.KeyPress, btPesqContrato.KeyPress, btPesqSecao.KeyPress, btPesqSetor.KeyPress, btPesqSindicato.KeyPress, btPesqUnidNegocio.KeyPress
        ' Any key triggers this. sender.Name is late-bound, and the button's own name picks which
        ' search AbrirPesquisa opens.
        AbrirPesquisa(Me, sender.Name)
    End Sub

    ''' <summary>
    ''' Each Localizar method below differs only in the key string it passes to LocalizarPesquisa
    ''' with the chosen id.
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

    Public Sub LocalizarDepto(ByVal id As Double)
        LocalizarPesquisa(Me, "Depto", id)
    End Sub

    Public Sub LocalizarSetor(ByVal id As Double)
        LocalizarPesquisa(Me, "Setor", id)
    End Sub

    Public Sub LocalizarSecao(ByVal id As Double)
        LocalizarPesquisa(Me, "Secao", id)
    End Sub

    Public Sub LocalizarSindicato(ByVal id As Double)
        LocalizarPesquisa(Me, "Sindicato", id)
    End Sub

    Public Sub LocalizarContrato(ByVal id As Double)
        LocalizarPesquisa(Me, "Contrato", id)
    End Sub

    Public Sub LocalizarUnidNegocio(ByVal id As Double)
        LocalizarPesquisa(Me, "UnidNegocio", id)
    End Sub

    Public Sub LocalizarTipoAdmissao(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoAdmissao", id)
    End Sub

    Public Sub LocalizarRegimeJornada(ByVal id As Double)
        LocalizarPesquisa(Me, "RegimeJornada", id)
    End Sub

    Public Sub LocalizarTipoJornada(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoJornada", id)
    End Sub

    Public Sub LocalizarAgente(ByVal id As Double)
        LocalizarPesquisa(Me, "Agente", id)
    End Sub

    Public Sub LocalizarTipoDependente(ByVal id As Double)
        LocalizarPesquisa(Me, "TipoDependente", id)
    End Sub

    Public Sub LocalizarSefip(ByVal id As Double)
        ' "Sefip" is the same key the category handler gives PreencherPesquisa, so both routes
        ' fill the same lookup.
        LocalizarPesquisa(Me, "Sefip", id)
    End Sub

#End Region

End Class
