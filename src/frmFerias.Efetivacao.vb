' Calculates, records and confirms an employee's vacation pay on this form. btnCalcular picks one
' of two calculation routines from the "processo.calculo.folha" setting. The helper routines read
' `folha_det` over the acquisition period to get 12-month averages, extra pay and other additions,
' then write the `ferias` header and an income-tax report row. Failed inserts send ROLLBACK and
' confirmation sends COMMIT, so rows written while calculating stay pending until btEfetivar
' commits them. Confirmation needs the `tem_ferias_para_efetivar` flag and the id left in
' txtIdFerias by AddBaseFerias.
Imports ADODB
Imports Modulos

Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one `rel_irrf` row for the vacation payment. anoMesSaidaFerias is read as "yyyyMM":
    ''' for "202403", mesReferencia becomes "03/2024" and anoMesReferencia stays 202403.
    ''' </summary>
    Private Sub AddRelIRPF(ByVal id_colaborador As Double, ByVal anoMesSaidaFerias As String, ByVal base_irpf As Double, ByVal valorTotalAbatimento As Double, ByVal nr_dependentes As Integer, ByVal valor_salario_familia As Double, ByVal perc_irpf As Double, ByVal valorDeducao As Double, ByVal valor_irpf As Double)

        Dim mesReferencia As String = Mid(anoMesSaidaFerias, 5, 2) & "/" & Mid(anoMesSaidaFerias, 1, 4)
        ' Month() returns 1–12 with no padding, so single digits get a leading zero: a March
        ' payment gives "3", then "03", then "03/2024".
        Dim mesPagamento As String = Month(dataPagamento.Value)
        If Len(mesPagamento) = 1 Then mesPagamento = "0" & mesPagamento
        mesPagamento = mesPagamento & "/" & Year(dataPagamento.Value)
        Dim anoMesReferencia As String = Mid(anoMesSaidaFerias, 1, 4) & Mid(anoMesSaidaFerias, 5, 2)

        Dim comando As String
        comando = "INSERT INTO `rel_irrf` SET "
        comando = comando & "`id_colaborador`=" & id_colaborador & ","
        ' The employee name is copied by a subquery, so a missing `colaborador` id stores NULL
        ' rather than failing the insert.
        comando = comando & "`nome`=(SELECT `nome` FROM `colaborador` WHERE `id`=" & id_colaborador & "),"
        comando = comando & "`mes_referencia`='" & mesReferencia & "',"
        comando = comando & "`mes_pagamento`='" & mesPagamento & "',"
        comando = comando & "`data_pagamento`='" & Format(dataPagamento.Value, "yyyy-MM-dd") & "',"
        ' Doubles turn into text using the current culture, and a comma-decimal culture would
        ' produce "1234,56". Swapping the comma for a dot keeps the SQL number valid; the same
        ' applies to each numeric column below.
        comando = comando & "`base_calculo`=" & Replace(base_irpf, ",", ".") & ","
        comando = comando & "`abatimentos`=" & Replace(valorTotalAbatimento, ",", ".") & ","
        comando = comando & "`numero_dependentes`=" & nr_dependentes & ","
        comando = comando & "`dependentes`=" & Replace(valor_salario_familia, ",", ".") & ","
        comando = comando & "`taxa`=" & Replace(perc_irpf, ",", ".") & ","
        comando = comando & "`deducao`=" & Replace(valorDeducao, ",", ".") & ","
        comando = comando & "`valor`=" & Replace(valor_irpf, ",", ".") & ","
        comando = comando & "`tipo`='Férias',"
        comando = comando & "`id_registro`=1,"
        comando = comando & "`tipo_funcionario`='C',"
        comando = comando & "`tipo_funcionario_descricao`='Empregados',"
        comando = comando & "`ano_mes`=" & anoMesReferencia


        ' A failed insert rolls back everything still pending, including rows the calculation
        ' wrote earlier.
        If (Not classMySQL.Executar(comando, True, True, 0)) Then
            MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Call classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The setting value is compared exactly, so "CERES" runs ProcessarAlneto and any other value,
    ''' including an empty one, runs Processar.
    ''' </summary>
    Private Sub btnCalcular_Click_1(sender As Object, e As EventArgs) Handles btnCalcular.Click
        Dim processoCalculo As String = classPrincipal.GetConfig("processo.calculo.folha", Nothing, "", "")

        If processoCalculo = "CERES" Then
            ProcessarAlneto()
        Else
            Processar()
        End If

    End Sub

    ''' <summary>
    ''' Returns the `faixa_final` of the first joined row. Sorting by `inss` id and then detail id,
    ''' both descending, makes that the last band of the highest-id table.
    ''' </summary>
    Private Sub buscaTetoINSS(ByRef valorTeto As Double)

        Dim comando As String
        Dim rsTeto As Recordset
        rsTeto = New ADODB.Recordset

        comando = "SELECT `a`.*, `b`.* FROM `inss` `a` "
        comando = comando & " INNER JOIN `inss_detalhe` `b` ON (`a`.`id` = `b`.`id_inss`) "
        comando = comando & " ORDER BY `a`.`id` DESC, `b`.`id` DESC"

        ' The value is reset first, so it stays 0 when the query fails or returns no rows.
        valorTeto = 0
        If (classMySQL.Consultar(comando, rsTeto, True, True)) Then
            If rsTeto.RecordCount > 0 Then
                valorTeto = rsTeto.Fields("faixa_final").Value
            End If
            rsTeto.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns False and appends a line to mensagem when no `ferias_aviso` row matches the employee
    ''' and both acquisition dates. Otherwise mensagem is left untouched.
    ''' </summary>
    Private Function VerificarAvisos(ByRef mensagem As String) As Boolean

        Dim comando As String
        Dim rsPrincipal As Recordset
        rsPrincipal = New ADODB.Recordset
        Dim resultado As Boolean = True
        Dim periodo_aquisitivo_inicial, periodo_aquisitivo_final As String

        ' The labels hold "dd/MM/yyyy" and Mid slices them into SQL date order: "15/03/2023"
        ' becomes "2023-03-15".
        periodo_aquisitivo_inicial = Mid(lblPeriodoAquisitivoIInicial.Text, 7, 4) & "-" _
                   & Mid(lblPeriodoAquisitivoIInicial.Text, 4, 2) & "-" _
                   & Mid(lblPeriodoAquisitivoIInicial.Text, 1, 2)

        periodo_aquisitivo_final = Mid(lblPeriodoAquisitivoIFinal.Text, 7, 4) & "-" _
                   & Mid(lblPeriodoAquisitivoIFinal.Text, 4, 2) & "-" _
                   & Mid(lblPeriodoAquisitivoIFinal.Text, 1, 2)

        comando = "SELECT * FROM `ferias_aviso` "
        comando = comando & " WHERE `id_colaborador` = " & Val(txtCodigoColaborador.Text)
        comando = comando & " AND `periodo_aquisitivo_inicial` = '" & periodo_aquisitivo_inicial & "' "
        comando = comando & " AND `periodo_aquisitivo_final` = '" & periodo_aquisitivo_final & "' "

        Call classMySQL.Consultar(comando, rsPrincipal, True, True)

        If (Not (rsPrincipal.RecordCount > 0)) Then
            resultado = False
            mensagem = "Não existe aviso para esse colaborador nesse período aquisitivo" & vbNewLine
            rsPrincipal.Close()
        Else
            rsPrincipal.Close()
        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Confirms a pending calculation. It checks that a notice exists, asks the user, commits,
    ''' saves follow-up data, logs an eSocial S-2230 event and refreshes history.
    ''' </summary>
    Private Sub btEfetivar_Click(sender As Object, e As EventArgs) Handles btEfetivar.Click

        Dim mensagem As String = ""
        Dim ano_mes As String
        Dim mes_ano As String

        Dim MyDate As DateTime
        MyDate = Now

        ' ano_mes ("202406") and mes_ano ("06/2024") come from the current clock, not the vacation
        ' dates, and only feed the tracing log.
        ano_mes = Format(MyDate, "yyyy") & Format(MyDate, "MM")
        mes_ano = Format(MyDate, "MM") & "/" & Format(MyDate, "yyyy")

        If (Not VerificarAvisos(mensagem)) Then
            MsgBox(mensagem, vbExclamation, "Informação requerida")
            Exit Sub
        End If

        ' The flag is set elsewhere when a calculation is waiting. Without it nothing is
        ' committed.
        If tem_ferias_para_efetivar Then

            Dim continuar As MsgBoxResult = MsgBox("Confirma a efetivação dos valores gerados?", vbQuestion + vbYesNo, "Efetivar Férias")

            If continuar = vbYes Then

                ' COMMIT runs before the follow-up saves, so those saves happen outside the
                ' committed batch. The flag is cleared next so a second click cannot commit again.
                Call classMySQL.Executar("COMMIT;", True, True, 0)
                tem_ferias_para_efetivar = False
                Call salvaInfoEmpresa(txtIdFerias.Text, Convert.ToDouble(txtTotalLiquido.Text))
                Call atualizarControleFerias()
                Call salvaProvisaoFerias()

                Dim comando As String

                '//-- eventosEsocial
                Dim rstEsocial As ADODB.Recordset
                Dim nId As Integer = 0
                rstEsocial = New ADODB.Recordset

                comando = String.Empty
                ' The next event id is taken as the current maximum plus one instead of being
                ' generated by the database.
                comando = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "

                Call classMySQL.Consultar(comando, rstEsocial, True, True)

                If rstEsocial.RecordCount > 0 Then
                    Try
                        ' On an empty table Max returns NULL, and assigning it to an Integer
                        ' throws, so the Catch sets 0. The first event then gets id 1.
                        nId = rstEsocial.Fields("id").Value
                    Catch ex As Exception
                        nId = 0
                    End Try
                End If

                If rstEsocial IsNot Nothing Then
                    rstEsocial.Close()
                End If

                '//-- Inserir o evento na tabela eventosEsocial 
                Try
                    nId = nId + 1
                    comando = "insert into eventosEsocial ("
                    comando = comando & "id, evento, status, data, id_empresa, pkey, identificador, info_complementar) Values ("
                    comando = comando & nId & ", "
                    ' Single quotes in the name are doubled so they stay inside the SQL string
                    ' literal.
                    comando = comando & "'S-2230 - Afastamento Temporário. - " & Replace(txtNome.Text.Trim, "'", "''") & "', "
                    comando = comando & "'" & eSocialPendenteEnvio & "', "
                    comando = comando & "'" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "', "
                    comando = comando & getEmpresa() & ", "
                    comando = comando & "'" & GetGUID() & "', "
                    ' The identifier stores the `ferias` id from txtIdFerias, which links the
                    ' event to the committed vacation row.
                    comando = comando & "'" & CLng(txtIdFerias.Text) & "', "
                    comando = comando & "'" & "FERIAS" & "') "

                    ' Any exception while building or running this insert is swallowed, so the
                    ' success message and the log still follow.
                    Call classMySQL.Executar(comando, True, True, 0)

                Catch ex As Exception

                End Try

                MsgBox("Férias efetivada com sucesso.", vbInformation, "Folha.NET")
                Call carregarHistorico(txtCodigoColaborador.Text)

                '//-- Grava Log de rastreamento

                Call GravaRastreamentoFolha("Calculo Férias Do colaborador " & txtNome.Text.Trim() & " - Efetivação ",
                           ano_mes,
                           mes_ano
                           )

                ' Worked days are updated only on the non-CERES path, matching the dispatch in
                ' btnCalcular.
                Dim ProcessarCeres As String = classPrincipal.GetConfig("processo.calculo.folha", Nothing, "", "")

                If ProcessarCeres <> "CERES" Then
                    AtualizaDiasTrabalhados(txtCodigoColaborador.Text,
                                      dataPeriodoFeriasInicial.Text,
                                      dataPeriodoFeriasFinal.Text)
                End If


            Else

                Exit Sub

            End If


        Else

            MsgBox("Não existe férias para ser efetivado.", vbExclamation, "Processo cancelado")

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Sums `quantidade` per event (overtime 50 and 100, night bonus, standby) over the acquisition
    ''' months and divides each total by 12. Events with no rows give 0.
    ''' </summary>
    Private Sub BuscarMedias(ByVal id_colaborador As Double, ByRef mediaExtra50 As Double, ByRef mediaExtra100 As Double, ByRef mediaAdicionalNoturno As Double, ByRef mediaSobreAviso As Double)

        Dim Hextra50 As Double = 0
        Dim Hextra100 As Double = 0
        Dim Adno20 As Double = 0
        Dim qtdSobreaviso As Double = 0
        Dim comando As String
        Dim rsPrincipal As Recordset
        rsPrincipal = New ADODB.Recordset
        Dim dataLimit, dataLimit2 As Date
        Dim anoMesLimit, anoMesLimit2 As Integer

        ' The label text is converted to Date implicitly. The checks on final−1 day and final+1
        ' day decide whether the last month counts.
        dataLimit = lblPeriodoAquisitivoIFinal.Text
        dataLimit2 = dataLimit.AddDays(1)

        dataLimit = dataLimit.AddDays(-1)

        ' Joining the year and the padded month gives an integer like 202303 for an acquisition
        ' start of 15/03/2023.
        anoMesLimit = Year(CDate(lblPeriodoAquisitivoIInicial.Text)) & Format(Month(CDate(lblPeriodoAquisitivoIInicial.Text)), "00")
        anoMesLimit2 = Year(dataLimit) & Format(Month(dataLimit), "00")

        comando = "Select SUM(`quantidade`) quantidade, `id_evento` FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador
        comando = comando & " And `ano_mes` >= " & " " & anoMesLimit

        ' If final−1 and final+1 fall in the same month, the period ends mid-month and that month
        ' is excluded (<). Final 14/06/2024 gives "< 202406". Final 30/06/2024 gives "<= 202406",
        ' so June is included. Final 01/06/2024 gives "<= 202405".
        If Format(Month(dataLimit), "00") = Format(Month(dataLimit2), "00") Then
            comando = comando & " And `ano_mes` < " & anoMesLimit2
        Else
            comando = comando & " And `ano_mes` <= " & anoMesLimit2
        End If

        comando = comando & " And `id_evento` In (" & HORA_EXTRA_50 & "," & HORA_EXTRA_100 & "," & ADICIONAL_NOTURNO_20 & "," & SOBREAVISO & ")"

        comando = comando & " GROUP BY `id_evento`"


        If (classMySQL.Consultar(comando, rsPrincipal, True, True)) Then
            While Not rsPrincipal.EOF

                ' A NULL sum is skipped and that event keeps its 0 default.
                If Not IsDBNull(rsPrincipal.Fields("quantidade").Value) Then
                    If rsPrincipal.Fields("id_evento").Value = HORA_EXTRA_50 Then
                        Hextra50 = rsPrincipal.Fields("quantidade").Value
                    ElseIf rsPrincipal.Fields("id_evento").Value = HORA_EXTRA_100 Then
                        Hextra100 = rsPrincipal.Fields("quantidade").Value
                    ElseIf rsPrincipal.Fields("id_evento").Value = ADICIONAL_NOTURNO_20 Then
                        Adno20 = rsPrincipal.Fields("quantidade").Value
                    ElseIf rsPrincipal.Fields("id_evento").Value = SOBREAVISO Then
                        qtdSobreaviso = rsPrincipal.Fields("quantidade").Value
                    End If
                End If

                rsPrincipal.MoveNext()

            End While

            rsPrincipal.Close()

        End If

        ' The divisor is always 12, even when the window covers fewer months.
        mediaExtra50 = Hextra50 / 12
        mediaExtra100 = Hextra100 / 12
        mediaAdicionalNoturno = Adno20 / 12
        mediaSobreAviso = qtdSobreaviso / 12

    End Sub

    ''' <summary>
    ''' Uses the same month window as BuscarMedias. Each output is written only when a matching
    ''' event row exists; otherwise the caller's value is kept.
    ''' </summary>
    Private Sub BuscarVantagens(ByVal id_colaborador As Double, ByRef vantagemPericulosidade As Double, ByRef vantagemAbono As Double, ByVal salario_base As Double)

        Dim comando As String
        Dim rsPrincipal As Recordset
        rsPrincipal = New ADODB.Recordset
        Dim dataLimit, dataLimit2 As Date
        Dim anoMesLimit, anoMesLimit2, tempoServico As Integer

        dataLimit = lblPeriodoAquisitivoIFinal.Text
        dataLimit2 = dataLimit.AddDays(1)
        dataLimit = dataLimit.AddDays(-1)

        anoMesLimit = Year(CDate(lblPeriodoAquisitivoIInicial.Text)) & Format(Month(CDate(lblPeriodoAquisitivoIInicial.Text)), "00")
        anoMesLimit2 = Year(dataLimit) & Format(Month(dataLimit), "00")

        comando = "Select * FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador

        comando = comando & " And `ano_mes` >= " & " " & anoMesLimit

        If Format(Month(dataLimit), "00") = Format(Month(dataLimit2), "00") Then
            comando = comando & " And `ano_mes` < " & anoMesLimit2
        Else
            comando = comando & " And `ano_mes` <= " & anoMesLimit2
        End If


        ' Any event 7 row in the window grants 1% of salario_base per full year of service: 2500
        ' with 7 years gives 175.00.
        comando = comando & " And `id_evento` = 7 "

        If (classMySQL.Consultar(comando, rsPrincipal, True, True)) Then

            If rsPrincipal.RecordCount > 0 Then
                ' Service time is measured up to the vacation start date, not the end of the
                ' acquisition period.
                calcularTempoServico(id_colaborador, tempoServico, dataPeriodoFeriasInicial.Text)
                vantagemAbono = (salario_base * tempoServico) / 100
                vantagemAbono = Math.Round(vantagemAbono, 2)
            End If

            rsPrincipal.Close()

        End If

        comando = "Select * FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador

        comando = comando & " And `ano_mes` >= " & " " & anoMesLimit

        If Format(Month(dataLimit), "00") = Format(Month(dataLimit2), "00") Then
            comando = comando & " And `ano_mes` < " & anoMesLimit2
        Else
            comando = comando & " And `ano_mes` <= " & anoMesLimit2
        End If

        comando = comando & " And `id_evento` = " & PERICULOSIDADE

        If (classMySQL.Consultar(comando, rsPrincipal, True, True)) Then
            If rsPrincipal.RecordCount > 0 Then
                ' Any PERICULOSIDADE row in the window grants a flat 30%: a base of 2500 gives
                ' 750.00.
                vantagemPericulosidade = (salario_base * 30) / 100
                vantagemPericulosidade = Math.Round(vantagemPericulosidade, 2)
            End If
            rsPrincipal.Close()
        End If


    End Sub

    ''' <summary>
    ''' Counts whole years of service as the absolute day difference divided by 365, truncated by
    ''' Int. Admission 2016-01-10 to 2024-01-05 gives 2917 days, 7.99 years, so 7. It is 0 when the
    ''' employee row is missing.
    ''' </summary>
    Private Sub calcularTempoServico(ByVal id_colaborador As Integer, ByRef tempoServico As Integer, ByVal dataFimMes As String)

        Dim comando As String
        Dim rsFuncionario As Recordset
        rsFuncionario = New ADODB.Recordset
        Dim data_admissao As Date
        Dim diferencaData As TimeSpan
        Dim dData2 As Date
        Dim apuracaoAno As Double
        dData2 = dataFimMes

        comando = "Select `data_admissao` FROM `colaborador` WHERE `id` =" & id_colaborador

        tempoServico = 0

        If (classMySQL.Consultar(comando, rsFuncionario, True, True)) Then
            If rsFuncionario.RecordCount > 0 Then
                data_admissao = rsFuncionario.Fields("data_admissao").Value
                diferencaData = dData2 - data_admissao
                apuracaoAno = Math.Abs(diferencaData.TotalDays / 365)
            End If

            rsFuncionario.Close()

        End If
        tempoServico = Int(apuracaoAno)

    End Sub

    ''' <summary>
    ''' Adds the summed values of events flagged `base_adicional_ferias` = 1 to
    ''' valorAdicionalFerias, then truncates the result to 2 decimals. Events 8, 35, 39 and 231 are
    ''' left out.
    ''' </summary>
    Private Sub BuscarOutrosAdicional(ByVal id_colaborador As Double, ByRef valorAdicionalFerias As Double)

        Dim comando As String
        Dim anoMesLimit As Integer = Year(CDate(lblPeriodoAquisitivoIInicial.Text)) & Format(Month(CDate(lblPeriodoAquisitivoIInicial.Text)), "00")
        Dim anoMesLimit2 As Integer = Year(CDate(lblPeriodoAquisitivoIFinal.Text)) & Format(Month(CDate(lblPeriodoAquisitivoIFinal.Text)), "00")
        Dim rsPrincipal As Recordset
        rsPrincipal = New ADODB.Recordset

        comando = "Select SUM(`valor`) valor FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador
        ' This window has no day adjustment: it includes the start month and always excludes the
        ' final month. Acquisition 03/2023–03/2024 covers 202303 to 202402.
        comando = comando & " And `ano_mes` >= " & " " & anoMesLimit & " And `ano_mes` < " & anoMesLimit2
        comando = comando & " And `id_evento` Not In (8, 35, 39, 231) And `base_adicional_ferias` = 1"

        If (classMySQL.Consultar(comando, rsPrincipal, True, True)) Then
            If rsPrincipal.RecordCount > 0 Then
                ' An empty match makes SUM return NULL, and that leaves the accumulated value
                ' unchanged.
                If Not IsDBNull(rsPrincipal.Fields("valor").Value) Then
                    valorAdicionalFerias = valorAdicionalFerias + rsPrincipal.Fields("valor").Value
                    valorAdicionalFerias = Truncate(valorAdicionalFerias, 2)
                End If
            End If
            rsPrincipal.Close()
        End If

    End Sub

    ''' <summary>
    ''' Inserts the `ferias` header from the form's date pickers and checkboxes. Abono dates are
    ''' written only when chkAbono is checked.
    ''' </summary>
    Private Sub AddBaseFerias(ByVal salarioBaseCalculo As Double, ByVal salario_base As Double, ByRef id_ferias As Integer)

        Dim comando As String

        comando = "insert into ferias Set "
        comando = comando & "id_colaborador=" & Val(txtCodigoColaborador.Text) & ","
        comando = comando & "periodo_aquisitivo_inicial='" & Format(dataAquisicaoInicial.Value, "yyyy-MM-dd") & "',"
        comando = comando & "periodo_aquisitivo_final='" & Format(dataAquisicaoFinal.Value, "yyyy-MM-dd") & "',"
        comando = comando & "periodo_ferias_inicial='" & Format(dataPeriodoFeriasInicial.Value, "yyyy-MM-dd") & "',"
        comando = comando & "periodo_ferias_final='" & Format(dataPeriodoFeriasFinal.Value, "yyyy-MM-dd") & "',"
        comando = comando & "base_calculo=" & Replace(salarioBaseCalculo, ",", ".") & ","
        comando = comando & "salario_base=" & Replace(salario_base, ",", ".") & ","
        comando = comando & "faltas=" & Val(txtFalta.Text) & ","

        If chkAbono.Checked Then
            comando = comando & "abono=1,"
            comando = comando & "periodo_abono_inicial='" & Format(dataPeriodoAbonoInicial.Value, "yyyy-MM-dd") & "',"
            comando = comando & "periodo_abono_final='" & Format(dataPeriodoAbonoFinal.Value, "yyyy-MM-dd") & "',"
        Else
            comando = comando & "abono=0,"
        End If

        If chkAdiantamento13.Checked Then
            comando = comando & "adiantar_13=1,"
        Else
            comando = comando & "adiantar_13=0,"
        End If

        comando = comando & "retorno='" & Format(dataRetorno.Value, "yyyy-MM-dd") & "',"
        comando = comando & "pagamento='" & Format(dataPagamento.Value, "yyyy-MM-dd") & "',"
        comando = comando & "dias=" & valor_dias_ferias & ","
        ' CTPS number, series and name are copied from `colaborador` into the header when the
        ' insert runs.
        comando = comando & "carteira_trabalho=(select `carteira_trabalho` from `colaborador` where `id`=" & Val(txtCodigoColaborador.Text) & "),"
        comando = comando & "serie=(select `serie` from `colaborador` where `id`=" & Val(txtCodigoColaborador.Text) & "),"
        comando = comando & "nome=(select `nome` from `colaborador` where `id`=" & Val(txtCodigoColaborador.Text) & ")"

        ' On failure everything pending is rolled back and id_ferias keeps its incoming value.
        If (Not classMySQL.Executar(comando, True, True, 0)) Then
            MsgBox("Problemas ao processar o cálculo das ferias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Call classMySQL.Executar("ROLLBACK;", True, True, 0)
            Exit Sub
        Else
            ' The new id goes to both the ByRef argument and txtIdFerias, which btEfetivar later
            ' reads for salvaInfoEmpresa and the eSocial identifier.
            id_ferias = getLastInsertID("ferias")
            txtIdFerias.Text = id_ferias
        End If

    End Sub

End Class
