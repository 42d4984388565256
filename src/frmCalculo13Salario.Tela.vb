Imports Modulos
Imports Modulos.classMySQL

Partial Public Class frmCalculo13Salario
    Inherits System.Windows.Forms.Form

#Region "Tela"

    ''' <summary>
    ''' Load fills the form from the database. The competence is set to the current year. The
    ''' percentage box gets a single option. The employee list is loaded with everyone who has no
    ''' dismissal date, ordered by name. The subitems are added in a fixed order: name, CPF, birth,
    ''' monthly hours, admission, category, cost centre. Any code that reads them by position
    ''' depends on that order.
    ''' </summary>
    Private Sub frmCalculo13Salario_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rs As ADODB.Recordset = Nothing

        ' Year gives a four-digit number, which is stored as text. The queries below append "01"
        ' and "12" to this text and pass it through Val, which turns a year YYYY into the yyyymm
        ' bounds YYYY01 and YYYY12.
        txtCompetencia.Text = Year(Date.Today)
        cboPorcentagem.Items.Clear()
        ' "50" is the only percentage offered. verificarPorcentagem reads it back with Val, which
        ' gives 50.
        cboPorcentagem.Items.Add("50")
        cboPorcentagem.SelectedIndex = 0

        lvColaborador.Items.Clear()
        ' IFNULL gives category 1 and cost centre 0 to employees who have none, so those columns
        ' are never empty. The server formats both dates as dd/mm/yyyy before they reach the list.
        If Consultar("SELECT `id`, `nome`, `cpf`, DATE_FORMAT(`data_nascimento`, '%d/%m/%Y') AS `nascimento`, `horas_mes`, DATE_FORMAT(`data_admissao`, '%d/%m/%Y') AS `admissao`, " &
                     "IFNULL(`id_categoria`, 1) AS `categoria`, IFNULL(`id_centroCusto`, 0) AS `centro_custo` " &
                     "FROM `colaborador` WHERE `data_demissao` IS NULL ORDER BY `nome`", rs) Then
            Do Until rs.EOF
                ' The id is zero-padded to five digits, so 42 shows as "00042". The CInt calls
                ' elsewhere turn that text back into 42.
                Dim item As ListViewItem = lvColaborador.Items.Add(Format(rs.Fields("id").Value, "00000"))
                ' Concatenating with "" turns a database NULL into an empty string rather than
                ' failing, and the other subitems below do the same.
                item.SubItems.Add(rs.Fields("nome").Value & "")
                item.SubItems.Add(rs.Fields("cpf").Value & "")
                item.SubItems.Add(rs.Fields("nascimento").Value & "")
                item.SubItems.Add(rs.Fields("horas_mes").Value & "")
                item.SubItems.Add(rs.Fields("admissao").Value & "")
                item.SubItems.Add(rs.Fields("categoria").Value & "")
                item.SubItems.Add(rs.Fields("centro_custo").Value & "")
                rs.MoveNext()
            Loop
            ' The recordset is closed only on the path where the query succeeded. On a failed
            ' query the list simply stays empty.
            rs.Close()
        End If
    End Sub

    ''' <summary>The instalment the radio buttons choose: 1, 2, or 3 for the single instalment.</summary>
    Private Function ParcelaEscolhida() As Integer
        ' If neither of the first two buttons is checked, the result is 3, the single instalment.
        If rbParcela1.Checked Then Return 1
        If rbParcela2.Checked Then Return 2
        Return 3
    End Function

    Private Sub btCalcular_Click(sender As Object, e As EventArgs) Handles btCalcular.Click
        Processar(ParcelaEscolhida())
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every row follows the header box. Unchecking it clears all rows, including rows that were
    ''' checked one by one.
    ''' </summary>
    Private Sub cbMarcarTodos_CheckedChanged(sender As Object, e As EventArgs) Handles cbMarcarTodos.CheckedChanged
        For Each item As ListViewItem In lvColaborador.Items
            item.Checked = cbMarcarTodos.Checked
        Next
    End Sub

    ''' <summary>The employee's 13th salary of the chosen year and instalment: lines, advantages, averages and memória.</summary>
    Private Sub lvColaborador_Click(sender As Object, e As EventArgs) Handles lvColaborador.Click
        Dim rs As ADODB.Recordset = Nothing
        Dim proventos, descontos As Double

        ' A click that leaves no row selected, such as one on the empty area, does nothing.
        If lvColaborador.SelectedItems.Count = 0 Then Exit Sub
        ' The list's first column holds the padded id, so CInt("00042") gives 42.
        Dim id As Integer = CInt(lvColaborador.SelectedItems(0).Text)
        Dim parcela As Integer = ParcelaEscolhida()

        lvDemonstrativo.Items.Clear()
        ' The lines are ordered by tipo descending, which puts "P" (earnings) before "D"
        ' (discounts). The year comes from Val of the competence text, and the instalment from the
        ' radio buttons at the moment of the click.
        If ConsultarParametros("SELECT * FROM `decimoTerceiro_det` WHERE `id_colaborador` = @p0 AND `ano` = @p1 AND `parcela` = @p2 ORDER BY `tipo` DESC, `id_evento`", rs, id, Val(txtCompetencia.Text), parcela) Then
            Do Until rs.EOF
                Dim item As ListViewItem = lvDemonstrativo.Items.Add(Format(rs.Fields("id_evento").Value, "00000"))
                item.SubItems.Add(rs.Fields("descricao").Value & "")
                item.SubItems.Add(rs.Fields("tipo").Value & "")
                item.SubItems.Add(Format(rs.Fields("quantidade").Value, "Standard"))
                item.SubItems.Add(Format(rs.Fields("valor").Value, "Standard"))
                item.SubItems.Add(rs.Fields("base_calculo").Value & "")
                ' Only "P" lines add to earnings, and only "D" lines add to discounts and show in
                ' red. A line of any other tipo is shown in green and counts in neither total.
                If rs.Fields("tipo").Value = "P" Then
                    proventos += rs.Fields("valor").Value
                ElseIf rs.Fields("tipo").Value = "D" Then
                    descontos += rs.Fields("valor").Value
                    item.ForeColor = Color.Red
                Else
                    item.ForeColor = Color.Green
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        ' The net is earnings minus discounts, so 1500 and 120.5 give 1,379.50. "Standard" format
        ' adds thousand separators and two decimals. With no lines, all three boxes show 0.00.
        txtTotalProventos.Text = Format(proventos, "Standard")
        txtTotalDescontos.Text = Format(descontos, "Standard")
        txtTotalLiquido.Text = Format(proventos - descontos, "Standard")

        ' Advantages: the hazard pay and yearly bonus lines of the year's payroll.
        dgvVantagem.Rows.Clear()
        ' The two events are matched across the twelve yyyymm months of the competence year. The
        ' rows are ordered by event and then by month, so each advantage reads as a monthly
        ' series.
        If ConsultarParametros("SELECT `mes_ano_formatado`, `id_evento`, `descricao`, `quantidade`, `valor`, `ano_mes` FROM `folha_det` WHERE `id_colaborador` = @p0 AND `ano_mes` BETWEEN @p1 AND @p2 AND `id_evento` IN (@p3, @p4) ORDER BY `id_evento`, `ano_mes`",
                               rs, id, Val(txtCompetencia.Text & "01"), Val(txtCompetencia.Text & "12"), modEventos.PERICULOSIDADE, VANTAGEM_ANUENIO) Then
            Do Until rs.EOF
                ' The event id and ano_mes are kept as raw values, while quantity and value are
                ' formatted for display.
                dgvVantagem.Rows.Add(rs.Fields("mes_ano_formatado").Value & "", rs.Fields("id_evento").Value, rs.Fields("descricao").Value & "",
                                     Format(rs.Fields("quantidade").Value, "Standard"), Format(rs.Fields("valor").Value, "Standard"), rs.Fields("ano_mes").Value)
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        ' The averages are taken from the typed year, and the memória is taken from the instalment
        ' chosen at the time of the click.
        abreMediasSegundaParcela(id, Val(txtCompetencia.Text))
        abreMemoriaCalculo(id, parcela)
    End Sub

    ''' <summary>The receipts of the checked employees for the chosen year and instalment.</summary>
    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        Dim rs As ADODB.Recordset = Nothing
        ' @p0 is the year and @p1 is the instalment. Each checked employee adds a name @pN, where
        ' N is the list's size before the add. Three checked employees therefore give IN (@p2,
        ' @p3, @p4), and valores then holds five values in the same order.
        Dim valores As New List(Of Object) From {Val(txtCompetencia.Text), ParcelaEscolhida()}
        Dim ids As New List(Of String)

        For Each item As ListViewItem In lvColaborador.CheckedItems
            ids.Add("@p" & valores.Count)
            valores.Add(CInt(item.Text))
        Next
        ' With no employee checked, no query is run.
        If ids.Count = 0 Then
            MsgBox("Marque os colaboradores para imprimir os recibos.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If

        ' Each detail line is joined to its instalment header by employee, year and instalment, so
        ' the header columns repeat on every line. The rows are sorted by name, then earnings
        ' before discounts, then event. This lets the report group the rows into one receipt per
        ' employee.
        Dim sql As String = "SELECT d.`id_colaborador`, d.`nome`, d.`cpf`, d.`descricao_cbo`, d.`ano`, d.`parcela`, d.`dtPagto`, d.`valor_salario_base`, d.`base_inss`, d.`base_fgts`, d.`base_irpf`, " &
                            "d.`valor_fgts`, d.`valorSalarioReceber`, t.`id_evento`, t.`descricao`, t.`tipo`, t.`quantidade`, t.`valor` " &
                            "FROM `decimoTerceiro` d INNER JOIN `decimoTerceiro_det` t ON t.`id_colaborador` = d.`id_colaborador` AND t.`ano` = d.`ano` AND t.`parcela` = d.`parcela` " &
                            "WHERE d.`ano` = @p0 AND d.`parcela` = @p1 AND d.`id_colaborador` IN (" & String.Join(", ", ids) & ") ORDER BY d.`nome`, t.`tipo` DESC, t.`id_evento`"
        ' A failed query and a query with no rows both end in the same message.
        If ConsultarParametros(sql, rs, valores.ToArray()) AndAlso rs.RecordCount > 0 Then
            FuncoesGlobais.MostrarRelatorio(Me, "\rel\recibo13Salario.rpt", rs, "Recibo de 13º Salário", txtCompetencia.Text)
        Else
            MsgBox("Não existe 13º salário calculado para impressão.", MsgBoxStyle.Exclamation, "Processo cancelado")
        End If
    End Sub

#End Region

#Region "Bases do cálculo"

    ''' <summary>Yearly bonus (anuênio) line of the payroll.</summary>
    Private Const VANTAGEM_ANUENIO As Integer = 7

    ''' <summary>
    ''' The ceiling is written by reference straight into the variable the caller passes.
    ''' </summary>
    Private Sub buscaTetoINSS(ByRef valorTeto As Double)
        modInss.buscaTetoINSS(valorTeto)
    End Sub

    ''' <summary>The year's monthly average hours of overtime at 50% and 100%, night work and stand-by.</summary>
    Private Sub BuscarMedias(ByVal id_colaborador As Double, ByRef mediaExtra50 As Double, ByRef mediaExtra100 As Double, ByRef mediaAdicionalNoturno As Double, ByRef mediaSobreAviso As Double)
        ' Each of the four events is summed over the year's payroll, and each sum is divided by 12
        ' whatever the number of months worked. For example, 30 hours of 50% overtime in the year
        ' gives an average of 2.5. An event with no lines averages 0.
        Dim rs As ADODB.Recordset = Nothing
        Dim totais As New Dictionary(Of Integer, Double)

        If ConsultarParametros("SELECT `id_evento`, SUM(`quantidade`) AS `quantidade` FROM `folha_det` WHERE `id_colaborador` = @p0 AND `ano_mes` BETWEEN @p1 AND @p2 AND `id_evento` IN (@p3, @p4, @p5, @p6) GROUP BY `id_evento`",
                               rs, id_colaborador, Val(txtCompetencia.Text & "01"), Val(txtCompetencia.Text & "12"),
                               modEventos.HORA_EXTRA_50, modEventos.HORA_EXTRA_100, modEventos.ADICIONAL_NOTURNO_20, modEventos.SOBREAVISO) Then
            Do Until rs.EOF
                ' GROUP BY returns one row per event, so each dictionary key is written once.
                totais(CInt(rs.Fields("id_evento").Value)) = CDbl(rs.Fields("quantidade").Value)
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        mediaExtra50 = If(totais.ContainsKey(modEventos.HORA_EXTRA_50), totais(modEventos.HORA_EXTRA_50), 0) / 12
        mediaExtra100 = If(totais.ContainsKey(modEventos.HORA_EXTRA_100), totais(modEventos.HORA_EXTRA_100), 0) / 12
        mediaAdicionalNoturno = If(totais.ContainsKey(modEventos.ADICIONAL_NOTURNO_20), totais(modEventos.ADICIONAL_NOTURNO_20), 0) / 12
        mediaSobreAviso = If(totais.ContainsKey(modEventos.SOBREAVISO), totais(modEventos.SOBREAVISO), 0) / 12
    End Sub

    ''' <summary>
    ''' Hazard pay (30% of the salary) and the yearly bonus (1% of the salary a full year of service on
    ''' 31 December), when the year's payroll has their lines.
    ''' </summary>
    Private Sub BuscarVantagens(ByVal id_colaborador As Double, ByRef periculosidade As Double, ByRef anuenio As Double, ByVal salario As Double)
        ' The LEFT JOIN keeps the employee even when he has no payroll lines in the year. In
        ' MySQL, SUM of a comparison counts the matching lines. With no lines the sums are NULL,
        ' and Val(NULL & "") gives 0, so neither advantage applies.
        Dim rs As ADODB.Recordset = Nothing
        Dim ano As Integer = Val(txtCompetencia.Text)

        ' OrElse reads rs.EOF only when the query succeeded. An unknown employee leaves
        ' periculosidade and anuenio as the caller passed them.
        If Not ConsultarParametros("SELECT c.`data_admissao`, SUM(d.`id_evento` = @p1) AS `periculosidade`, SUM(d.`id_evento` = @p2) AS `anuenio` " &
                                   "FROM `colaborador` c LEFT JOIN `folha_det` d ON d.`id_colaborador` = c.`id` AND d.`ano_mes` BETWEEN @p3 AND @p4 WHERE c.`id` = @p0 GROUP BY c.`id`, c.`data_admissao`",
                                   rs, id_colaborador, modEventos.PERICULOSIDADE, VANTAGEM_ANUENIO, ano * 100 + 1, ano * 100 + 12) OrElse rs.EOF Then Exit Sub

        ' A salary of 2000 gives a hazard pay of 600.00 when any hazard line exists in the year.
        If Val(rs.Fields("periculosidade").Value & "") > 0 Then periculosidade = Math.Round(salario * 30 / 100, 2)
        If Val(rs.Fields("anuenio").Value & "") > 0 Then
            ' Full years are counted as the whole number of 365-day spans from admission to 31
            ' December. An admission about 1,100 days earlier gives Int(3.01) = 3, so a salary of
            ' 2000 earns 3%, or 60.00.
            Dim anos As Integer = Int((New Date(ano, 12, 31) - CDate(rs.Fields("data_admissao").Value)).TotalDays / 365)
            anuenio = Math.Round(salario * anos / 100, 2)
        End If
        rs.Close()
    End Sub

    Private Sub verificarPorcentagem(ByRef percentual As Double)
        ' Val reads the combo text: "50" gives 50, and empty text gives 0.
        percentual = Val(cboPorcentagem.Text)
    End Sub

    ''' <summary>What is left to pay after the first instalment's percentage: 100 when there was none.</summary>
    Private Sub parcela2Porcentagem(ByRef percentual As Double, ByVal id_colaborador As Integer, ByVal ano As Integer)
        Dim rs As ADODB.Recordset = Nothing
        ' The result stays 100 when the query fails or the year has no first instalment. A first
        ' instalment of 50% leaves 50.
        percentual = 100
        If ConsultarParametros("SELECT `porcentagem` FROM `decimoTerceiro` WHERE `id_colaborador` = @p0 AND `ano` = @p1 AND `parcela` = 1", rs, id_colaborador, ano) AndAlso Not rs.EOF Then
            percentual = 100 - Val(rs.Fields("porcentagem").Value & "")
        End If
    End Sub

    ''' <summary>
    ''' The months (avos) of the year the employee is owed: all 12, or from the admission month when he
    ''' joined during the year, the admission month counting when it has 15 days or more of work. The
    ''' salary fraction is salario / 12 × months.
    ''' </summary>
    Private Sub buscarValorProporcional(ByVal ano As String, ByVal salario As Double, ByRef proporcional As Boolean, ByRef salarioFracao As Double,
                                        ByVal dataAdmissao As Date, ByRef qtd_meses As Integer)
        ' An admission in an earlier year gives all 12 months, and one in a later year gives 0. An
        ' admission on 10 March counts 12 − 3 = 9 months, plus March itself, since 31 − 10 + 1 =
        ' 22 ≥ 15, for 10 months. An admission on 20 April gives 8 months, since 30 − 20 + 1 = 11
        ' < 15. With a salary of 3000, 10 months give a fraction of 2500.
        qtd_meses = 12
        If dataAdmissao.Year > Val(ano) Then
            qtd_meses = 0
        ElseIf dataAdmissao.Year = Val(ano) Then
            qtd_meses = 12 - dataAdmissao.Month
            If Date.DaysInMonth(dataAdmissao.Year, dataAdmissao.Month) - dataAdmissao.Day + 1 >= 15 Then qtd_meses += 1
        End If
        ' Any count below 12, including 0, is marked proportional.
        proporcional = qtd_meses < 12
        salarioFracao = salario / 12 * qtd_meses
    End Sub

    ''' <summary>
    ''' What the first instalment already paid, to come off the second: the first instalment's earnings
    ''' (pago13Movimento5) and the 13th salary advanced with a vacation of the year (pagoFTS1aParcelaMov4).
    ''' The first instalment posts no pension, IRRF, INSS or PIS discount, and its FGTS is the employer's:
    ''' those amounts stay as the caller passed them.
    ''' </summary>
    Private Sub buscaValoresPagoParcela1(ByVal id_colaborador As Double, ByVal ano As String, ByVal parcela As Integer,
                                         ByRef pagoFTS1aParcelaMov4 As Double, ByRef pago13Movimento5 As Double, ByRef pagoPensao1aParcela As Double,
                                         ByRef pagoFGTS13 As Double, ByRef pagoIRPF13 As Double, ByRef pagoEncargosINSS As Double, ByRef pagoRelPIS As Double)
        Dim rs As ADODB.Recordset = Nothing
        ' An aggregate with no GROUP BY always returns one row. IFNULL turns "no earnings lines"
        ' into 0, so CDbl never meets NULL.
        If ConsultarParametros("SELECT IFNULL(SUM(`valor`), 0) AS `valor` FROM `decimoTerceiro_det` WHERE `id_colaborador` = @p0 AND `ano` = @p1 AND `parcela` = @p2 AND `tipo` = 'P'",
                               rs, id_colaborador, Val(ano), parcela) Then pago13Movimento5 = CDbl(rs.Fields("valor").Value)
        ' Only the 13th-salary-advance event of the vacation lines is summed, across the twelve
        ' yyyymm months of the year.
        If ConsultarParametros("SELECT IFNULL(SUM(`valor`), 0) AS `valor` FROM `ferias_det` WHERE `id_colaborador` = @p0 AND `id_evento` = @p1 AND `ano_mes` BETWEEN @p2 AND @p3",
                               rs, id_colaborador, modEventos.PARCELA13_FERIAS, Val(ano) * 100 + 1, Val(ano) * 100 + 12) Then pagoFTS1aParcelaMov4 = CDbl(rs.Fields("valor").Value)
    End Sub

#End Region

#Region "INSS, IRRF e pensão"

    ''' <summary>
    ''' The INSS of the base, capped at the ceiling of the newest table (valorTetoINSS; tetoInss tells
    ''' whether it applied, valorBaseTeto holds the base used). Keeps the band's rate in perc_inss.
    ''' </summary>
    Private Function BuscaINSS(ByVal base As Double, ByVal anoMes As String, ByVal id_colaborador As Integer) As Double
        ' The ceiling, the flag and the base used are form fields, so callers read them after this
        ' call. With a ceiling of 7000 and a base of 9000, the base used is 7000 and tetoInss is
        ' True. When the ceiling found is 0, the base is used as it stands. BuscaFaixaINSS writes
        ' the band's rate into perc_inss by reference.
        Dim idFaixa As Integer
        buscaTetoINSS(valorTetoINSS)
        tetoInss = valorTetoINSS > 0 AndAlso base > valorTetoINSS
        valorBaseTeto = If(tetoInss, valorTetoINSS, base)
        Return modInss.BuscaFaixaINSS(valorBaseTeto, anoMes, perc_inss, idFaixa)
    End Function

    ''' <summary>
    ''' The IRRF rate of the base, which loses the dependants' deduction (qtdDep, valorDep); keeps the
    ''' band's deduction in valorDeducao. pensionista marks a base that already lost the dependants.
    ''' </summary>
    Private Function BuscaIRPF(ByRef base As Double, ByVal id_colaborador As Integer, ByVal pensionista As Boolean, ByVal anoMes As Integer,
                               ByRef qtdDep As Integer, ByRef valorDep As Double) As Double
        ' A pensioner's base counts no dependants. Otherwise BuscaQtdeDependentesIRPF gives the
        ' count, and BuscaFaixaIRPF fills valorDep and the form field valorDeducao by reference.
        qtdDep = If(pensionista, 0, CInt(BuscaQtdeDependentesIRPF(id_colaborador)))
        Return modInss.BuscaFaixaIRPF(base, qtdDep, valorDep, valorDeducao)
    End Function

    ''' <summary>The IRRF rate of a pensioner's base before the pension comes off.</summary>
    Private Function BuscaIRPF_comPensao(ByRef base As Double, ByVal id_colaborador As Double, ByVal pensionista As Boolean,
                                         Optional ByRef valorDep As Double = 0, Optional ByRef qtdDep As Integer = 0) As Double
        ' Calls BuscaIRPF with pensionista False, so the employee's dependants are counted for
        ' this base.
        Return BuscaIRPF(base, CInt(id_colaborador), False, 0, qtdDep, valorDep)
    End Function

#End Region

#Region "Gravação"

    ''' <summary>One line of the 13th salary (decimoTerceiro_det). A failure rolls back the employee's calculation.</summary>
    Private Sub AddEvento(ByVal id_evento As Integer, ByVal descricao As String, ByVal quantidade As Double, ByVal valor As Double,
                          ByVal base_inss As Integer, ByVal base_fgts As Integer, ByVal base_irpf As Integer, ByVal base_adicional_noturno As Integer,
                          ByVal base_calculo As String, ByVal tipo_calculo As String, ByVal tipo_processamento As String, ByVal tipo As String,
                          ByVal id_colaborador As Double, ByVal ano As String, ByVal salarioBase As Double, ByVal parcela As Integer, ByVal ano_mes As String)
        ' The seventeen values bind by position to @p0–@p16, in the column order of the INSERT.
        ' Val turns the year and the yyyymm strings into numbers.
        If Not ExecutarParametros("INSERT INTO `decimoTerceiro_det` (`ano`, `id_colaborador`, `parcela`, `id_evento`, `quantidade`, `valor`, `tipo`, `descricao`, `base_inss`, `base_fgts`, `base_irpf`, " &
                                  "`base_calculo`, `tipo_calculo`, `tipo_processamento`, `base_adicional_noturno`, `salarioBase`, `ano_mes`) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16)",
                                  Val(ano), id_colaborador, parcela, id_evento, quantidade, valor, tipo, descricao, base_inss, base_fgts, base_irpf,
                                  base_calculo, tipo_calculo, tipo_processamento, base_adicional_noturno, salarioBase, Val(ano_mes)) Then
            MsgBox("Problemas ao processar os eventos do décimo terceiro.", MsgBoxStyle.Exclamation, "Processo cancelado")
            ' ROLLBACK only has effect inside a transaction the caller opened. The method then
            ' returns normally, so the caller keeps running after the message.
            Executar("ROLLBACK;")
        End If
    End Sub

    Private Sub salvaMemoriaFormula(ByVal ano_mes As String, ByVal id_colaborador As Double, ByVal id_evento As Integer, ByVal formula As String, ByVal formula_resultado As String, ByVal parcela As Integer)
        ' Stores one formula and its result per event, employee, month and instalment. The outcome
        ' of the insert is not checked.
        ExecutarParametros("INSERT INTO `memoria_formula_13_salario` (`ano_mes`, `id_colaborador`, `id_evento`, `parcela`, `formula`, `formula_resultado`) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                           Val(ano_mes), id_colaborador, id_evento, parcela, formula, formula_resultado)
    End Sub

    Private Sub AtualizarDecimoTerceiroColunas(ByVal colunas As String, ByVal id_colaborador As Integer, ByVal ano As String, ByVal parcela As Integer, ByVal base As Double, ByVal valorImposto As Double)
        ' The SET text must use @p0 for the base and @p1 for the value, because @p2–@p4 are fixed
        ' for the WHERE: employee, year and instalment. Every wrapper below follows this layout.
        ExecutarParametros("UPDATE `decimoTerceiro` SET " & colunas & " WHERE `id_colaborador` = @p2 AND `ano` = @p3 AND `parcela` = @p4", base, valorImposto, id_colaborador, Val(ano), parcela)
    End Sub

    Private Sub atualizarDecimoTerceiroINSS(ByVal id_colaborador As Integer, ByVal ano As String, ByVal parcela As Integer, ByVal base As Double, ByVal valorImposto As Double)
        AtualizarDecimoTerceiroColunas("`base_inss` = @p0, `valor_inss` = @p1", id_colaborador, ano, parcela, base, valorImposto)
    End Sub

    Private Sub atualizarDecimoTerceiroIRPF(ByVal id_colaborador As Integer, ByVal ano As String, ByVal parcela As Integer, ByVal base As Double, ByVal valorImposto As Double)
        AtualizarDecimoTerceiroColunas("`base_irpf` = @p0, `valor_irpf` = @p1", id_colaborador, ano, parcela, base, valorImposto)
    End Sub

    Private Sub atualizarDecimoTerceiroFGTS(ByVal id_colaborador As Integer, ByVal ano As String, ByVal parcela As Integer, ByVal base As Double, ByVal valorImposto As Double)
        AtualizarDecimoTerceiroColunas("`base_fgts` = @p0, `valor_fgts` = @p1", id_colaborador, ano, parcela, base, valorImposto)
    End Sub

    ''' <summary>The net amount to receive.</summary>
    Private Sub atualizarDecimoTerceiro(ByVal id_colaborador As Integer, ByVal ano As String, ByVal parcela As Integer, ByVal liquido As Double)
        ' The 0 only fills the @p1 slot, which this SET does not use.
        AtualizarDecimoTerceiroColunas("`valorSalarioReceber` = @p0", id_colaborador, ano, parcela, liquido, 0)
    End Sub

    ''' <summary>
    ''' Rounds the net up to whole reais with an ARREDONDAMENTO earning; liquido gets the rounded net.
    ''' </summary>
    Private Sub salvarEventoArredondamento(ByVal bruto As Double, ByVal descontos As Double, ByVal id_colaborador As Integer, ByVal anoMes As Integer,
                                           ByVal ano As String, ByVal salario As Double, ByVal parcela As Integer, ByRef liquido As Double)
        ' The net is rounded to cents before taking its ceiling, so float noise such as
        ' 1403.0000000001 does not jump to 1404. A net of 1403.25 gives 0.75. A whole net such as
        ' 1403.00 gives 0, so no line is written. A net of −10.40 gives 0.40.
        Dim arredondamento As Double = Math.Round(Math.Ceiling(Math.Round(bruto - descontos, 2)) - Math.Round(bruto - descontos, 2), 2)
        If arredondamento > 0 Then
            ' The rounding is a plain earning of quantity 1 with every base flag 0, so it adds to
            ' no tax base.
            AddEvento(modEventos.ARREDONDAMENTO, "Arredondamento", 1, arredondamento, 0, 0, 0, 0, "Arredondamento", "V", "EI", "P", id_colaborador, ano, salario, parcela, CStr(anoMes))
        End If
        ' The net of 1403.25 with 0.75 of rounding becomes 1404.00.
        liquido = Math.Round(bruto - descontos + arredondamento, 2)
    End Sub

    ''' <summary>The employee's 13th salary provision of the year as it stood before this calculation.</summary>
    Private Sub capturaValorAnterior(ByVal id_colaborador As Double, ByVal ano As String, ByRef fgts As Double, ByRef inss As Double, ByRef pensao As Double, ByRef irrf As Double, ByRef sn As Double)
        Dim rs As ADODB.Recordset = Nothing
        ' When the query fails or there is no provision row, the ByRef values stay as the caller
        ' passed them.
        If ConsultarParametros("SELECT * FROM `provisao_13_salario` WHERE `id_colaborador` = @p0 AND `ano` = @p1", rs, id_colaborador, Val(ano)) AndAlso Not rs.EOF Then
            fgts = rs.Fields("fgts").Value
            inss = rs.Fields("inss").Value
            pensao = rs.Fields("pensao").Value
            irrf = rs.Fields("irrf").Value
            sn = rs.Fields("sn").Value
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the employee's 13th salary provision of the year from what the year's instalments
    ''' hold (FGTS, INSS, IRRF, pension and net), keeping the values it had before.
    ''' </summary>
    Private Sub atualizarProvisao13(ByVal id_colaborador As Double, ByVal ano As String, ByVal fgtsAnterior As Double, ByVal baseFgts As Double,
                                    ByVal inssAnterior As Double, ByVal pensaoAnterior As Double, ByVal irrfAnterior As Double, ByVal snAnterior As Double)
        ' The year's row is deleted first and then inserted again. The INSERT…SELECT aggregates
        ' every instalment of the year. It yields a single row even when no instalment exists, and
        ' IFNULL gives zeros in that case. The pension is summed separately from the pension event
        ' lines of every instalment. The earlier values are stored next to the new ones.
        ExecutarParametros("DELETE FROM `provisao_13_salario` WHERE `id_colaborador` = @p0 AND `ano` = @p1", id_colaborador, Val(ano))
        ExecutarParametros("INSERT INTO `provisao_13_salario` (`id_colaborador`, `ano`, `base_fgts`, `fgts`, `inss`, `irrf`, `pensao`, `sn`, `fgts_anterior`, `inss_anterior`, `pensao_anterior`, `irrf_anterior`, `sn_anterior`) " &
                           "SELECT @p0, @p1, @p2, IFNULL(SUM(`valor_fgts`), 0), IFNULL(SUM(`valor_inss`), 0), IFNULL(SUM(`valor_irpf`), 0), " &
                           "(SELECT IFNULL(SUM(`valor`), 0) FROM `decimoTerceiro_det` WHERE `id_colaborador` = @p0 AND `ano` = @p1 AND `id_evento` = @p8), " &
                           "IFNULL(SUM(`valorSalarioReceber`), 0), @p3, @p4, @p5, @p6, @p7 FROM `decimoTerceiro` WHERE `id_colaborador` = @p0 AND `ano` = @p1",
                           id_colaborador, Val(ano), baseFgts, fgtsAnterior, inssAnterior, pensaoAnterior, irrfAnterior, snAnterior, modEventos.PENSAO_DECIMO_TERCEIRO)
    End Sub

    Private Function TipoParcela(ByVal parcela As Integer) As String
        ' Any instalment other than 1, including 3, is labelled as the second.
        Return If(parcela = 1, "13º - 1ª Parcela", "13º - 2ª Parcela")
    End Function

    Private Sub AddRelIRPF(ByVal id_colaborador As Double, ByVal anoMes As String, ByVal dtPagto As String, ByVal base As Double, ByVal inss As Double,
                           ByVal qtdDep As Integer, ByVal valorDep As Double, ByVal aliquota As Double, ByVal deducao As Double, ByVal irrf As Double, ByVal pensao As Double)
        ' Mid reads a yyyymm text, so "YYYYMM" becomes "MM/YYYY" for the reference month. The
        ' payment month comes from CDate of dtPagto, so dtPagto must be a date text CDate can
        ' read. The name comes from colaborador through a subquery on the same @p0.
        ExecutarParametros("INSERT INTO `rel_irrf` (`id_colaborador`, `nome`, `mes_referencia`, `mes_pagamento`, `data_pagamento`, `base_calculo`, `abatimentos`, `numero_dependentes`, `dependentes`, " &
                           "`taxa`, `deducao`, `valor`, `pensao`, `tipo`, `id_registro`, `tipo_funcionario`, `tipo_funcionario_descricao`, `ano_mes`) " &
                           "VALUES (@p0, (SELECT `nome` FROM `colaborador` WHERE `id` = @p0), @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, '13º Salário', 1, 'C', 'Empregados', @p12)",
                           id_colaborador, Mid(anoMes, 5, 2) & "/" & Mid(anoMes, 1, 4), Format(CDate(dtPagto), "MM/yyyy"), dtPagto, base, inss, qtdDep, valorDep,
                           aliquota, deducao, irrf, pensao, Val(anoMes))
    End Sub

    ''' <summary>The instalment's INSS for the charges report; the other amounts the 13th salary passes are 0.</summary>
    Private Sub AddRelEncargosINSS(ByVal id_colaborador As Double, ByVal base As Double, ByVal teto As Double, ByVal salarioFamilia As Double, ByVal salarioMaternidade As Double,
                                   ByVal percentual As Double, ByVal valorInss As Double, ByVal idFaixa As Integer, ByVal anoMes As Integer, ByVal deducao As Double, ByVal tipo As String)
        ' Of the values passed in, only the type label, month, base, ceiling, rate and INSS value
        ' are stored, under the fixed employee type 'C'.
        ExecutarParametros("INSERT INTO `rel_encargos_inss` (`id_colaborador`, `nome`, `tipo`, `tipo_funcionario`, `ano_mes`, `base_calculo`, `teto`, `taxa`, `valor`) " &
                           "VALUES (@p0, (SELECT `nome` FROM `colaborador` WHERE `id` = @p0), @p1, 'C', @p2, @p3, @p4, @p5, @p6)",
                           id_colaborador, tipo, anoMes, base, teto, percentual, valorInss)
    End Sub

    ''' <summary>PIS (1%) on what the instalment pays beyond the first one.</summary>
    Private Sub AddRelPIS(ByVal id_colaborador As Double, ByVal anoMes As Integer, ByVal salarioPago As Double, ByVal pagoParcela1 As Double, ByVal parcela As Integer)
        ' Pays 3000 with 1500 paid in the first instalment, and the base is 1500 and the PIS
        ' 15.00. The type column gets 3 for the first instalment and 4 for any other.
        Dim base As Double = salarioPago - pagoParcela1
        ExecutarParametros("INSERT INTO `rel_pis` (`id_colaborador`, `ano_mes`, `tipo`, `nome`, `mes_ano_formatado`, `base`, `pis`, `tipo_funcionario`, `tipo_descricao`) " &
                           "VALUES (@p0, @p1, @p2, (SELECT `nome` FROM `colaborador` WHERE `id` = @p0), @p3, @p4, @p5, 'C', @p6)",
                           id_colaborador, anoMes, If(parcela = 1, 3, 4), Mid(CStr(anoMes), 5, 2) & "/" & Mid(CStr(anoMes), 1, 4), base, Math.Round(base / 100, 2), TipoParcela(parcela))
    End Sub

#End Region

End Class
