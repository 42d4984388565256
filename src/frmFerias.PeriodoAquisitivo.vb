' Handles the vacation-entitlement side of the vacation form: finding or opening the current
' acquisition period, confirming a calculated vacation and writing its follow-on records, and
' gathering values that feed the calculation. carregarPeriodoAquisitivo fills the form-level
' fields id_controleFerias, total_Abono and total_dias_ferias, along with the period labels and
' date pickers. Later methods rely on that state: atualizarControleFerias updates the
' ferias_controle row by id_controleFerias, and BuscarAdicionalFeriasHoraExtra takes its month
' range from the period labels. btConfirma_Click commits first and then runs its follow-up steps
' in a fixed sequence. All database work goes through classMySQL with SQL text built by string
' concatenation.
Imports Modulos
Imports ADODB
Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads the newest provision row for the collaborator and hands its accumulated amounts to
    ''' AddRelProvissaoFerias. It then calls BuscaUltimaProvissaoFerias with that row's
    ''' somaAdicional and the form-level novoValor* fields. If the query fails or finds no rows,
    ''' nothing is added.
    ''' </summary>
    Private Sub BuscaProvissaoFeriasAnual(ByVal id_colaborador As Double, ByVal diasFerias As Integer)
        Dim sql As String
        Dim rst As New ADODB.Recordset

        ' Descending ano_mes puts the most recent month in the first record, and only that record
        ' is read below.
        sql = "SELECT * FROM `rel_provisao_ferias` WHERE `id_colaborador`=" & id_colaborador & " ORDER BY `ano_mes` DESC "

        'Ferias
        Dim ferias_acumulada_provissao As Double
        Dim ferias_acumulada_inss As Double
        Dim ferias_acumulada_fgts As Double
        Dim ferias_acumulada_pis As Double
        Dim ferias_acumulada_13 As Double
        Dim ferias_anterior_provissao As Double
        Dim ferias_anterior_inss As Double
        Dim ferias_anterior_fgts As Double
        Dim ferias_anterior_pis As Double
        Dim ferias_anterior_13 As Double
        Dim ferias_provisionar_provissao As Double
        Dim ferias_provisionar_inss As Double
        Dim ferias_provisionar_fgts As Double
        Dim ferias_provisionar_pis As Double
        Dim ferias_provisionar_13 As Double


        Dim id As Integer
        Dim somaAdicional As Double
        Dim ano_mes As Integer


        Dim mes As Integer
        Dim ano As Integer

        ' The month key comes from the vacation start date, not from today; a start of 15/03/2024
        ' gives ano_mes 202403 and mesAno "03/2024".
        mes = Month(CDate(dataPeriodoFeriasInicial.Text))
        ano = Year(CDate(dataPeriodoFeriasInicial.Text))
        ano_mes = CInt(CStr(ano) & Format$(mes, "00"))


        Dim mesAno As String
        mesAno = Format$(mes, "00") & "/" & ano

        If (classMySQL.Consultar(sql, rst, True, True)) Then

            If (rst.RecordCount > 0) Then

                id = rst.Fields("id").Value

                somaAdicional = rst.Fields("somaAdicional").Value
                'acumulada
                ferias_acumulada_provissao = rst.Fields("acumulada_provissao").Value
                ferias_acumulada_inss = rst.Fields("acumulada_inss").Value
                ferias_acumulada_fgts = rst.Fields("acumulada_fgts").Value
                ferias_acumulada_pis = rst.Fields("acumulada_pis").Value
                ferias_acumulada_13 = rst.Fields("acumulada_13").Value
                'anterior
                ferias_anterior_provissao = rst.Fields("anterior_provissao").Value
                ferias_anterior_inss = rst.Fields("anterior_inss").Value
                ferias_anterior_fgts = rst.Fields("anterior_fgts").Value
                ferias_anterior_pis = rst.Fields("anterior_pis").Value
                ferias_anterior_13 = rst.Fields("anterior_13").Value
                'provisionar
                ferias_provisionar_provissao = rst.Fields("provisionar_provissao").Value
                ferias_provisionar_inss = rst.Fields("provisionar_inss").Value
                ferias_provisionar_fgts = rst.Fields("provisionar_fgts").Value
                ferias_provisionar_pis = rst.Fields("provisionar_pis").Value
                ferias_provisionar_13 = rst.Fields("provisionar_13").Value

                ' Passes the vacation start month together with the previous month's accumulated
                ' totals, so the new entry builds on the latest stored figures.
                AddRelProvissaoFerias(ano_mes, mesAno, ferias_acumulada_provissao, ferias_acumulada_inss, ferias_acumulada_fgts, ferias_acumulada_pis, ferias_acumulada_13, mes, ano, diasFerias)
                BuscaUltimaProvissaoFerias(id_colaborador, novoValorProvisao, novoValorINSS, novoValorFGTS, novoValorPIS, novoValorFerias, somaAdicional)


            End If

            rst.Close()
        End If



    End Sub

    ''' <summary>
    ''' Chooses the calculation routine from the "processo.calculo.folha" setting. Only the exact
    ''' value "CERES" selects ProcessarAlneto; any other value, including an empty one, runs
    ''' Processar.
    ''' </summary>
    Private Sub btnCalcular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tipo_processo As String = classPrincipal.GetConfig("processo.calculo.folha", Nothing, "", "")

        If tipo_processo = "CERES" Then
            ProcessarAlneto()
        Else
            Processar()
        End If

    End Sub

    ''' <summary>
    ''' Makes sure the collaborator has an open acquisition period and shows it. The newest
    ''' ferias_controle row decides the path. If it is still open ('N'), it is loaded as is. If it
    ''' is finalized, a new row one year later is inserted. If there is no row at all, the first
    ''' period is built from the admission date. On success, id_controleFerias points at the row
    ''' later updated by atualizarControleFerias.
    ''' </summary>
    Private Sub carregarPeriodoAquisitivo(ByVal id_colaborador As Integer, ByVal dataAdmissao As Date)
        Dim sql As String
        Dim rst As ADODB.Recordset
        rst = New ADODB.Recordset
        sql = "SELECT * FROM `ferias_controle` WHERE `id_colaborador` = " & id_colaborador & " ORDER BY `id` DESC"

        lblPeriodoAquisitivoIInicial.Visible = True
        lblPeriodoAquisitivoIFinal.Visible = True


        ' Reset before the query so a new period, or a failed query, leaves no abono or day count
        ' from a previously loaded collaborator.
        total_Abono = 0
        total_dias_ferias = 0

        If (classMySQL.Consultar(sql, rst, True, True)) Then
            Dim dataInicialAquisitivo As Date, dataFinalAquisitivo As Date
            If (rst.RecordCount > 0) Then

                ' Only the newest row (highest id) is checked; older periods are ignored.
                If (rst.Fields("ferias_finalizada").Value = "N") Then

                    lblPeriodoAquisitivoIInicial.Text = Format(rst.Fields("periodo_aquisitivo_inicial").Value, "dd/MM/yyyy")
                    lblPeriodoAquisitivoIFinal.Text = Format(rst.Fields("periodo_aquisitivo_final").Value, "dd/MM/yyyy")
                    ' Formatting to text and parsing back with CDate drops any time part, but it
                    ' relies on the current culture reading the day first.
                    dataAquisicaoInicial.Value = CDate(Format(rst.Fields("periodo_aquisitivo_inicial").Value, "dd/MM/yyyy"))
                    dataAquisicaoFinal.Value = CDate(Format(rst.Fields("periodo_aquisitivo_final").Value, "dd/MM/yyyy"))

                    If Not IsDBNull(rst.Fields("abono").Value) Then
                        total_Abono = rst.Fields("abono").Value
                    End If

                    If Not IsDBNull(rst.Fields("total_dias_ferias").Value) Then
                        total_dias_ferias = rst.Fields("total_dias_ferias").Value
                    End If

                    id_controleFerias = CDbl(rst.Fields("id").Value)

                Else

                    ' The next period is the finished one shifted forward a year. For example,
                    ' 10/03/2023–09/03/2024 becomes 10/03/2024–09/03/2025.
                    dataInicialAquisitivo = rst.Fields("periodo_aquisitivo_inicial").Value
                    dataInicialAquisitivo = dataInicialAquisitivo.AddYears(1)

                    dataFinalAquisitivo = rst.Fields("periodo_aquisitivo_final").Value
                    dataFinalAquisitivo = dataFinalAquisitivo.AddYears(1)

                    ' A new period always starts with no abono and zero days taken.
                    sql = "insert into ferias_controle set "
                    sql = sql & "`id_colaborador`=" & CStr(id_colaborador) & ","
                    sql = sql & "`ferias_finalizada`='N',"
                    sql = sql & "`abono`=0,"
                    sql = sql & "`total_dias_ferias`=0,"

                    sql = sql & "`periodo_aquisitivo_inicial`='" & Format(dataInicialAquisitivo, "yyyy-MM-dd") & "',"
                    sql = sql & "`periodo_aquisitivo_final`='" & Format(dataFinalAquisitivo, "yyyy-MM-dd") & "'"

                    If (classMySQL.Executar(sql, True, True, 0) = False) Then
                        MsgBox("Problemas ao processar o cálculo das ferias.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                        Exit Sub
                    Else
                        ' The new row's id is kept so the later confirmation updates this period
                        ' and not the finalized one.
                        id_controleFerias = getLastInsertID("ferias_controle")

                        lblPeriodoAquisitivoIInicial.Text = Format(dataInicialAquisitivo, "dd/MM/yyyy")
                        lblPeriodoAquisitivoIFinal.Text = Format(dataFinalAquisitivo, "dd/MM/yyyy")
                        dataAquisicaoInicial.Value = CDate(Format(dataInicialAquisitivo, "dd/MM/yyyy"))
                        dataAquisicaoFinal.Value = CDate(Format(dataFinalAquisitivo, "dd/MM/yyyy"))


                    End If
                End If
            Else
                ' First period: it starts on admission and ends the day before the anniversary.
                ' Admission 10/03/2023 gives 10/03/2023–09/03/2024; admission 29/02/2024 gives
                ' 28/02/2025, because AddYears moves 29 February to the 28th.
                dataInicialAquisitivo = dataAdmissao
                dataFinalAquisitivo = dataInicialAquisitivo.AddDays(-1)
                dataFinalAquisitivo = dataFinalAquisitivo.AddYears(1)

                sql = "insert into ferias_controle set "
                sql = sql & "`id_colaborador`=" & CStr(id_colaborador) & ","
                sql = sql & "`ferias_finalizada`='N',"
                sql = sql & "`abono`=0,"
                sql = sql & "`total_dias_ferias`=0,"

                sql = sql & "`periodo_aquisitivo_inicial`='" & Format(dataInicialAquisitivo, "yyyy-MM-dd") & "',"
                sql = sql & "`periodo_aquisitivo_final`='" & Format(dataFinalAquisitivo, "yyyy-MM-dd") & "'"

                If (classMySQL.Executar(sql, True, True, 0) = False) Then
                    MsgBox("Problemas ao processar o cálculo das ferias.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                    Exit Sub
                Else
                    id_controleFerias = getLastInsertID("ferias_controle")

                    lblPeriodoAquisitivoIInicial.Text = Format(dataInicialAquisitivo, "dd/MM/yyyy")
                    lblPeriodoAquisitivoIFinal.Text = Format(dataFinalAquisitivo, "dd/MM/yyyy")
                    dataAquisicaoInicial.Value = CDate(Format(dataInicialAquisitivo, "dd/MM/yyyy"))
                    dataAquisicaoFinal.Value = CDate(Format(dataFinalAquisitivo, "dd/MM/yyyy"))
                End If

            End If
            rst.Close()
        End If
    End Sub

    ''' <summary>
    ''' Confirms a vacation calculated earlier and marked by tem_ferias_para_efetivar. After the
    ''' user agrees, it commits and then, in order, saves the company info, updates the period
    ''' control and saves the provision. It then reloads the history, records the audit trail and
    ''' updates the worked days. Answering No leaves the flag set, so the user can confirm later.
    ''' </summary>
    Private Sub btConfirma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Dim d As Date = Date.Now()
        Dim ano_mes As String
        ' The audit month is the month of confirmation (today), e.g. "202405" and "05/2024". It is
        ' not the vacation month.
        ano_mes = Format$(d, "yyyy") & Format$(d, "MM")

        Dim mes_ano As String
        mes_ano = Format$(d, "MM") & "/" & Format$(d, "yyyy")

        If tem_ferias_para_efetivar = True Then
            If MsgBox("Confirma a efetivação dos valores gerados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Efetivar Férias") = MsgBoxResult.Yes Then

                ' COMMIT ends whatever transaction is open on the classMySQL connection, so the
                ' pending calculation becomes permanent before any of the steps below write more
                ' rows.
                classMySQL.Executar("COMMIT;", True, True, 0)

                ' Cleared right after the commit so a second click reports that there is nothing
                ' to confirm.
                tem_ferias_para_efetivar = False

                salvaInfoEmpresa(txtIdFerias.Text, Convert.ToDouble(txtTotalLiquido.Text))

                ' Must run while id_controleFerias, total_Abono and valor_dias_ferias still hold
                ' the values from this calculation.
                Call atualizarControleFerias()


                salvaProvisaoFerias()


                MsgBox("Férias efetivada com sucesso.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Folha.NET")


                Call carregarHistorico(txtCodigoColaborador.Text)

                GravaRastreamentoFolha("Calculo Férias do colaborador " & txtNome.Text.Trim() & " - " & "Efetivação ", ano_mes, mes_ano)


                ' Passes the vacation start and end dates as text; AtualizaDiasTrabalhados turns
                ' them into per-month worked-day rows.
                AtualizaDiasTrabalhados(txtCodigoColaborador.Text, dataPeriodoFeriasInicial.Text, dataPeriodoFeriasFinal.Text)

            End If
        Else
            MsgBox("Não existe férias para ser efetivado.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
        End If

    End Sub

    ''' <summary>
    ''' Writes the taken days and abono to the current period row and decides whether the period is
    ''' finished. A period counts as finished when days taken plus a 10-day abono reach 30 or more;
    ''' in that case atualizarProximoPeriodo runs next.
    ''' </summary>
    Private Sub atualizarControleFerias()
        Dim sql As String
        Dim rst As ADODB.Recordset
        rst = New ADODB.Recordset

        Dim novo_total_dias As Integer

        ' An abono already stored on the period counts even if the box is unchecked now. For
        ' example, 20 days with the abono checked gives 30 (finished), and 20 days without any
        ' abono gives 20 (still open).
        If total_Abono = 0 Then
            If chkAbono.Checked = True Then
                novo_total_dias = (valor_dias_ferias + 10)
            Else
                novo_total_dias = (valor_dias_ferias)
            End If
        Else
            novo_total_dias = (valor_dias_ferias + 10)
        End If


        sql = "update ferias_controle set "

        ' abono is written only when checked, so an unchecked box keeps the value already stored
        ' on the row.
        If chkAbono.Checked = True Then
            sql = sql & "abono=10,"
        End If
        ' Only this calculation's day count is stored; the total loaded from the row earlier is
        ' not added to it.
        sql = sql & "total_dias_ferias=" & CStr(valor_dias_ferias) & ","

        If novo_total_dias >= 30 Then
            sql = sql & "ferias_finalizada='S'"
        Else
            sql = sql & "ferias_finalizada='N'"
        End If

        sql = sql & " where id=" & id_controleFerias


        If (classMySQL.Executar(sql, True, True, 0) = False) Then
            MsgBox("Problemas ao efetivar o cálculo das ferias.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
            Exit Sub
        Else
            ' The next period is opened only after the update has succeeded; a failed update shows
            ' a message and stops here.
            If novo_total_dias >= 30 Then
                atualizarProximoPeriodo()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Records days worked for the months touched by a vacation, with one diasTrabalhado row per
    ''' collaborator and month. Each month is an upsert: a select decides between update and insert.
    ''' A vacation within one month writes one row; otherwise the start month and the end month each
    ''' get a row. A month between the two gets no row here.
    ''' </summary>
    Private Sub AtualizaDiasTrabalhados(ByVal codigoColaborador As Integer, ByVal dataSaidaFerias As String, ByVal dataFinalFerias As String)
        Dim sql As String
        Dim rst As New ADODB.Recordset


        Dim valorDiasTrabalhadoMesmoMes, valorDiasTrabalhadoSaida, valorDiasTrabalhadoRetorno As Integer
        Dim ano_mes_saida, ano_mes_retorno As String
        ano_mes_saida = ""
        ano_mes_retorno = ""


        ' verificaFeriasMesmoMes fills the counts and yyyyMM keys through its ByRef arguments, and
        ' its result picks the branch.
        If verificaFeriasMesmoMes(dataSaidaFerias, dataFinalFerias, valorDiasTrabalhadoMesmoMes, valorDiasTrabalhadoSaida, valorDiasTrabalhadoRetorno, ano_mes_saida, ano_mes_retorno) = False Then

            'SAÍDA
            sql = "SELECT * FROM `diasTrabalhado` WHERE `id_colaborador` = " & CStr(codigoColaborador) & " AND `ano_mes` = '" & CStr(ano_mes_saida) & "'"
            classMySQL.Consultar(sql, rst, True, True)

            ' The select result is not checked; RecordCount on the recordset alone decides between
            ' update and insert.
            If rst.RecordCount > 0 Then
                sql = "update diasTrabalhado set "
                sql = sql & "dias_trabalhados=" & CStr(valorDiasTrabalhadoSaida) & ","
                sql = sql & "adiantamento='N' "
                sql = sql & "WHERE id_colaborador = " & CStr(codigoColaborador) & " "
                sql = sql & "AND ano_mes = '" & CStr(ano_mes_saida) & "'"
            Else
                sql = "insert into diasTrabalhado set "
                sql = sql & "id_colaborador=" & CStr(codigoColaborador) & ","
                sql = sql & "ano_mes='" & ano_mes_saida & "',"

                ' Backslashes are doubled and single quotes doubled so the name stays inside the
                ' MySQL string literal.
                sql = sql & "nome='" & Replace(Replace(txtNome.Text, "\", "\\"), "'", "''") & "',"

                sql = sql & "adiantamento='N',"
                sql = sql & "dias_trabalhados=" & CStr(valorDiasTrabalhadoSaida) & " "
            End If

            If (classMySQL.Executar(sql, True, True, 0) = False) Then
                MsgBox("Problemas ao processar os dias trabalhados.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                Exit Sub
            Else
                ' The recordset is closed before reuse, because an ADODB recordset that is still
                ' open cannot be opened again by the next query.
                rst.Close()
            End If
            '-------------------------------------------------------------------------------------


            'RETORNO
            sql = "SELECT * FROM `diasTrabalhado` WHERE `id_colaborador` = " & CStr(codigoColaborador) & " AND `ano_mes` = '" & CStr(ano_mes_retorno) & "'"
            classMySQL.Consultar(sql, rst, True, True)

            If rst.RecordCount > 0 Then
                sql = "update diasTrabalhado set "
                sql = sql & "dias_trabalhados=" & CStr(valorDiasTrabalhadoRetorno) & ","
                sql = sql & "adiantamento='N' "
                sql = sql & "WHERE id_colaborador = " & CStr(codigoColaborador) & " "
                sql = sql & "AND ano_mes = '" & CStr(ano_mes_retorno) & "'"
            Else
                sql = "insert into diasTrabalhado set "
                sql = sql & "id_colaborador=" & CStr(codigoColaborador) & ","
                sql = sql & "ano_mes='" & ano_mes_retorno & "',"

                sql = sql & "nome='" & Replace(Replace(txtNome.Text, "\", "\\"), "'", "''") & "',"

                sql = sql & "adiantamento='N',"
                sql = sql & "dias_trabalhados=" & CStr(valorDiasTrabalhadoRetorno) & " "
            End If

            If (classMySQL.Executar(sql, True, True, 0) = False) Then
                MsgBox("Problemas ao processar os dias trabalhados.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                Exit Sub
            Else
                rst.Close()
            End If
        Else
            ' In the same-month case, ano_mes_retorno equals the start month, so this key covers
            ' the whole vacation.
            sql = "SELECT * FROM `diasTrabalhado` WHERE `id_colaborador` = " & CStr(codigoColaborador) & " AND `ano_mes` = '" & CStr(ano_mes_retorno) & "'"

            ' An abono takes 10 more days off the worked count. The result is clamped so it never
            ' goes negative: 14 worked days with the abono gives 4, and 6 gives 0.
            If Me.chkAbono.Checked Then
                valorDiasTrabalhadoMesmoMes = valorDiasTrabalhadoMesmoMes - 10
            End If
            If valorDiasTrabalhadoMesmoMes < 1 Then
                valorDiasTrabalhadoMesmoMes = 0
            End If

            classMySQL.Consultar(sql, rst, True, True)

            If rst.RecordCount > 0 Then
                sql = "update diasTrabalhado set "
                sql = sql & "dias_trabalhados=" & CStr(valorDiasTrabalhadoMesmoMes) & ", "
                sql = sql & "adiantamento='N' "
                sql = sql & "WHERE id_colaborador = " & CStr(codigoColaborador) & " "
                sql = sql & "AND ano_mes = '" & CStr(ano_mes_retorno) & "'"
            Else
                sql = "insert into diasTrabalhado set "
                sql = sql & "id_colaborador=" & CStr(codigoColaborador) & ","
                sql = sql & "ano_mes='" & ano_mes_retorno & "',"

                sql = sql & "nome='" & Replace(Replace(txtNome.Text, "\", "\\"), "'", "''") & "',"

                sql = sql & "adiantamento='N',"
                sql = sql & "dias_trabalhados=" & CStr(valorDiasTrabalhadoMesmoMes) & " "
            End If

            If (classMySQL.Executar(sql, True, True, 0) = False) Then
                MsgBox("Problemas ao processar os dias trabalhados.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                Exit Sub
            Else
                rst.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the vacation dates into worked-day counts and returns True when both dates fall in
    ''' the same month. Only the outputs for the chosen case are assigned. When it returns True,
    ''' valorDiasTrabalhadoMesmoMes is set. When it returns False, valorDiasTrabalhadoSaida and
    ''' valorDiasTrabalhadoRetorno are set. Both yyyyMM keys are always set.
    ''' </summary>
    Private Function verificaFeriasMesmoMes(ByVal saidaFerias As String, ByVal finalFerias As String, ByRef valorDiasTrabalhadoMesmoMes As Integer, ByRef valorDiasTrabalhadoSaida As Integer, ByRef valorDiasTrabalhadoRetorno As Integer, ByRef ano_mes_saida As String, ByRef ano_mes_retorno As String) As Boolean

        'Ano da Saida das Ferias
        Dim anoSaidaF, anoRetornoF, anoMesSaidaF, anoMesRetornoF As String
        Dim mesSaidaF, mesRetornoF, diaSaidaF, diaRetornoF As String

        anoSaidaF = CStr(Year(CDate(saidaFerias)))
        mesSaidaF = CStr(Month(CDate(saidaFerias)))


        ' Zero-padding makes the month two digits, so keys such as "202403" sort and compare like
        ' the stored ano_mes values.
        If mesSaidaF.Length = 1 Then
            mesSaidaF = "0" & CStr(mesSaidaF)
        End If


        diaSaidaF = CStr(Microsoft.VisualBasic.DateAndTime.Day(CDate(saidaFerias)))
        If diaSaidaF.Length = 1 Then
            diaSaidaF = "0" & CStr(diaSaidaF)
        End If

        ano_mes_saida = anoSaidaF & mesSaidaF

        'Ano da Retorno das Ferias
        anoRetornoF = CStr(Year(CDate(finalFerias)))
        mesRetornoF = CStr(Month(CDate(finalFerias)))

        If mesRetornoF.Length = 1 Then
            mesRetornoF = "0" & CStr(mesRetornoF)
        End If

        diaRetornoF = CStr(Microsoft.VisualBasic.DateAndTime.Day(CDate(finalFerias)))
        If diaRetornoF.Length = 1 Then
            diaRetornoF = "0" & CStr(diaRetornoF)
        End If

        ' The "return" key is the month of the last vacation day passed in, not the day after it.
        ano_mes_retorno = anoRetornoF & mesRetornoF

        ' The two names hold each other's values, but only equality is tested below, so the result
        ' is unaffected.
        anoMesSaidaF = anoRetornoF & mesRetornoF
        anoMesRetornoF = anoSaidaF & mesSaidaF

        Dim dias_mes, dias_saida, dias_retorno As Integer
        ' Month length is taken from the final date's month, which is the month whose remaining
        ' days are counted.
        dias_mes = DateTime.DaysInMonth(CInt(anoRetornoF), CInt(mesRetornoF))

        If anoMesSaidaF = anoMesRetornoF Then

            ' The padded text is compared and subtracted as numbers. A start on the 1st leaves
            ' dias_saida at 0, because no days come before it.
            If diaSaidaF > 1 Then
                dias_saida = CInt(diaSaidaF - 1)
            End If
            ' Vacation from 05/04/2024 to 20/04/2024 (a 30-day month): 4 days before plus 30 - 20
            ' = 10 days after gives 14.
            dias_retorno = dias_mes - diaRetornoF
            valorDiasTrabalhadoMesmoMes = (dias_retorno + dias_saida)
            Return True
        Else

            Dim dias_mes_saidaF As Integer
            dias_mes_saidaF = DateTime.DaysInMonth(CInt(anoSaidaF), CInt(mesSaidaF))
            ' A departure on day 20 gives the 19 days worked before it. A final date on day 9 of a
            ' 30-day month gives 30 - 9 = 21 for the return month.
            valorDiasTrabalhadoSaida = diaSaidaF - 1
            valorDiasTrabalhadoRetorno = dias_mes - diaRetornoF

            Return False
        End If

    End Function

    ''' <summary>
    ''' Adds up, per kind, the payroll amounts from folha_det for the collaborator within the
    ''' acquisition period shown on the form. It reads the period labels, so
    ''' carregarPeriodoAquisitivo must have run first. The sums are added onto the ByRef arguments
    ''' without resetting them, so callers need to pass zeros to get totals for this period alone.
    ''' </summary>
    Private Sub BuscarAdicionalFeriasHoraExtra(ByVal id_colaborador As Double, ByRef valorHoraExtra20 As Double, ByRef valorHoraExtra50 As Double, ByRef valorHoraExtra70 As Double, ByRef valorHoraExtra100 As Double, ByRef valorHoraExtraNoite50 As Double, ByRef valorHoraExtraNoite100 As Double, ByRef valorRepousoRemunerado As Double, ByRef valorAdicionalNoturno As Double, ByRef valorSobreAviso As Double)

        Dim sql As String

        Dim ano_mes_admissao As Integer

        ' The lower bound is the month of the period start, e.g. 10/03/2023 gives 202303.
        ano_mes_admissao = CInt(CStr(Year(CDate(Me.lblPeriodoAquisitivoIInicial.Text))) & Format$(Month(CDate(Me.lblPeriodoAquisitivoIInicial.Text)), "00"))

        Dim dataAtual As Date
        dataAtual = Me.lblPeriodoAquisitivoIFinal.Text
        ' The upper bound is the month of the day before the period end, and it is exclusive. With
        ' an end of 09/03/2024 the range is 202303 to 202402. With an end of 01/04/2024 the day
        ' before is 31/03/2024, so March is left out.
        dataAtual = dataAtual.AddDays(-1)
        Dim ano_mes_atual As Integer
        ano_mes_atual = CInt(CStr(Year(dataAtual)) & Format$(Month(dataAtual), "00"))

        Dim rst As New Recordset()

        sql = "SELECT `valor`, `id_evento` " &
           "FROM `folha_det` " &
           "WHERE `id_colaborador` = " & id_colaborador

        sql = sql & " AND `ano_mes` >=  " & CStr(ano_mes_admissao)
        sql = sql & " AND `ano_mes` < " & CStr(ano_mes_atual)

        ' The IN list narrows the rows fetched. A row is summed only when its event equals one of
        ' the named constants tested in the loop; any other id that is returned is read and
        ' skipped.
        sql = sql & " AND `id_evento` IN (8, " & modEventos.HORA_EXTRA_50 & ", " & modEventos.HORA_EXTRA_100 & ", 35, 38, 39, 40, 318, 319, 420, 443, 231)"

        If (classMySQL.Consultar(sql, rst, True, True) = True) Then
            Do While rst.EOF = False
                ' Null amounts are skipped so they do not break the running sums.
                If Not IsDBNull(rst.Fields("valor").Value) Then
                    If rst.Fields("id_evento").Value = modEventos.HORA_EXTRA_50 Then
                        valorHoraExtra50 = valorHoraExtra50 + rst.Fields("valor").Value
                    ElseIf rst.Fields("id_evento").Value = modEventos.HORA_EXTRA_20 Then
                        valorHoraExtra20 = valorHoraExtra20 + rst.Fields("valor").Value
                    ElseIf rst.Fields("id_evento").Value = modEventos.HORA_EXTRA_100 Then
                        valorHoraExtra100 = valorHoraExtra100 + rst.Fields("valor").Value
                    ElseIf rst.Fields("id_evento").Value = modEventos.HORA_EXTRA_70 Then
                        valorHoraExtra70 = valorHoraExtra70 + rst.Fields("valor").Value
                    ElseIf rst.Fields("id_evento").Value = modEventos.REPOUSO_REMUNERADO Then
                        valorRepousoRemunerado = valorRepousoRemunerado + rst.Fields("valor").Value
                    ElseIf rst.Fields("id_evento").Value = modEventos.ADICIONAL_NOTURNO_20 Then
                        valorAdicionalNoturno = valorAdicionalNoturno + rst.Fields("valor").Value
                    ElseIf rst.Fields("id_evento").Value = modEventos.SOBREAVISO Then
                        valorSobreAviso = valorSobreAviso + rst.Fields("valor").Value
                    End If
                End If

                rst.MoveNext()
            Loop
            rst.Close()
        End If

    End Sub

End Class
