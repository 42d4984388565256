Imports Modulos

Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

#Region "Tela"

    Private Sub frmFerias_Load(sender As Object, e As EventArgs) Handles Me.Load
        limparEvento()
        AtualizarPeriodoFerias()
    End Sub

    ''' <summary>
    ''' Applies the days typed in txtDias to the vacation: valor_dias_ferias, which both engines read,
    ''' the final and return dates (their pickers are disabled) and the ten abono days that follow the
    ''' vacation.
    ''' </summary>
    Private Sub AtualizarPeriodoFerias()
        valor_dias_ferias = Val(txtDias.Text)
        If valor_dias_ferias > 0 Then
            dataPeriodoFeriasFinal.Value = dataPeriodoFeriasInicial.Value.AddDays(valor_dias_ferias - 1)
        End If
        dataRetorno.Value = dataPeriodoFeriasFinal.Value.AddDays(1)
        dataPeriodoAbonoInicial.Value = dataRetorno.Value
        dataPeriodoAbonoFinal.Value = dataRetorno.Value.AddDays(9)
    End Sub

    Private Sub Periodo_LostFocus(sender As Object, e As EventArgs) Handles txtDias.LostFocus, dataPeriodoFeriasInicial.LostFocus
        AtualizarPeriodoFerias()
    End Sub

    Private Sub Periodo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDias.KeyDown, dataPeriodoFeriasInicial.KeyDown
        If e.KeyCode = Keys.Enter Then AtualizarPeriodoFerias()
    End Sub

    Private Sub txtDias_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDias.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtDias, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
    End Sub

    Private Sub txtCodigoColaborador_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparEvento.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                e.SuppressKeyPress = True
                Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimples()
        End If
    End Sub

    ''' <summary>
    ''' Public because PesquisaSimples hands its name to the search form as p2MetodoOrigem. Loads the
    ''' employee, opens or finds the acquisition period and fills the history.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)
        Dim rs As ADODB.Recordset = Nothing

        If classMySQL.ConsultarParametros("SELECT `id`, `nome`, `data_admissao` FROM `colaborador` WHERE `id` = @p0", rs, id) AndAlso Not rs.EOF Then
            txtCodigoColaborador.Text = rs.Fields("id").Value
            txtNome.Text = rs.Fields("nome").Value & ""
            txtDataAdmissao.Value = rs.Fields("data_admissao").Value
            carregarPeriodoAquisitivo(CInt(id), txtDataAdmissao.Value)
            carregarHistorico(id)
        End If
    End Sub

    ''' <summary>
    ''' The vacation of one acquisition period: days to take, the balance left by earlier vacations
    ''' and abono of the period (30 days at most) and a start after the acquisition period ends.
    ''' </summary>
    Private Function VerificarDatas(ByRef mensagem As String) As Boolean
        If valor_dias_ferias <= 0 Then
            mensagem = "Informe os dias de férias." & vbCrLf
            Return False
        End If
        If total_dias_ferias + total_Abono + valor_dias_ferias + If(chkAbono.Checked, 10, 0) > 30 Then
            mensagem = "Os dias de férias e abono ultrapassam os 30 dias do período aquisitivo." & vbCrLf
            Return False
        End If
        If dataPeriodoFeriasInicial.Value.Date <= dataAquisicaoFinal.Value.Date Then
            mensagem = "As férias devem começar depois do período aquisitivo." & vbCrLf
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The next acquisition period, once this one is finished: carregarPeriodoAquisitivo opens it
    ''' when the newest ferias_controle row is 'S'.
    ''' </summary>
    Private Sub atualizarProximoPeriodo()
        carregarPeriodoAquisitivo(CInt(txtCodigoColaborador.Text), txtDataAdmissao.Value)
    End Sub

#End Region

#Region "Histórico e médias"

    ''' <summary>Lists the employee's vacations in the Histórico and Média tabs.</summary>
    Private Sub carregarHistorico(ByVal id_colaborador As Double)
        Dim rs As ADODB.Recordset = Nothing

        lvHistorico.Items.Clear()
        lvMedia.Items.Clear()
        If Not classMySQL.ConsultarParametros("SELECT * FROM `ferias` WHERE `id_colaborador` = @p0 ORDER BY `periodo_ferias_inicial` DESC", rs, id_colaborador) Then Exit Sub
        Do Until rs.EOF
            Dim colunas() As String = {Format(rs.Fields("id").Value, "00000"),
                                       Format(rs.Fields("periodo_aquisitivo_inicial").Value, "dd/MM/yyyy"),
                                       Format(rs.Fields("periodo_aquisitivo_final").Value, "dd/MM/yyyy"),
                                       Format(rs.Fields("periodo_ferias_inicial").Value, "dd/MM/yyyy"),
                                       Format(rs.Fields("periodo_ferias_final").Value, "dd/MM/yyyy"),
                                       rs.Fields("dias").Value & "",
                                       rs.Fields("faltas").Value & "",
                                       If(rs.Fields("abono").Value & "" = "1", "Sim", "Não"),
                                       If(rs.Fields("adiantar_13").Value & "" = "1", "Sim", "Não"),
                                       Format(rs.Fields("retorno").Value, "dd/MM/yyyy")}
            lvHistorico.Items.Add(New ListViewItem(colunas))
            lvMedia.Items.Add(New ListViewItem(colunas))
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>Shows the events of the vacation picked in the history, with its totals.</summary>
    Private Sub lvHistorico_Click(sender As Object, e As EventArgs) Handles lvHistorico.Click
        Dim rs As ADODB.Recordset = Nothing
        Dim credito, despesa As Double

        If lvHistorico.SelectedItems.Count = 0 Then Exit Sub
        lvDetalhe.Items.Clear()
        If classMySQL.ConsultarParametros("SELECT * FROM `ferias_det` WHERE `id_ferias` = @p0 ORDER BY `ano_mes`, `tipo` DESC, `id_evento`", rs, Val(lvHistorico.SelectedItems(0).Text)) Then
            Do Until rs.EOF
                Dim item As ListViewItem = lvDetalhe.Items.Add(Format(rs.Fields("id_evento").Value, "00000"))
                item.SubItems.Add(rs.Fields("descricao").Value & "")
                item.SubItems.Add(rs.Fields("tipo").Value & "")
                item.SubItems.Add(Format(rs.Fields("quantidade").Value, "Standard"))
                item.SubItems.Add(Format(rs.Fields("valor").Value, "Standard"))
                If rs.Fields("tipo").Value = "P" Then
                    credito += rs.Fields("valor").Value
                ElseIf rs.Fields("tipo").Value = "D" Then
                    despesa += rs.Fields("valor").Value
                    item.ForeColor = Color.Red
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        txtDetalheCredito.Text = Format(credito, "Standard")
        txtDetalheDespesa.Text = Format(despesa, "Standard")
        txtDetalheSaldo.Text = Format(credito - despesa, "Standard")
    End Sub

    ''' <summary>
    ''' The payroll rows behind the averages of a vacation: overtime, night work and stand-by (the
    ''' events BuscarMedias averages) and the events marked base_adicional_ferias, from the start month
    ''' of its acquisition period to the month before its end.
    ''' </summary>
    Private Function ConsultarMediasFerias(ByVal id_ferias As Double, ByRef rs As ADODB.Recordset) As Boolean
        Dim sql As String = "SELECT d.`id_evento`, d.`descricao`, d.`quantidade`, d.`valor`, d.`mes_ano_formatado`, d.`ano_mes` " &
                            "FROM `ferias` f INNER JOIN `folha_det` d ON d.`id_colaborador` = f.`id_colaborador` " &
                            "WHERE f.`id` = @p0 AND d.`ano_mes` >= DATE_FORMAT(f.`periodo_aquisitivo_inicial`, '%Y%m') " &
                            "AND d.`ano_mes` < DATE_FORMAT(f.`periodo_aquisitivo_final`, '%Y%m') " &
                            "AND (d.`id_evento` IN (@p1, @p2, @p3, @p4) OR d.`base_adicional_ferias` = 1) ORDER BY d.`id_evento`, d.`ano_mes`"
        Return classMySQL.ConsultarParametros(sql, rs, id_ferias, modEventos.HORA_EXTRA_50, modEventos.HORA_EXTRA_100, modEventos.ADICIONAL_NOTURNO_20, modEventos.SOBREAVISO)
    End Function

    Private Sub lvMedia_Click(sender As Object, e As EventArgs) Handles lvMedia.Click
        Dim rs As ADODB.Recordset = Nothing

        If lvMedia.SelectedItems.Count = 0 Then Exit Sub
        lvDetalheMedia.Items.Clear()
        If Not ConsultarMediasFerias(Val(lvMedia.SelectedItems(0).Text), rs) Then Exit Sub
        Do Until rs.EOF
            Dim item As ListViewItem = lvDetalheMedia.Items.Add(Format(rs.Fields("id_evento").Value, "00000"))
            item.SubItems.Add(rs.Fields("descricao").Value & "")
            item.SubItems.Add(Format(rs.Fields("quantidade").Value, "Standard"))
            item.SubItems.Add(Format(rs.Fields("valor").Value, "Standard"))
            item.SubItems.Add(rs.Fields("mes_ano_formatado").Value & "")
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub bt_imprimirMedia_Click(sender As Object, e As EventArgs) Handles bt_imprimirMedia.Click
        Dim rs As ADODB.Recordset = Nothing

        If lvMedia.SelectedItems.Count = 0 Then
            MsgBox("Selecione as férias para imprimir as médias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If
        If ConsultarMediasFerias(Val(lvMedia.SelectedItems(0).Text), rs) AndAlso rs.RecordCount > 0 Then
            FuncoesGlobais.MostrarRelatorio(Me, "\rel\feriasMedia.rpt", rs, "Médias de Férias", txtNome.Text)
        End If
    End Sub

#End Region

#Region "Eventos das férias"

    ''' <summary>
    ''' One line of the vacation (ferias_det), with the month it is paid in spelled out. A failure
    ''' rolls back the whole draft.
    ''' </summary>
    Private Sub AddEvento(ByVal id_ferias As Double, ByVal id_evento As Double, ByVal descricao As String, ByVal quantidade As Double,
                          ByVal valor As Double, ByVal base_inss As Integer, ByVal base_irpf As Integer, ByVal tipo As String,
                          ByVal id_colaborador As Double, ByVal ano_mes As Double)
        Dim periodoTexto As String = ""
        formatarAnoMes(CStr(ano_mes), periodoTexto)

        If Not classMySQL.ExecutarParametros("INSERT INTO `ferias_det` (`id_ferias`, `id_colaborador`, `id_evento`, `descricao`, `tipo`, `quantidade`, `valor`, `base_inss`, `base_irpf`, `periodoTexto`, `ano_mes`) " &
                                             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                                             id_ferias, id_colaborador, id_evento, descricao, tipo, quantidade, valor, base_inss, base_irpf, periodoTexto, ano_mes) Then
            MsgBox("Problemas ao processar os eventos das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        End If
    End Sub

    ''' <summary>The Férias or Abono line: the salary for the days, as AddRubricaFerias.</summary>
    Private Sub AddEventoFerias(ByVal id_ferias As Integer, ByVal id_evento As Integer, ByVal descricao As String, ByRef valor_ferias As Double,
                                ByRef base_irrf As Double, ByVal ano_mes As Integer, ByRef valor_bruto As Double, ByVal valorHora As Double,
                                ByVal dias As Integer, ByRef valor_terco As Double, ByVal abono As Boolean, ByRef valor_base_ferias As Double,
                                ByRef valor_abono As Double, ByVal salario As Double)
        AddRubricaFerias(id_ferias, id_evento, descricao, valor_ferias, base_irrf, ano_mes, valor_bruto, salario, dias, valor_terco, abono, valor_base_ferias, valor_abono)
    End Sub

    ''' <summary>
    ''' Posts a monthly amount for the vacation days (amount / 30 × days, cut to cents) and adds it to
    ''' the gross. A vacation line also enters the INSS and IRRF bases and the base of the 1/3; an abono
    ''' line, free of INSS and IRRF, enters the base of the abono's 1/3 (valor_terco). valor_abono gets
    ''' the amount, which the caller posts to the payroll.
    ''' </summary>
    Private Sub AddRubricaFerias(ByVal id_ferias As Integer, ByVal id_evento As Integer, ByVal descricao As String, ByRef valor_ferias As Double,
                                 ByRef base_irrf As Double, ByVal ano_mes As Integer, ByRef valor_bruto As Double, ByVal valorMensal As Double,
                                 ByVal dias As Integer, ByRef valor_terco As Double, ByVal abono As Boolean, ByRef valor_base_ferias As Double,
                                 ByRef valor_abono As Double)
        Dim valor As Double = ModPrincipal.Truncate(valorMensal / 30 * dias, 2)

        salvaMemoriaFormula(ano_mes, Val(txtCodigoColaborador.Text), id_evento, "       - Fórmula Cálculo : ( valor mensal / 30 ) * dias " & vbCrLf,
                            "       - Fórmula Cálculo : ( " & Format(valorMensal, "Standard") & " / 30 ) * " & dias & " = " & Format(valor, "Standard") & vbCrLf)
        AddEvento(id_ferias, id_evento, descricao, dias, valor, If(abono, 0, 1), If(abono, 0, 1), "P", Val(txtCodigoColaborador.Text), ano_mes)

        valor_abono = valor
        valor_bruto += valor
        If abono Then
            valor_terco += valor
        Else
            valor_ferias += valor
            base_irrf += valor
            valor_base_ferias += valor
        End If
    End Sub

    ''' <summary>
    ''' Posts a vacation line into the month's payroll (folha_det), for the share of its days that fall
    ''' in that month: valor × quantidade / total_dias. The rows are marked tipo_processamento 'Férias';
    ''' the first line of a calculation (primeiro) clears the month's earlier vacation rows.
    ''' </summary>
    Private Sub AddEventoFolhaFerias(ByVal id_evento As Integer, ByVal ano_mes As Integer, ByVal descricao As String, ByVal quantidade As Double,
                                     ByVal id_colaborador As Double, ByVal valor As Double, ByVal primeiro As Boolean, ByVal tipo As String,
                                     ByVal tipo_calculo As String, ByVal base_calculo As String, ByVal total_dias As Integer)
        If primeiro Then
            classMySQL.ExecutarParametros("DELETE FROM `folha_det` WHERE `id_colaborador` = @p0 AND `ano_mes` = @p1 AND `tipo_processamento` = 'Férias'", id_colaborador, ano_mes)
        End If

        If Not classMySQL.ExecutarParametros("INSERT INTO `folha_det` (`ano_mes`, `id_colaborador`, `id_evento`, `descricao`, `quantidade`, `valor`, `tipo`, `base_calculo`, `tipo_calculo`, `mes_ano_formatado`, `tipo_processamento`) " &
                                             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, 'Férias')",
                                             ano_mes, id_colaborador, id_evento, descricao, quantidade, Math.Round(valor * quantidade / total_dias, 2),
                                             tipo, base_calculo, tipo_calculo, Mid(CStr(ano_mes), 5, 2) & "/" & Mid(CStr(ano_mes), 1, 4)) Then
            MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        End If
    End Sub

    ''' <summary>
    ''' The vacation notice of the acquisition period that btEfetivar_Click requires (VerificarAvisos),
    ''' given with the calculation when the period has none yet.
    ''' </summary>
    Private Sub AddAviso()
        Dim rs As ADODB.Recordset = Nothing
        Dim id As Double = Val(txtCodigoColaborador.Text)
        Dim inicial As Date = dataAquisicaoInicial.Value.Date
        Dim final As Date = dataAquisicaoFinal.Value.Date

        If classMySQL.ConsultarParametros("SELECT `id` FROM `ferias_aviso` WHERE `id_colaborador` = @p0 AND `periodo_aquisitivo_inicial` = @p1 AND `periodo_aquisitivo_final` = @p2", rs, id, inicial, final) AndAlso rs.EOF Then
            classMySQL.ExecutarParametros("INSERT INTO `ferias_aviso` (`id_colaborador`, `periodo_aquisitivo_inicial`, `periodo_aquisitivo_final`, `periodo_ferias_inicial`, `periodo_ferias_final`, `data_aviso`) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                          id, inicial, final, dataPeriodoFeriasInicial.Value.Date, dataPeriodoFeriasFinal.Value.Date, Date.Today)
        End If
    End Sub

    Private Sub salvaMemoriaFormula(ByVal ano_mes As Integer, ByVal id_colaborador As Double, ByVal id_evento As Integer, ByVal formula As String, ByVal formula_resultado As String)
        classMySQL.ExecutarParametros("INSERT INTO `memoria_formula` (`ano_mes`, `id_colaborador`, `id_evento`, `formula`, `formula_resultado`) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                      ano_mes, id_colaborador, id_evento, formula, formula_resultado)
    End Sub

    Private Sub AddRelFGTS(ByVal perc_fgts As Double, ByVal base_fgts As Double, ByVal valor_fgts As Double, ByVal id_colaborador As Double, ByVal ano_mes As Integer)
        If Not classMySQL.ExecutarParametros("INSERT INTO `rel_fgts` (`id_colaborador`, `nome`, `fgts_base`, `taxa`, `ano_mes_formatado`, `fgts_valor`, `tipo`, `ano_mes`) " &
                                             "VALUES (@p0, (SELECT `nome` FROM `colaborador` WHERE `id` = @p0), @p1, @p2, @p3, @p4, 'Férias', @p5)",
                                             id_colaborador, base_fgts, perc_fgts, Mid(CStr(ano_mes), 5, 2) & "/" & Mid(CStr(ano_mes), 1, 4), valor_fgts, ano_mes) Then
            MsgBox("Problemas ao processar os Eventos Internos das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        End If
    End Sub

#End Region

#Region "INSS e IRRF"

    ''' <summary>
    ''' The INSS of the vacation, capped at the ceiling of the newest table (valorTetoINSS; tetoInss
    ''' tells whether it applied, valorBaseTeto holds the base used). Keeps the band's rate (perc_inss,
    ''' posted as the quantity) and id.
    ''' </summary>
    Private Function BuscaINSS(ByVal base As Double, ByVal ano_mes As String) As Double
        buscaTetoINSS(valorTetoINSS)
        tetoInss = valorTetoINSS > 0 AndAlso base > valorTetoINSS
        valorBaseTeto = If(tetoInss, valorTetoINSS, base)
        Return modInss.BuscaFaixaINSS(valorBaseTeto, ano_mes, perc_inss, id_faixa)
    End Function

    ''' <summary>
    ''' The IRRF rate of the base, which loses the dependants' deduction (num_dep, val_dep); keeps the
    ''' band's deduction in valorDeducao. pensao marks the second pass after a pension, whose base
    ''' already lost the dependants in the first pass.
    ''' </summary>
    Private Function BuscaIRPF(ByRef base As Double, ByVal pensao As Boolean, ByVal ano_mes As Integer, ByRef num_dep As Integer, ByRef val_dep As Double) As Double
        If Not pensao Then num_dep = BuscaQtdeDependentes(Val(txtCodigoColaborador.Text))
        Return modInss.BuscaFaixaIRPF(base, num_dep, val_dep, valorDeducao)
    End Function

#End Region

End Class
