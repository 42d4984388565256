Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports GemBox.Spreadsheet

Partial Public Class FrmAfastamento
    Inherits System.Windows.Forms.Form

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Close()
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on an empty code box clears the form instead of searching.
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparColaborador.PerformClick()
            Else
                ' Suppressing the key keeps the Enter from reaching the KeyPress filter and the
                ' text box.
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    Private Sub btPesqColaborador_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    Private Sub btNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btNovo.Click
        LimparForm(Me)
    End Sub

    Private Sub btLimparColaborador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparColaborador.Click
        LimparForm(Me)
    End Sub

    Private Sub PesquisaSimples()
        Dim frmPesquisa As New Apoio.UI.frmPesquisaSimples
        With frmPesquisa
            .p1FormOrigem = Me
            .p2MetodoOrigem = "Localizar"
            ' The search lists rows by id first and then by name.
            .p5OrdemListagem = "`id`,`nome`"
            ' The table and column sets must follow the same radio button as Localizar, or a
            ' picked id would be looked up in the other table.
            If rbColaborador.Checked Then
                .p3Tabela = "colaborador"
                .p6Colunas = colaboradorPesqP6
                .p7ColunasLista = colaboradorPesqP7
                .p8ColunasFiltro = colaboradorPesqP8
            Else
                .p3Tabela = "autonomo"
                .p6Colunas = autonomoPesqP6
                .p7ColunasLista = autonomoPesqP7
                .p8ColunasFiltro = autonomoPesqP8
            End If
            .Show(Me)
        End With
    End Sub

    ''' <summary>
    ''' The search form gets this method's name as the string "Localizar" in PesquisaSimples, so the
    ''' name and the Public scope must stay in step with that string.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim Rst, Rst2 As New ADODB.Recordset
        Dim sql As String
        ' The form is cleared before the lookup, so a code that matches no row leaves the screen
        ' empty rather than showing the previous worker.
        LimparForm(Me)
        ' The same id means different people in the colaborador and autonomo tables, so the radio
        ' button decides which table is read.
        If rbColaborador.Checked Then
            sql = "SELECT id, nome FROM colaborador WHERE id = " & id & " "
        Else
            sql = "SELECT id, nome FROM autonomo WHERE id = " & id & " "
        End If
        If Consultar(sql, Rst, True, True) Then
            If Rst.RecordCount > 0 Then
                txtNome.Text = Rst.Fields("nome").Value.ToString
                ' The code box is rewritten from the record, so typed text like "007", passed in
                ' as the Double 7, comes back as "7".
                txtCodigoColaborador.Text = Rst.Fields("id").Value.ToString

                ' This line and the next run only when a worker was found, after the name and code
                ' are set.
                LocalizarAfastamentoAtuais()

                BuscarCodigo()
            End If
            ' The recordset is closed only when Consultar succeeded.
            Rst.Close()
        End If
    End Sub

    Private Sub txtCodigoAfastamento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        SomenteInteger(e.KeyChar, txtCodigoAfastamento, False)
    End Sub

    Private Sub FrmAfastamento_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' All option lists are filled here, so they exist before any worker or record is loaded
        ' into them.
        CarregaEstados()
        CarregarTipo()
        CarregarAcidente()
        CarregarTipoAcidente()
        CarregarTipoLocalAcidente()
        CarregarTipoCat()
        CarregarIniciativaCat()
        CarregarLateralidade()
        CarregarProfissional()
        carregarMotivo()
    End Sub

    Private Sub CarregaEstados()
        CarregaTabelaComboBox(cmbEstado, "`estado`", "`id`", "`sigla`", "", "`id`", "ASC", Nothing, True)
    End Sub

    Private Sub CarregarTipo()
        cmbTipo.Items.Clear()
        ' Format(1, "00") yields "01", so each item begins with a two-digit code followed by " - "
        ' and the description.
        cmbTipo.Items.Add(Format(1, "00") & " - Sem Estabilidade")
    End Sub
    Private Sub CarregarAcidente()
        cmbAcidente.Items.Clear()
        cmbAcidente.Items.Add(Format(1, "00") & " - SIM")
        cmbAcidente.Items.Add(Format(2, "00") & " - NÃO")
    End Sub

    Private Sub CarregarTipoAcidente()
        cmbTipoAcidente.Items.Clear()
        cmbTipoAcidente.Items.Add(Format(1, "00") & " - Típico")
        cmbTipoAcidente.Items.Add(Format(2, "00") & " - Doença")
        cmbTipoAcidente.Items.Add(Format(3, "00") & " - Trajeto")
    End Sub

    Private Sub CarregarTipoLocalAcidente()
        cmbTipoLocalAcidente.Items.Clear()
        cmbTipoLocalAcidente.Items.Add(Format(1, "00") & " - Estabelecimento do empregador no Brasil") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(2, "00") & " - Estabelecimento do empregador no exterior") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(3, "00") & " - Estabelecimento de terceiros onde o empregador") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(4, "00") & " - Via pública") 'p/TRAJETO
        cmbTipoLocalAcidente.Items.Add(Format(5, "00") & " - Área rural") 'p/ACIDENTE TIPICO E/OU DOENÇA
        cmbTipoLocalAcidente.Items.Add(Format(6, "00") & " - Embarcação") 'p/ACIDENTE TIPICO E/OU DOENÇA
        ' Code 09 follows 06, so from here on the list index no longer equals the code.
        cmbTipoLocalAcidente.Items.Add(Format(9, "00") & " - Outros") 'p/ACIDENTE TIPICO E/OU DOENÇA
    End Sub

    Private Sub CarregarTipoCat()
        cmbTipoCAT.Items.Clear()
        cmbTipoCAT.Items.Add(Format(1, "00") & " - Inicial")
        cmbTipoCAT.Items.Add(Format(2, "00") & " - Reabertura")
        cmbTipoCAT.Items.Add(Format(3, "00") & " - Comunicação de óbito")
    End Sub

    Private Sub CarregarLateralidade()
        cboParteAtiginda.Items.Clear()
        ' This list starts at code 00, unlike most of the others, which start at 01.
        cboParteAtiginda.Items.Add(Format(0, "00") & " - Não aplicável")
        cboParteAtiginda.Items.Add(Format(1, "00") & " - Esquerda")
        cboParteAtiginda.Items.Add(Format(2, "00") & " - Direita")
        cboParteAtiginda.Items.Add(Format(3, "00") & " - Ambas")

    End Sub

    Private Sub CarregarIniciativaCat()
        cboIniciativaCAT.Items.Clear()
        ' The codes are 00, 02 and 03 with no 01, so the list index is not the code, and the code
        ' must be read from the item's leading digits.
        cboIniciativaCAT.Items.Add(Format(0, "00") & " - Empregador")
        cboIniciativaCAT.Items.Add(Format(2, "00") & " - Ordem judicial")
        cboIniciativaCAT.Items.Add(Format(3, "00") & " - Determinação de órgão fiscalizador")
    End Sub

    Private Sub CarregarProfissional()
        cmbProfissional.Items.Clear()
        cmbProfissional.Items.Add(Format(1, "00") & " - Médico")
    End Sub

    Private Sub carregarMotivo()
        CarregaTabelaComboBox(cmbMotivo, "`motivo_afastamento`", "`id`", "`descricao`", "", "`id`", "ASC", Nothing, True)
    End Sub

    Private Sub txtCodCid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        SomenteInteger(e.KeyChar, txtCodCid, False)
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Salvar()
    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Excluir()
    End Sub

End Class
