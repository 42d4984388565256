Imports Modulos

Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the active employees (id, name, CPF, birth, hours, admission, PIS, cost centre and whether they
    ''' take the transport voucher), and starts on the open period, or the current month when none is open.
    ''' </summary>
    Private Sub frmCalculoFolha_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtMesAno.Text = MesAnoAberto()
        txtDataPagamento.Value = Date.Today
        PreencherLista(lvColaborador, "SELECT c.id, c.nome, c.cpf, DATE_FORMAT(c.data_nascimento, '%d/%m/%Y'), c.horas_mes, DATE_FORMAT(c.data_admissao, '%d/%m/%Y'), " &
                                      "c.pis_pasep, IFNULL(c.id_centroCusto, 0), IF(EXISTS(SELECT 1 FROM colaborador_transporte t WHERE t.id_colaborador = c.id), 'S', 'N') " &
                                      "FROM colaborador c WHERE c.data_demissao IS NULL ORDER BY c.nome")
    End Sub

    Private Sub btCalcular_Click(sender As Object, e As EventArgs) Handles btCalcular.Click
        Dim aguarde As New Apoio.UI.frmAguarde
        Me.Enabled = False
        aguarde.Show(Me)
        ' The IRRF report lines are picked by the month of payment.
        mesPagamento = Format(txtDataPagamento.Value, "MM/yyyy")
        Try
            ProcessarFolhaRio()
        Finally
            aguarde.Close()
            Me.Enabled = True
        End Try
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>The pay receipts of the checked employees.</summary>
    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ImprimirRecibos(PpDialog, lvColaborador, txtMesAno.Text)
    End Sub

    Private Sub lvColaborador_Click(sender As Object, e As EventArgs) Handles lvColaborador.Click
        If lvColaborador.SelectedItems.Count = 0 Then Exit Sub
        txtTotalProventos.Text = "0,00"
        txtTotalDescontos.Text = "0,00"
        txtTotalLiquido.Text = "0,00"
        abreDemonstrativo(CDbl(lvColaborador.SelectedItems(0).SubItems(0).Text), CDbl(Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)))
    End Sub

    Private Sub cbMarcarTodos_CheckedChanged(sender As Object, e As EventArgs) Handles cbMarcarTodos.CheckedChanged
        For Each item As ListViewItem In lvColaborador.Items
            item.Checked = cbMarcarTodos.Checked
        Next
    End Sub

    ''' <summary>The INSS of the base: the rate of its band on the whole base. Keeps the rate and band for the INSS line and report.</summary>
    Private Function BuscaINSS(ByVal base As Double, ByVal anoMes As Integer, ByVal idColaborador As Double, ByRef sucesso As Boolean) As Double
        sucesso = True
        Return modInss.BuscaFaixaINSS(base, anoMes, perc_inss, id_faixa)
    End Function

    Private Function BuscaIRPF(ByRef base As Double, ByVal idColaborador As Double, ByVal comPensao As Boolean, ByVal anoMes As Integer, ByRef sucesso As Boolean,
                               ByRef valorDependentes As Double, ByRef qtdDependentes As Integer) As Double
        sucesso = True
        Return BuscaIRPF_comPensao(base, idColaborador, comPensao, valorDependentes, qtdDependentes)
    End Function

    ''' <summary>
    ''' The IRRF rate of the base, which loses the IRRF dependants' deduction first; with a pension the
    ''' dependants are not deducted. Keeps the band's deduction in valorDeducao.
    ''' </summary>
    Private Function BuscaIRPF_comPensao(ByRef base As Double, ByVal idColaborador As Double, ByVal comPensao As Boolean,
                                         ByRef valorDependentes As Double, ByRef qtdDependentes As Integer) As Double
        qtdDependentes = If(comPensao, 0, CInt(BuscaQtdeDependentesIRPF(idColaborador)))
        Return modInss.BuscaFaixaIRPF(base, qtdDependentes, valorDependentes, valorDeducao)
    End Function

End Class
