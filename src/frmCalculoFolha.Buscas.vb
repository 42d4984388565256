' Builds the rounding events of one employee's monthly payroll, and collects the figures that
' other payroll steps read. salvarEventoArredondamento gets any rounding from an earlier advance
' or thirteenth-salary payment through buscarArredondamentoAnterior. It posts that amount, and any
' payroll-loan entries, through AddEvento, then adds a provento that evens out the cents.
' validarArredondamento then re-reads the saved folha_det rows and moves that rounding by a cent
' when needed. The other methods query through classMySQL.Consultar and return their results
' through ByRef parameters; atualizaTabelaOrdensCurso runs its per-employee writes between one
' START TRANSACTION and one COMMIT.
Imports Modulos
Imports GemBox.Spreadsheet

Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts up to four events in a fixed order: the earlier rounding or loan return (D), the loan
    ''' provento (P), then the cent rounding (P), and finally runs the validation. Each AddEvento
    ''' sets registroSalvo, and a false value returns at once, so the later events and the
    ''' validation are skipped.
    ''' </summary>
    Private Sub salvarEventoArredondamento(Total_Receita As Double, Total_Descontos As Double, id_colaborador As Integer,
                                           ano_mes As Double, mes_ano_formatado As String, valor_arquivo_s1220_enviado As Integer,
                                           valorDataReferencia As String, dataPagamento As String, saldoPagamento As Double, ByRef registroSalvo As Boolean)

        'Verificar se teve arredondamento no pagamento anterior
        Dim arredondadoPagtoAnterior As Double
        Dim InteiroPagtoAnterior As Double
        Dim InteiroPagtoAnteriorAcertado As Integer

        'Calcular valores do mês
        Dim valorEventoD As Double
        Dim InteiroValorEventoMesD As Integer
        Dim arredondadoValorEventoMesD As Double

        Dim InteiroValorEventoMesP As Integer
        Dim arredondadoValorEventoMesP As Double
        Dim output2 As String
        Dim arredondoPositivo As Double
        Dim arredondoNegativo As Double
        Dim arredondoCentavos As Double

        ' Starts at zero, so the proventos fraction below gains nothing when saldoPagamento is not
        ' negative.
        Dim valorSaldoMenosEmprestimo As Double = 0
        arredondadoPagtoAnterior = 0

        'Buscar se teve Arredondamento no Pagto Mes Anterior
        Call buscarArredondamentoAnterior(arredondadoPagtoAnterior, id_colaborador, ano_mes)

        ' A rounding from an earlier payment takes precedence: the loan return is looked up only
        ' when that rounding is zero. In both cases the amount is posted as a desconto (D).
        If arredondadoPagtoAnterior > 0 Then

            Call AddEvento(modEventos.ARRENDONTAMENTO_MES_ANTERIOR, "Arredondamento pagto anterior", 1, arredondadoPagtoAnterior,
                                                     0, 0, 0, 0, 0, "Arredondamento pagto anterior", "V",
                                                     "EI", "D", id_colaborador, ano_mes, mes_ano_formatado,
                                                     valor_arquivo_s1220_enviado, valorDataReferencia, 0, 0, 0,
                                                     dataPagamento, registroSalvo)
            If Not registroSalvo Then Exit Sub

        Else
            ' Reuses the same variable, so whatever this lookup returns is also the amount added
            ' to Total_Descontos below.
            Call buscaremprestimoFolhaAnterior(arredondadoPagtoAnterior, id_colaborador, ano_mes)
            If arredondadoPagtoAnterior > 0 Then
                Call AddEvento(modEventos.DEVOLUCAO_EMPRESTIMO_FOLHA, "Emprestimo Folha Pagto Anterior", 1, arredondadoPagtoAnterior,
                                                         0, 0, 0, 0, 0, "Emprestimo Folha Pagto Anterior", "V",
                                                         "EI", "D", id_colaborador, ano_mes, mes_ano_formatado,
                                                         valor_arquivo_s1220_enviado, valorDataReferencia, 0, 0, 0,
                                                         dataPagamento, registroSalvo)
                If Not registroSalvo Then Exit Sub
            End If
        End If


        'Arredondamento do mês Devomenos
        valorEventoD = Total_Descontos + arredondadoPagtoAnterior
        ' Int floors, so the fraction is what lies past the whole units: descontos of 1234.56 give
        ' 1234 and about .56, with the usual floating-point error in the last digits.
        InteiroValorEventoMesD = Int(valorEventoD)
        arredondadoValorEventoMesD = valorEventoD - InteiroValorEventoMesD

        'Arredondamento do Emprestimos
        If saldoPagamento < 0 Then
            ' Replace works on the number's text and the result is converted back to Double, so
            ' dropping the sign yields the absolute value: -250.75 becomes "+250.75" and then
            ' 250.75. That amount is posted as a provento of the same size.
            valorSaldoMenosEmprestimo = Replace(saldoPagamento, "-", "+")
            Call AddEvento(modEventos.EMPRESTIMO_FOLHA, "Emprestimo Folha", 1, valorSaldoMenosEmprestimo, 0, 0, 0, 0, 0, "EMPRESTIMO FOLHA", "V", "EI", "P",
                                id_colaborador, ano_mes, mes_ano_formatado, valor_arquivo_s1220_enviado, valorDataReferencia, 0, 0, 0, dataPagamento,
                                registroSalvo)
            If Not registroSalvo Then Exit Sub

        End If

        'Arredondamento do mês proventos
        valorEventoD = Total_Receita + valorSaldoMenosEmprestimo
        ' The loan provento just posted takes part in the proventos fraction, so both sides of the
        ' comparison include every amount this method added.
        InteiroValorEventoMesP = Int(valorEventoD)
        arredondadoValorEventoMesP = valorEventoD - InteiroValorEventoMesP
        ' Picks an amount that makes the proventos fraction equal the descontos fraction, so the
        ' net comes out whole. Example: descontos .56 and proventos .30 give .26. Descontos .30
        ' and proventos .56 give .30 + .44 = .74, and .56 + .74 = 1.30 ends in .30. Equal
        ' fractions to the cent, including both zero, give nothing: the net is already whole.
        If arredondadoValorEventoMesD > arredondadoValorEventoMesP Then
            arredondoPositivo = arredondadoValorEventoMesD - arredondadoValorEventoMesP
        ElseIf Math.Round(arredondadoValorEventoMesD, 2) < Math.Round(arredondadoValorEventoMesP, 2) Then
            arredondoCentavos = 1 - arredondadoValorEventoMesP
            arredondoPositivo = arredondadoValorEventoMesD + arredondoCentavos
        End If


        ' Stays zero when neither branch above ran, so no rounding event is written in that case.
        If arredondoPositivo > 0 Then

            Call AddEvento(modEventos.ARREDONDAMENTO, "Arredondamento", 1, arredondoPositivo, 0, 0, 0, 0, 0, "Arredondamento", "V",
                                          "EI", "P", id_colaborador, ano_mes, mes_ano_formatado,
                                          valor_arquivo_s1220_enviado, valorDataReferencia, 0, 0, 0,
                                          dataPagamento, registroSalvo)
            If Not registroSalvo Then Exit Sub
        End If

        ' Runs only after every AddEvento above reported success, and works on the rows just saved
        ' in folha_det.
        Call validarArredondamento(id_colaborador, ano_mes)

    End Sub
    ''' <summary>
    ''' Recomputes proventos minus descontos from folha_det, after all the events are saved, and
    ''' corrects the stored ARREDONDAMENTO by one cent when the balance's text ends in ,99 or ,01.
    ''' </summary>
    Private Sub validarArredondamento(ByVal id_colaborador As Integer, ByVal ano_mes As Integer)

        Dim rdArredondamento As New ADODB.Recordset
        Dim SQL As String
        Dim somaProventos As Double
        Dim somaDescontos As Double
        Dim valor_arredondado As Double
        Dim valor_arredondado_enviar As Double
        Dim centavos As Double
        Dim output As String
        Dim saldoArredondado As String

        ' SUM over no rows still returns one row holding NULL. The IsDBNull test then leaves the
        ' sum at 0.
        SQL = "SELECT SUM(`valor`) valor FROM `folha_det` WHERE `id_colaborador`=" & id_colaborador & " AND `ano_mes`=" & ano_mes & " AND `tipo` = 'P'"
        If classMySQL.Consultar(SQL, rdArredondamento, True, True) Then
            If rdArredondamento.RecordCount > 0 AndAlso Not IsDBNull(rdArredondamento.Fields("valor").Value) Then
                somaProventos = rdArredondamento.Fields("valor").Value
            End If
            rdArredondamento.Close()
        End If

        SQL = "SELECT SUM(`valor`) valor FROM `folha_det` WHERE `id_colaborador`=" & id_colaborador & " AND `ano_mes`=" & ano_mes & " AND `tipo` = 'D'"
        If classMySQL.Consultar(SQL, rdArredondamento, True, True) Then
            If rdArredondamento.RecordCount > 0 AndAlso Not IsDBNull(rdArredondamento.Fields("valor").Value) Then
                somaDescontos = rdArredondamento.Fields("valor").Value
            End If
            rdArredondamento.Close()
        End If

        ' saldoArredondado is a String, so the difference is turned into text in the current
        ' culture. The comma test below depends on that text: a whole balance has no decimal part
        ' and skips the update entirely.
        saldoArredondado = somaProventos - somaDescontos
        output = saldoArredondado
        If InStr(output, ",") <> 0 Then
            ' Only the first matching row is read. With no ARREDONDAMENTO row, valor_arredondado
            ' stays 0, and the adjustment below starts from zero.
            SQL = "SELECT `valor` FROM `folha_det` WHERE `id_colaborador`=" & id_colaborador & " AND `ano_mes`=" & ano_mes & " AND `id_evento` = " & modEventos.ARREDONDAMENTO
            If classMySQL.Consultar(SQL, rdArredondamento, True, True) Then
                If rdArredondamento.RecordCount > 0 Then
                    valor_arredondado = rdArredondamento.Fields("valor").Value
                End If
                rdArredondamento.Close()
            End If

            ' The text after the comma is read as a number. 1500,99 gives 99 and adds a cent to
            ' the stored rounding, while 1500,01 gives 1 and takes a cent off. Other cents keep it.
            centavos = Mid(output, InStr(output, ",") + 1)
            If centavos = 99 Then
                valor_arredondado_enviar = valor_arredondado + 0.01
            ElseIf centavos = 1 Then
                valor_arredondado_enviar = valor_arredondado - 0.01
            Else
                valor_arredondado_enviar = valor_arredondado
            End If

            ' Called even when the value is unchanged, that is, for cents other than 99 and 01.
            Call updateArredondamento(modEventos.ARREDONDAMENTO, valor_arredondado_enviar, id_colaborador, ano_mes)

        End If




    End Sub
    ''' <summary>
    ''' Looks for an ARREDONDAMENTO event in the same ano_mes in both the advance details and the
    ''' thirteenth-salary details, reading only the first row of each. Every path through the end of
    ''' this method assigns valorArredondamentoAnterior.
    ''' </summary>
    Private Sub buscarArredondamentoAnterior(ByRef valorArredondamentoAnterior As Double, ByVal id_colaborador As Integer, ByVal ano_mes As Double)

        Dim SQL As String
        Dim rdAdiantamento As New ADODB.Recordset

        'buscar dados adiantamento
        Dim dtPagtoAdiantamento As String = ""
        Dim dtPagtoDecimoTerceiro As String = ""
        Dim valorArredondamentoAntecipacao As Double
        Dim valorArredondamentoDecimo As Double

        'adiantamento
        SQL = "SELECT * FROM `folha_adiantamento_det` "
        SQL = SQL + " WHERE `id_colaborador`=" & id_colaborador & " AND `ano_mes` = " & ano_mes & " AND `id_evento` = " & modEventos.ARREDONDAMENTO
        If classMySQL.Consultar(SQL, rdAdiantamento, True, True) Then
            If rdAdiantamento.RecordCount > 0 Then
                valorArredondamentoAntecipacao = rdAdiantamento.Fields("valor").Value
                dtPagtoAdiantamento = rdAdiantamento.Fields("dtPagto").Value
            End If
            rdAdiantamento.Close()
        End If

        '13
        SQL = "SELECT `a`.`dtPagto`, `b`.* FROM `decimoterceiro` `a` "
        ' The join to the header table on year, employee and parcela supplies the dtPagto that the
        ' detail row lacks.
        SQL = SQL + " INNER JOIN `decimoterceiro_det` `b` ON (`a`.`ano` = `b`.`ano` AND `a`.`id_colaborador` = `b`.`id_colaborador` AND `a`.`parcela` = `b`.`parcela`) "
        SQL = SQL + " WHERE `b`.`id_colaborador`=" & id_colaborador & " AND `b`.`ano_mes` = " & ano_mes & " AND `b`.`id_evento` = " & modEventos.ARREDONDAMENTO
        If classMySQL.Consultar(SQL, rdAdiantamento, True, True) Then
            If rdAdiantamento.RecordCount > 0 Then
                valorArredondamentoDecimo = rdAdiantamento.Fields("valor").Value
                If Not IsDBNull(rdAdiantamento.Fields("dtPagto").Value) Then
                    dtPagtoDecimoTerceiro = rdAdiantamento.Fields("dtPagto").Value
                End If
            End If
            rdAdiantamento.Close()
        End If

        ' When both payments have a date, the one paid first wins, and a tie goes to the advance.
        ' For example, an advance paid five days before the thirteenth salary gives the advance's
        ' value.
        If dtPagtoAdiantamento <> "" And dtPagtoDecimoTerceiro <> "" Then
            Select Case Date.Compare(CDate(dtPagtoAdiantamento), CDate(dtPagtoDecimoTerceiro))
                Case Is < 0
                    valorArredondamentoAnterior = valorArredondamentoAntecipacao
                Case Is > 0
                    valorArredondamentoAnterior = valorArredondamentoDecimo
                Case Else
                    valorArredondamentoAnterior = valorArredondamentoAntecipacao
            End Select
        Else
            ' Without both dates, an advance with a date wins. Otherwise the thirteenth-salary
            ' value is used: 0 if no row was found, but possibly nonzero if a row existed with a
            ' null dtPagto.
            If dtPagtoAdiantamento <> "" Then
                valorArredondamentoAnterior = valorArredondamentoAntecipacao
            Else
                valorArredondamentoAnterior = valorArredondamentoDecimo
            End If

        End If

    End Sub

    ''' <summary>
    ''' Puts the dias_trabalhados value into horas_mensal and sets salario_base to valor_hora times
    ''' that amount. For example, 12.50 × 176 gives 2200.00. When no row exists, both ByRef outputs
    ''' keep the caller's values.
    ''' </summary>
    Private Sub AturalizacaoHorasTrabalhado(ByVal id_colaborador As Integer, ByVal ano_mes As String, ByVal valor_hora As Double,
                                            ByRef horas_mensal As Double, ByRef salario_base As Double)
        Dim SQL As String
        Dim rdDiasTrabalhado As New ADODB.Recordset


        'Buscar Horas Trabalhada do Colaborador
        SQL = "SELECT `dias_trabalhados` FROM `diasTrabalhado` WHERE `id_colaborador`=" & id_colaborador & " AND `ano_mes` ='" & Replace(Replace(ano_mes, "\", "\\"), "'", "''") & "'"
        If classMySQL.Consultar(SQL, rdDiasTrabalhado, True, True) Then
            If rdDiasTrabalhado.RecordCount > 0 Then
                horas_mensal = rdDiasTrabalhado.Fields("dias_trabalhados").Value
                salario_base = valor_hora * horas_mensal
                ' Math.Round without a MidpointRounding argument rounds exact halves to the even
                ' cent.
                salario_base = Math.Round(salario_base, 2)
            End If
            rdDiasTrabalhado.Close()
        End If

    End Sub

    ''' <summary>
    ''' Sums the doubled fare of each transport linked to the employee and multiplies the sum by
    ''' dias_uteis. For example, fares 4.40 and 5.00 double to 8.80 + 10.00 = 18.80, and 18.80 × 22
    ''' days = 413.60. The description texts are filled only when the result is positive.
    ''' </summary>
    Private Sub BuscaConfiguracaoValeTransporte(ByVal id_colaborador As Integer, ByRef valorTransporte As Double,
                                                dias_uteis As Integer, ByRef descricaoFormula As String, ByRef descricaoFormulaValor As String)
        Dim SQL As String
        Dim rdTransporte As New ADODB.Recordset
        Dim tarifa As Double
        Dim somaTarifa As Double = 0

        'Buscar Valor unitario do transporte
        SQL = "SELECT * FROM `colaborador_transporte` WHERE `id_colaborador` = " & id_colaborador
        ' Reset first, so a failed query yields zero rather than the caller's old value.
        valorTransporte = 0
        If classMySQL.Consultar(SQL, rdTransporte, True, True) Then

            Do Until rdTransporte.EOF
                ' BuscarValorPassagem resets tarifa to 0 on every call, so a transport with no
                ' fare row adds nothing instead of repeating the previous fare.
                Call BuscarValorPassagem(rdTransporte.Fields("id_transporte").Value, tarifa)
                somaTarifa += tarifa
                rdTransporte.MoveNext()
            Loop

            valorTransporte = somaTarifa * dias_uteis


            rdTransporte.Close()
        End If

        ' When the total is zero, the ByRef description strings are left as the caller passed
        ' them.
        If valorTransporte > 0 Then
            descricaoFormula = "   - Fórmula Cálculo : (Soma das Tarifas * Quantidade de Dias)"
            ' The named format "Standard" writes two decimals with group separators, so 18.8 is
            ' written as 18.80.
            descricaoFormulaValor = "   - Fórmula Cálculo : " & Format(somaTarifa, "Standard") & " * " & dias_uteis & " = "
            descricaoFormulaValor += Format(valorTransporte, "Standard")
        End If

    End Sub

    ''' <summary>
    ''' Returns twice the stored tarifa of one transport, or 0 when the row is missing or its tarifa
    ''' is null.
    ''' </summary>
    Private Sub BuscarValorPassagem(ByVal transporte As Integer, ByRef tarifa As Double)

        Dim SQL As String
        Dim rdTransporte As New ADODB.Recordset


        SQL = "SELECT * FROM `transporte` WHERE `id` = " & transporte
        tarifa = 0
        If classMySQL.Consultar(SQL, rdTransporte, True, True) Then
            If rdTransporte.RecordCount > 0 Then
                If Not IsDBNull(rdTransporte.Fields("tarifa").Value) Then
                    tarifa = rdTransporte.Fields("tarifa").Value * 2
                End If
            End If
            rdTransporte.Close()
        End If

    End Sub

    ''' <summary>
    ''' For every checked employee in lvColaborador, reads that month's payroll figures and PIS, and
    ''' saves them through salvarColaboradorVeiculos. All of these writes sit between one START
    ''' TRANSACTION and one COMMIT.
    ''' </summary>
    Private Sub atualizaTabelaOrdensCurso()

        Dim ano_mes As Integer
        Dim at As String
        Dim retAnoMes As Boolean
        Dim id_colaborador As Double
        Dim fgtsMes As Double
        Dim inssMes As Double
        Dim valorVantagensMes As Double
        Dim salarioBaseMes As Double
        Dim tercoFeriasMes As Double
        Dim feriasMes As Double
        Dim horasTrabalhadas As Double
        Dim valorPisMes As Double
        Dim convenioMedicoMes As Double
        Dim convenioOdontoMes As Double
        Dim seguroVidaMes As Double
        Dim valeAlimentacaoMes As Double

        ' The month field's characters 3 to 6 come before characters 1 and 2, so text in MMYYYY
        ' form becomes the integer YYYYMM used in the ano_mes columns.
        ano_mes = Mid(txtMesAno.Text, 3, 4) & Mid(txtMesAno.Text, 1, 2)


        at = "START TRANSACTION;"
        Call classMySQL.Executar(at, True, True, 0)

        For Each column As ListViewItem In lvColaborador.CheckedItems

            ' The resets are needed on each pass: BuscaInformacoesBase adds to valorVantagensMes
            ' and assigns the other totals only when a matching row exists. Without them, the
            ' previous employee's figures would carry over.
            salarioBaseMes = 0
            feriasMes = 0
            tercoFeriasMes = 0
            fgtsMes = 0
            inssMes = 0
            valorVantagensMes = 0
            horasTrabalhadas = 0
            seguroVidaMes = 0
            valeAlimentacaoMes = 0
            convenioMedicoMes = 0
            convenioOdontoMes = 0
            valorPisMes = 0


            ' SubItems(0) of a ListViewItem is the item's own text, here the employee id.
            id_colaborador = column.SubItems(0).Text

            Call BuscaInformacoesBase(id_colaborador, salarioBaseMes, fgtsMes, inssMes, horasTrabalhadas, ano_mes, feriasMes, tercoFeriasMes,
                                      valorVantagensMes, convenioMedicoMes, convenioOdontoMes, seguroVidaMes, valeAlimentacaoMes)

            Call BuscaInformacoesPIS(id_colaborador, ano_mes, valorPisMes)

            ' Only employees whose SALARIO_BASE row has a positive quantity are saved.
            If horasTrabalhadas > 0 Then

                Call salvarColaboradorVeiculos(ano_mes, id_colaborador, salarioBaseMes, fgtsMes, inssMes, horasTrabalhadas,
                                               valorVantagensMes, valorPisMes, convenioMedicoMes, convenioOdontoMes, seguroVidaMes,
                                               valeAlimentacaoMes, feriasMes, tercoFeriasMes)

            End If

        Next

        at = "COMMIT;"
        Call classMySQL.Executar(at, True, True, 0)


    End Sub
    ''' <summary>
    ''' Walks every folha_det row of the employee and month. It adds each row's valor, of any tipo,
    ''' into valorVantagensMes and copies specific events into their own outputs. The outputs are
    ''' ByRef and are not reset here, so the caller must zero them first.
    ''' </summary>
    Private Sub BuscaInformacoesBase(ByVal id_colaborador As Double, ByRef salarioBaseMes As Double, ByRef fgtsMes As Double,
                                     ByRef inssMes As Double, ByRef horasTrabalhadas As Double, ByVal anoMes As String, ByRef feriasMes As Double,
                                     ByRef tercoFeriasMes As Double, ByRef valorVantagensMes As Double, ByRef convenioMedicoMes As Double,
                                     ByRef convenioOdontoMes As Double, ByRef seguroVidaMes As Double, ByRef valeAlimentacaoMes As Double)

        Dim SQL As String
        Dim rd As New ADODB.Recordset

        'Buscar Salario Mensal
        SQL = "SELECT `a`.* FROM `folha_det` `a` "
        ' Val turns the text month into a number for the comparison. Text with no leading digits
        ' gives 0 and matches no rows.
        SQL = SQL + "WHERE `a`.`id_colaborador` =  " & id_colaborador & " And `a`.`ano_mes` = " & Val(anoMes)

        If classMySQL.Consultar(SQL, rd, True, True) Then

            Do Until rd.EOF
                valorVantagensMes = valorVantagensMes + rd.Fields("valor").Value
                If rd.Fields("id_evento").Value = modEventos.SALARIO_BASE Then
                    horasTrabalhadas = rd.Fields("quantidade").Value
                    salarioBaseMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.INSS Then
                    inssMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.FGTS Then
                    fgtsMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.VALE_ALIMENTACAO Then
                    valeAlimentacaoMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.SEGURO_VIDA Then
                    seguroVidaMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.ASSISTENCIA_ODONTOLOGICA_TITULAR Or rd.Fields("id_evento").Value = modEventos.ASSISTENCIA_ODONTOLOGICA_DEPENDENTES Then
                    convenioOdontoMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.ASSISTENCIA_MEDICA_TITULAR Or rd.Fields("id_evento").Value = modEventos.ASSISTENCIA_MEDICA_DEPENDE Then
                    convenioMedicoMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.FERIAS Then
                    feriasMes = rd.Fields("valor").Value
                ElseIf rd.Fields("id_evento").Value = modEventos.TERCO_FERIAS Then
                    tercoFeriasMes = rd.Fields("valor").Value

                End If

                rd.MoveNext()
            Loop

            rd.Close()
        End If

    End Sub

    ''' <summary>
    ''' Sets valorPisMes to 1% of the employee's total_folha for the month, or to 0 when no
    ''' folha_total row exists. For example, 4250.00 gives 42.50.
    ''' </summary>
    Private Sub BuscaInformacoesPIS(id_colaborador As Double, anoMes As Integer, ByRef valorPisMes As Double)

        Dim SQL As String
        Dim rd As New ADODB.Recordset
        Dim totalFolha As Double = 0

        SQL = "Select * FROM `folha_total` WHERE `id_colaborador` =  " & id_colaborador & " And `ano_mes` = " & anoMes

        If classMySQL.Consultar(SQL, rd, True, True) Then
            If rd.RecordCount > 0 Then
                totalFolha = rd.Fields("total_folha").Value
            End If
            rd.Close()
        End If

        valorPisMes = totalFolha * 1 / 100

    End Sub


End Class
