Imports Modulos

Partial Public Class FrmCalculoTerceiro
    Inherits System.Windows.Forms.Form

    ''' <summary>The deduction of the IRRF band BuscaIRPF found last.</summary>
    Public valorDeducao As Double = 0
    ''' <summary>'MM/yyyy' of the payment date, by which the IRRF report picks its lines.</summary>
    Public mesPagamento As String = ""

    ''' <summary>
    ''' Lists the terceiros with what ProcessarTerceiros reads from the list: the name for the receipt, the
    ''' type, 1 for those paid only by RPA (no salary in the register) and the rubric of their type.
    ''' </summary>
    Private Sub FrmCalculoTerceiro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtMesAno.Text = MesAnoAberto()
        txtDataPagamento.Value = Date.Today
        PreencherLista(lvColaborador, "SELECT t.id, t.nome, t.cpf, DATE_FORMAT(t.data_nascimento, '%d/%m/%Y'), t.horas_mes, DATE_FORMAT(t.data_admissao, '%d/%m/%Y'), t.nome, " &
                                      "IFNULL(t.tipo_terceiro, 0), IF(IFNULL(t.salario_base, 0) > 0, 0, 1), IFNULL(NULLIF(a.nome_rubrica, ''), 'Pró-Labore') " &
                                      "FROM terceiro t LEFT JOIN tipo_autonomo a ON a.id = t.tipo_terceiro ORDER BY t.nome")
    End Sub

    Private Sub btCalcular_Click(sender As Object, e As EventArgs) Handles btCalcular.Click
        Dim aguarde As New Apoio.UI.frmAguarde
        Me.Enabled = False
        aguarde.Show(Me)
        mesPagamento = Format(txtDataPagamento.Value, "MM/yyyy")
        Try
            ProcessarTerceiros()
        Finally
            aguarde.Close()
            Me.Enabled = True
        End Try
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ImprimirRecibos(PpDialog, lvColaborador, txtMesAno.Text)
    End Sub

    ''' <summary>The month's payslip and calculation memory of the selected terceiro.</summary>
    Private Sub lvColaborador_Click(sender As Object, e As EventArgs) Handles lvColaborador.Click
        If lvColaborador.SelectedItems.Count = 0 Then Exit Sub
        Dim frm As New FrmMemoriaCalculo
        frm.Show(Me)
        frm.rbAutonomo.Checked = True
        frm.txtMesAno.Text = txtMesAno.Text
        frm.Localizar(CDbl(lvColaborador.SelectedItems(0).SubItems(0).Text))
    End Sub

    Private Sub cbMarcarTodos_CheckedChanged(sender As Object, e As EventArgs) Handles cbMarcarTodos.CheckedChanged
        For Each item As ListViewItem In lvColaborador.Items
            item.Checked = cbMarcarTodos.Checked
        Next
    End Sub

    ''' <summary>
    ''' The terceiro's pay from the register: the salary, the hour value over the monthly hours, the
    ''' admission, and the days for those paid by the day ("DIA"; "HORA" otherwise).
    ''' </summary>
    Private Sub BuscarSalario(ByVal idTerceiro As Double, ByRef salario As Double, ByRef valorHora As Double, ByRef horasMes As Double,
                              ByRef dataAdmissao As Date, ByRef dias As Integer, ByRef tipoCalculo As String)
        Dim rs As ADODB.Recordset = Nothing
        If classMySQL.ConsultarParametros("SELECT salario_base, horas_mes, data_admissao, calculo_mes_dia, dia_mes FROM terceiro WHERE id = @p0", rs, idTerceiro) AndAlso Not rs.EOF Then
            salario = Val(rs.Fields("salario_base").Value & "")
            horasMes = Val(rs.Fields("horas_mes").Value & "")
            valorHora = If(horasMes > 0, salario / horasMes, 0)
            If Not IsDBNull(rs.Fields("data_admissao").Value) Then dataAdmissao = rs.Fields("data_admissao").Value
            dias = CInt(Val(rs.Fields("dia_mes").Value & ""))
            tipoCalculo = If(Val(rs.Fields("calculo_mes_dia").Value & "") = 1, "DIA", "HORA")
        End If
    End Sub

    ''' <summary>The month's RPAs of the terceiro, summed; none means there is nothing to calculate.</summary>
    Private Sub BuscarSalarioRPA(ByVal idTerceiro As Double, ByVal anoMes As Integer, ByRef valor As Double, ByRef podeCalcular As Boolean)
        Dim rs As ADODB.Recordset = Nothing
        valor = 0
        podeCalcular = False
        If classMySQL.ConsultarParametros("SELECT COUNT(*) quantidade, IFNULL(SUM(valor_bruto), 0) valor FROM rpa WHERE id_terceiro = @p0 AND ano_mes = @p1", rs, idTerceiro, anoMes) Then
            valor = CDbl(rs.Fields("valor").Value)
            podeCalcular = CInt(rs.Fields("quantidade").Value) > 0
        End If
    End Sub

    ''' <summary>
    ''' The IRRF rate of the base, which loses the IRRF dependants' deduction first; with a pension the
    ''' dependants are not deducted. Keeps the band's deduction in valorDeducao.
    ''' </summary>
    Private Function BuscaIRPF(ByRef base As Double, ByVal idTerceiro As Double, ByVal comPensao As Boolean, ByRef valorDependentes As Double,
                               ByRef qtdDependentes As Integer) As Double
        Dim rs As ADODB.Recordset = Nothing
        qtdDependentes = 0
        If Not comPensao AndAlso classMySQL.ConsultarParametros("SELECT COUNT(*) quantidade FROM terceiro_filho WHERE id_terceiro = @p0 AND depIrrf = 'S'", rs, idTerceiro) Then qtdDependentes = CInt(rs.Fields("quantidade").Value)
        Return modInss.BuscaFaixaIRPF(base, qtdDependentes, valorDependentes, valorDeducao)
    End Function

    ''' <summary>The month's IRRF line of a terceiro, under the name the calculation gives it ("RPA" for those paid by RPA).</summary>
    Private Sub AddRelIRPF(ByVal idTerceiro As Double, ByVal mesAno As String, ByVal mesPagamento As String, ByVal base As Double, ByVal abatimentos As Double,
                           ByVal numeroDependentes As Integer, ByVal valorDependentes As Double, ByVal taxa As Double, ByVal deducao As Double, ByVal valor As Double,
                           ByVal anoMes As Integer, ByVal dataPagamento As String, ByVal nome As String)
        modFolha.AddRelIRPF(idTerceiro, mesAno, mesPagamento, base, abatimentos, numeroDependentes, valorDependentes, taxa, deducao, valor, anoMes, dataPagamento, 0, "T", nome)
    End Sub

    ''' <summary>The month's INSS line of a terceiro; tipoPessoa is the calculation's code for terceiros (2).</summary>
    Private Sub AddRelEncargosINSS(ByVal idTerceiro As Double, ByVal mesAno As String, ByVal tipoPessoa As Integer, ByVal baseINSS As Double, ByVal baseTotal As Double,
                                   ByVal salarioFamilia As Double, ByVal outros As Double, ByVal percentual As Double, ByVal valor As Double, ByVal idFaixa As Integer,
                                   ByVal anoMes As Integer)
        modFolha.AddRelEncargosINSS(idTerceiro, mesAno, baseINSS, baseTotal, salarioFamilia, outros, percentual, valor, idFaixa, anoMes, 0, "T")
    End Sub

End Class
