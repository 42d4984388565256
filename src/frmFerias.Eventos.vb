' Handles event entry, installment loans and net-pay rounding for the vacation form, using ADODB
' recordsets through the classMySQL helper. An event is chosen by typing its code or through a
' search dialog that calls LocalizarEvento back. For the loan event, the next unpaid installment
' is stored in the form fields dadosParcelas and valorParcela, which btnAdicionar_Click then
' copies into a row of lv. Rounding runs salvarEventoArredondamento, then
' buscarArredondamentoAnterior, AddEvento and validarArredondamento, which reads the stored
' ferias_det rows and may adjust the rounding row through updateArredondamento.
Imports ADODB
Imports Modulos

Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a provento that brings net pay to a whole amount. Worked example with no previous
    ''' rounding: receita 1500,70 and descontos 200,30 give fractions 0,30 and 0,70, so the rounding
    ''' is 0,30 + (1 - 0,70) = 0,60, and net 1300,40 becomes 1301,00. With receita 1500,30 and
    ''' descontos 200,50 the rounding is 0,50 - 0,30 = 0,20, and net 1299,80 becomes 1300,00.
    ''' </summary>
    Private Sub salvarEventoArredondamento(ByVal id_ferias As Integer, ByVal Total_Receita As Double, ByVal Total_Descontos As Double, ByVal id_colaborador As Integer, ByVal ano_mes As Double, ByRef valorLiquidoReceber As Double)
        Dim valorArredondamentoAnterior As Double

        ' Returns through the ByRef argument the newest rounding found in the advance or payroll
        ' tables, or 0.
        buscarArredondamentoAnterior(valorArredondamentoAnterior, id_colaborador)
        'Se houver arredondamento anterior, o desconto da férias deverá ser calculado já com esse desconto.
        If valorArredondamentoAnterior > 0 Then
            ' The earlier rounding comes back as a discount ("D"), and it is added to the discount
            ' total below so that the fractions take it into account.
            AddEvento(id_ferias, ARREDONDAMENTO_PAGTO_ANTERIOR_FERIAS, "Arredondamento pagto anterior", 1, valorArredondamentoAnterior, 0, 0, "D", txtCodigoColaborador.Text, ano_mes)
        End If

        Dim vtotalDesconto As Double = Total_Descontos + valorArredondamentoAnterior

        Dim desconto_inteiro As Integer = Int(vtotalDesconto)
        Dim desconto_decimal As Double = vtotalDesconto - desconto_inteiro
        Dim liquido_a_receber As Double = Total_Receita - vtotalDesconto

        ' This fraction is taken from the gross Total_Receita, not from the net, and it is
        ' compared with the fraction of the discounts.
        Dim liquido_inteiro As Integer = Int(Total_Receita)
        Dim liquido_decimal As Double = Total_Receita - liquido_inteiro


        Dim vArredondamento As Double
        ' When the two fractions are equal to two decimals, neither branch runs, vArredondamento
        ' stays 0 and no event is added.
        If desconto_decimal > liquido_decimal Then
            vArredondamento = desconto_decimal - liquido_decimal
        ElseIf Math.Round(desconto_decimal, 2) < Math.Round(liquido_decimal, 2) Then
            Dim vCalculo As Double = 1 - liquido_decimal
            vArredondamento = desconto_decimal + vCalculo
        End If

        If vArredondamento > 0 Then
            ' Stored as a provento ("P") under ARREDONDAMENTO_FERIAS, the same event id that
            ' validarArredondamento later reads and updates.
            AddEvento(id_ferias, ARREDONDAMENTO_FERIAS, "Arredondamento", 1, vArredondamento, 0, 0, "P", txtCodigoColaborador.Text, ano_mes)
        End If

        ' Recomputes net pay from the rows stored for this vacation and returns it through
        ' valorLiquidoReceber.
        validarArredondamento(id_colaborador, id_ferias, valorLiquidoReceber)

    End Sub

    ''' <summary>
    ''' Reads the first row of each table, which is the latest ano_mes for the ARREDONDAMENTO event.
    ''' The value whose ano_mes is larger wins. Example: payroll 202305 against advance 202306
    ''' returns the advance value. If neither table has a row, the result is 0.
    ''' </summary>
    Private Sub buscarArredondamentoAnterior(ByRef valorArredondamentoAnterior As Double, ByVal id_colaborador As Integer)
        Dim vsql As String
        Dim vrec As New Recordset
        Dim valorArredondamentoAdiantamento As Double
        Dim anoMesAdiantamento As Integer = 0
        Dim valorArredondamentoFolha As Double
        Dim anoMesFolha As Integer = 0

        vsql = "SELECT * FROM `folha_adiantamento_det` WHERE `id_colaborador`=" & id_colaborador
        vsql = vsql & " AND `id_evento` = " & ARREDONDAMENTO & " ORDER BY `ano_mes` DESC"

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                valorArredondamentoAdiantamento = vrec.Fields("valor").Value
                anoMesAdiantamento = vrec.Fields("ano_mes").Value
            End If
        End If
        ' The same Recordset is reused for the payroll query, so it is closed here first.
        vrec.Close()

        vsql = "SELECT * FROM `folha_det` WHERE `id_colaborador`=" & id_colaborador
        vsql = vsql & " AND `id_evento` = " & ARREDONDAMENTO & " ORDER BY `ano_mes` DESC"

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                valorArredondamentoFolha = vrec.Fields("valor").Value
                anoMesFolha = vrec.Fields("ano_mes").Value
            End If
        End If
        vrec.Close()

        If anoMesFolha > 0 Or anoMesAdiantamento > 0 Then
            ' When both months are equal, the advance value is used.
            If anoMesFolha > anoMesAdiantamento Then
                valorArredondamentoAnterior = valorArredondamentoFolha
            Else
                valorArredondamentoAnterior = valorArredondamentoAdiantamento
            End If
        Else
            valorArredondamentoAnterior = 0
        End If
    End Sub

    ''' <summary>
    ''' COUNT with no GROUP BY always returns one row, so on a successful query the result is the
    ''' number of children flagged depirrf = 'S'. If the query fails, the result is 0.
    ''' </summary>
    Private Function BuscaQtdeDependentes(ByVal id_colaborador As Double) As Double
        Dim vsql As String
        Dim vrec As New Recordset
        Dim qtdeDependentes As Double

        vsql = "SELECT COUNT(`depirrf`) quantidade FROM `colaborador_filho` WHERE `id_colaborador`=" & id_colaborador & " AND `depirrf` = 'S'"

        qtdeDependentes = 0

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                qtdeDependentes = vrec.Fields("quantidade").Value
            End If
            vrec.Close()
        End If

        Return qtdeDependentes

    End Function

    ''' <summary>
    ''' Marks one installment as paid, matched by collaborator, loan and installment number. If the
    ''' update fails, the user is warned and ROLLBACK is sent through the same helper.
    ''' </summary>
    Private Sub atualizarEmprestimoDetalhe(ByVal id_colaborador As Integer, ByVal idEmprestimo As Integer, ByVal parcela As Integer)

        Dim sqlEmprestimo As String

        sqlEmprestimo = "update emprestimodetalhe set "
        sqlEmprestimo = sqlEmprestimo & "prestacaoPago=1"
        sqlEmprestimo = sqlEmprestimo & " where id_colaborador= " & id_colaborador
        sqlEmprestimo = sqlEmprestimo & " and id_emprestimo = " & idEmprestimo
        sqlEmprestimo = sqlEmprestimo & " and parcela = " & parcela


        If Not classMySQL.Executar(sqlEmprestimo, True, True, 0) Then
            MsgBox("Problemas ao processar a atualização do emprestimo.", vbExclamation + vbOKOnly, "Processo cancelado")
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        Else
        End If

    End Sub

    ''' <summary>
    ''' For each unfinished loan of the collaborator, looks for unpaid installments and closes the
    ''' loan when none are left. Installments therefore have to be marked paid before this runs.
    ''' </summary>
    Private Sub verificaAcabouEmprestimo(ByVal id_colaborador As Integer)
        Dim vsql As String
        Dim vrec As New Recordset
        Dim vrecEmprestimoDetalhe As New Recordset

        vsql = "SELECT * FROM `emprestimo` WHERE `id_colaborador`=" & id_colaborador
        vsql = vsql & " AND `finalizado` = 0"

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            While Not vrec.EOF
                vsql = "SELECT * FROM `emprestimodetalhe` WHERE `id_emprestimo` = "
                vsql = vsql & vrec.Fields("id").Value & " AND `prestacaoPago` = 0 "

                ' The detail recordset is reopened on every pass, which is why it is closed inside
                ' the loop. If this query fails, the loan stays open.
                If classMySQL.Consultar(vsql, vrecEmprestimoDetalhe, True, True) Then
                    If vrecEmprestimoDetalhe.RecordCount < 1 Then
                        FinalizaEmprestimo(vrec.Fields("id").Value)
                    End If

                    vrecEmprestimoDetalhe.Close()

                End If

                vrec.MoveNext()

            End While

            vrec.Close()

        End If

    End Sub

    ''' <summary>
    ''' Sets finalizado = 1 on the loan. On failure it warns the user and sends ROLLBACK, in the
    ''' same way as atualizarEmprestimoDetalhe.
    ''' </summary>
    Private Sub FinalizaEmprestimo(ByVal id_emprestimo As Integer)

        Dim sqlEmprestimo As String

        sqlEmprestimo = "update emprestimo set "
        sqlEmprestimo = sqlEmprestimo & "finalizado=1"
        sqlEmprestimo = sqlEmprestimo & " where id= " & id_emprestimo

        If Not classMySQL.Executar(sqlEmprestimo, True, True, 0) Then
            MsgBox("Problemas ao processar a finalização do emprestimo.", vbExclamation + vbOKOnly, "Processo cancelado")
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        Else
        End If

    End Sub

    Private Sub btAdicionarEvento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdicionarEvento.Click
        PesquisaSimplesEvento()
    End Sub

    ''' <summary>
    ''' Opens the search dialog modeless, owned by this form. LocalizarEvento is passed by name as a
    ''' string, so renaming it or changing its signature is not caught by the compiler.
    ''' </summary>
    Private Sub PesquisaSimplesEvento()
        Dim p As New Apoio.UI.frmPesquisaSimples
        p.p1FormOrigem = Me
        p.p2MetodoOrigem = "LocalizarEvento"
        p.p3Tabela = "evento"
        p.p5OrdemListagem = "`id`,`descricao`"
        p.p6Colunas = modVariavelPesq.eventoPesqP6
        p.p7ColunasLista = modVariavelPesq.eventoPesqP7
        p.p8ColunasFiltro = modVariavelPesq.eventoPesqP8
        p.Show(Me)
    End Sub

    ''' <summary>
    ''' Loads an event by id into the entry controls. tipo_calculo "P" is shown as a percentage, and
    ''' provento = 1 is shown in blue as Provento; anything else is shown in red as Desconto. The
    ''' loan event swaps the value box for the loan list. Every other event takes its default value
    ''' from evento.valor, or 0 when that field is NULL.
    ''' </summary>
    Public Sub LocalizarEvento(ByVal id As Double)

        Dim vsql As String
        Dim vrec As New Recordset

        vsql = "SELECT * FROM `evento` WHERE `id`=" & id
        ' Clearing before the query means that an id with no match leaves the form in its empty
        ' state.
        limparEvento()

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                txtCodigoEvento.Text = Format(id, "00000")
                txtEvento.Text = vrec.Fields("descricao").Value & ""

                rbValorBase.Visible = True
                rbValorEvento.Visible = True

                lblTipo.Visible = True
                If vrec.Fields("tipo_calculo").Value = "P" Then
                    lblTipo.Text = "Percentual (%)"
                Else
                    lblTipo.Text = "Valor (R$)"
                End If

                lblTipoOperacao.Visible = True
                If vrec.Fields("provento").Value = 1 Then
                    lblTipoOperacao.Text = "Provento"
                    lblTipoOperacao.ForeColor = Color.Blue
                Else
                    lblTipoOperacao.Text = "Desconto"
                    lblTipoOperacao.ForeColor = Color.Red
                End If

                If id = EMPRESTIMO_CONSIGNADO Then
                    lblValorEvento.Visible = False
                    txtValor.Visible = False
                    txtValor.Text = "0,00"

                    lblEmprestimo.Visible = True
                    txtBanco.Visible = True

                    If txtCodigoColaborador.Text.Length > 0 Then
                        ' The collaborator text is converted to the Integer parameter, so this
                        ' relies on that box holding digits only.
                        carregarEmprestimoColaborador(txtCodigoColaborador.Text)
                    End If
                Else
                    lblValorEvento.Visible = True
                    txtValor.Visible = True
                    If Not IsDBNull(vrec.Fields("valor").Value) Then
                        txtValor.Text = vrec.Fields("valor").Value
                    Else
                        txtValor.Text = 0
                    End If
                    lblEmprestimo.Visible = False
                    txtBanco.Visible = False
                    lblParcela.Visible = False
                    lblAnoMes.Visible = False
                    lblValor.Visible = False
                End If
            End If
            vrec.Close()
        End If

        txtCodigoEvento.Focus()
        txtCodigoEvento.SelectAll()

    End Sub

    ''' <summary>
    ''' Returns the entry area to the "no event chosen" state: codes cleared, value reset to "0,00"
    ''' and all event-specific labels, lists and radio buttons hidden.
    ''' </summary>
    Private Sub limparEvento()

        Me.txtCodigoEvento.Text = ""
        Me.txtEvento.Text = ""

        Me.lblValorEvento.Visible = False
        Me.txtValor.Visible = False
        Me.txtValor.Text = "0,00"

        Me.lblEmprestimo.Visible = False
        Me.txtBanco.Visible = False
        Me.lblParcela.Visible = False
        Me.lblAnoMes.Visible = False
        Me.lblValor.Visible = False

        Me.lblTipo.Visible = False
        Me.lblTipoOperacao.Visible = False

        Me.rbValorBase.Visible = False
        Me.rbValorEvento.Visible = False

    End Sub

    ''' <summary>
    ''' Lists the collaborator's open loans as "NNN - bank". For example, id 7 of bank X becomes
    ''' "007 - X". The first three characters carry the id and the bank name starts at character 6,
    ''' which is how txtBanco_SelectedIndexChanged and btnAdicionar_Click parse the entry back.
    ''' </summary>
    Private Sub carregarEmprestimoColaborador(ByVal codigoColaborador As Integer)

        Dim vsql As String
        Dim vrec As New Recordset

        vsql = "SELECT * FROM `emprestimo` WHERE `id_colaborador` = " & codigoColaborador & " AND `finalizado` <> 1 ORDER BY `id`"
        txtBanco.Items.Clear()

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                While Not vrec.EOF
                    txtBanco.Items.Add(Format(vrec.Fields("id").Value, "000") & " - " & vrec.Fields("nomeBanco").Value)
                    vrec.MoveNext()
                End While
            End If
            vrec.Close()
        End If

    End Sub

    Private Sub txtBanco_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBanco.SelectedIndexChanged

        If txtBanco.Text <> "" Then
            ' The first three characters, for example "007", are converted to the loan id 7.
            carregarPrestacao(Strings.Left(txtBanco.SelectedItem, 3))
        End If

    End Sub

    ''' <summary>
    ''' Shows the lowest-numbered unpaid installment of the loan. It also stores that installment as
    ''' "n/total" in dadosParcelas and its amount in valorParcela, both read later by
    ''' btnAdicionar_Click. ano_mes is cut into month and year, so 202403 is shown as "03/2024".
    ''' </summary>
    Private Sub carregarPrestacao(ByVal codigoEmprestimo As Integer)

        Dim vsql As String
        Dim vrec As New Recordset

        Dim qtdeParcelas As Integer

        vsql = "SELECT * FROM `emprestimo` WHERE `id` = " & codigoEmprestimo

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                ' If the loan row is not found, qtdeParcelas stays 0 and the label reads "n/0".
                qtdeParcelas = vrec.Fields("parcelas").Value
            End If
            vrec.Close()
        End If

        vsql = "SELECT * FROM `emprestimodetalhe` WHERE `id_emprestimo` = " & codigoEmprestimo
        vsql = vsql & " AND `prestacaoPago` = 0 ORDER BY `parcela` "

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                lblParcela.Visible = True
                lblParcela.Text = "Parcela nº " & vrec.Fields("parcela").Value & "/" & qtdeParcelas
                dadosParcelas = vrec.Fields("parcela").Value & "/" & qtdeParcelas
                lblAnoMes.Visible = True
                lblAnoMes.Text = "Referência : " & Mid(vrec.Fields("ano_mes").Value, 5, 2) & "/" & Mid(vrec.Fields("ano_mes").Value, 1, 4)
                lblValor.Visible = True
                lblValor.Text = "Valor R$ " & Format(vrec.Fields("prestacao").Value, "Standard")
                valorParcela = vrec.Fields("prestacao").Value
            Else
                lblParcela.Visible = False
                lblAnoMes.Visible = False
                lblValor.Visible = False

                MsgBox("Não existe emprestimo para descontar desse colabolador.", vbInformation + vbOKOnly, "Folha.Net")
            End If
            vrec.Close()
        End If

    End Sub

    Private Sub btEventoLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEventoLimpar.Click
        limparEvento()
    End Sub

    Private Sub txtCodigoEvento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoEvento.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, Me.txtCodigoEvento, False)
    End Sub

    Private Sub txtCodigoEvento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoEvento.KeyDown


        ' On Enter, an empty box triggers the clear button and a numeric code loads the event. F3
        ' opens the search dialog instead.
        If e.KeyCode = Keys.Enter Then
            If txtCodigoEvento.Text.Trim = "" Then
                btLimparEvento.PerformClick()
            ElseIf IsNumeric(txtCodigoEvento.Text) Then
                ' Suppressing the key stops the Enter press from reaching the TextBox after the
                ' lookup.
                e.SuppressKeyPress = True
                LocalizarEvento(Me.txtCodigoEvento.Text)
            End If

        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesEvento()
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected rows only from the list view, after the user confirms. Nothing is
    ''' written to the database here.
    ''' </summary>
    Private Sub btnRemover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemover.Click

        If lv.SelectedItems.Count > 0 Then
            If MsgBox("Deseja removeer o evento selecionado?", vbQuestion + vbYesNo, "Remover evento") = MsgBoxResult.No Then
                Exit Sub
            End If
            For Each t As ListViewItem In Me.lv.SelectedItems
                t.Remove()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Validates the entry and appends one row to lv. The columns are: code, description, value,
    ''' calculation type, operation, "Base" or "Valor Evento", loan id and installment number.
    ''' Non-loan events carry 0 in the last two columns. A zero value is rejected only when
    ''' rbValorBase is checked.
    ''' </summary>
    Private Sub btnAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click

        Dim eventoNovo As New ListViewItem
        Dim banco As String
        Dim idEmprestimo As Integer = 0
        Dim idParcela As Integer = 0

        If txtCodigoColaborador.Text.Length <= 0 Then
            MsgBox("Código do colaborador é obrigatório.", vbCritical, "Folha.Net")
            Exit Sub
        End If

        If txtCodigoEvento.Text.Length <= 0 Then
            MsgBox("Código do evento é obrigatório.", vbCritical, "Folha.Net")
            Exit Sub
        End If

        If txtCodigoEvento.Text = EMPRESTIMO_CONSIGNADO Then
            If txtBanco.Text.Length <= 0 Then
                MsgBox("Emprestimo é obrigatório.", vbCritical, "Folha.Net")
                Exit Sub
            End If
        Else
            If txtValor.Text.Length <= 0 Then
                MsgBox("Valor é obrigatório.", vbCritical, "Folha.Net")
                Exit Sub
            ElseIf txtValor.Text = 0 And rbValorBase.Checked Then
                MsgBox("Valor não pode ser zero(0).", vbCritical, "Folha.Net")
                Exit Sub
            End If
        End If

        eventoNovo = lv.Items.Add(Format(Convert.ToDouble(txtCodigoEvento.Text), "00000"))

        If txtCodigoEvento.Text = EMPRESTIMO_CONSIGNADO Then
            ' The loan id comes from the first three characters of the list entry, and the bank
            ' name from character 6 onward, which skips the " - " separator.
            idEmprestimo = Mid(txtBanco.SelectedItem, 1, 3)

            banco = Mid(txtBanco.SelectedItem, 6)

            eventoNovo.SubItems.Add(txtEvento.Text & " " & banco & " - " & dadosParcelas)
            eventoNovo.SubItems.Add(Format(valorParcela, "Standard"))

            ' Splits dadosParcelas at "/" to get the installment number. For example, "3/12" gives
            ' a position of 2, so Mid(…, 1, 1) returns "3".
            Dim divisao As String = InStr(dadosParcelas, "/")
            If divisao > 0 Then
                idParcela = Mid(dadosParcelas, 1, divisao - 1)
            End If
        Else
            eventoNovo.SubItems.Add(txtEvento.Text)
            eventoNovo.SubItems.Add(Format(Convert.ToDouble(txtValor.Text), "Standard"))
        End If

        eventoNovo.SubItems.Add(lblTipo.Text)
        eventoNovo.SubItems.Add(lblTipoOperacao.Text)

        If rbValorBase.Checked Then
            eventoNovo.SubItems.Add("Base")
        Else
            eventoNovo.SubItems.Add("Valor Evento")
        End If

        eventoNovo.SubItems.Add(idEmprestimo)
        eventoNovo.SubItems.Add(idParcela)

        ' Clears the entry controls so the next event starts from the empty state.
        limparEvento()

    End Sub

    ''' <summary>
    ''' Counts the vacation days in the departure month, from dataSaida through the month's last
    ''' day, and in the return month, from the 1st through dataRetorno, with both ends included.
    ''' Example: leaving on 20/03/2024 gives 12 (days 20 to 31), and returning on 05/04/2024 gives
    ''' 5. The dates are rebuilt as dd/mm/yyyy strings before CDate, so parsing depends on a
    ''' day-first culture.
    ''' </summary>
    Private Sub BuscarDiasSaidasRetorno(ByRef diasSaida As Integer, ByRef diasRetorno As Integer, ByVal dataSaida As String, ByVal dataRetorno As String)

        Dim vAno As String = Year(CDate(dataSaida))
        Dim vMes As String = Month(CDate(dataSaida))
        If vMes.Length = 1 Then
            vMes = "0" & vMes
        End If
        Dim vDia As String = Microsoft.VisualBasic.DateAndTime.Day(CDate(dataSaida))
        If vDia.Length = 1 Then
            vDia = "0" & vDia
        End If

        Dim vDataInicioFerias As String = vDia & "/" & vMes & "/" & vAno

        ' Last day of the departure month, which is 29 for February of a leap year.
        Dim dayX As Integer = DateTime.DaysInMonth(vAno, vMes)

        Dim dataFimMes As String = dayX & "/" & vMes & "/" & vAno

        ' Starting one day earlier makes the subtraction include the departure day itself.
        Dim diaInicio As DateTime = CDate(vDataInicioFerias).AddDays(-1)
        Dim diaFim As DateTime = CDate(dataFimMes)

        Dim diferenca As TimeSpan = diaFim.Subtract(diaInicio)

        diasSaida = diferenca.Days

        vAno = Year(CDate(dataRetorno))
        vMes = Month(CDate(dataRetorno))
        If vMes.Length = 1 Then
            vMes = "0" & vMes
        End If
        vDia = Microsoft.VisualBasic.DateAndTime.Day(CDate(dataRetorno))
        If vDia.Length = 1 Then
            vDia = "0" & vDia
        End If

        Dim dataInicioMesFeriasRetorno As String = "01/" & vMes & "/" & vAno

        Dim diaInicioMesFeriasRetorno As DateTime = CDate(dataInicioMesFeriasRetorno)
        Dim diaRetornoFerias As DateTime = CDate(dataRetorno)

        Dim diferencaRetorno As TimeSpan = diaRetornoFerias.Subtract(diaInicioMesFeriasRetorno)

        diasRetorno = diferencaRetorno.Days
        ' The difference from the 1st does not count the return day, so 1 is added for it.
        diasRetorno = diasRetorno + 1

    End Sub

    ''' <summary>
    ''' Sums the provento and discount rows stored for this vacation and returns the difference
    ''' through valorLiquidoReceber. If that net, shown as text, still has a decimal comma, the
    ''' stored rounding row is adjusted by one cent. For example, a net of 1299,99 gives "99" and
    ''' adds 0,01, while 1300,01 gives "01" and subtracts 0,01.
    ''' </summary>
    Private Sub validarArredondamento(ByVal id_colaborador As Integer, ByVal id_ferias As Integer, ByRef valorLiquidoReceber As Double)
        Dim vsql As String
        Dim vrec As New Recordset
        Dim vRenda As Double
        Dim vDescontos As Double
        Dim vLiquido As Double
        Dim valorArredondamento As Double
        Dim valorDecimal As String
        Dim valorArr As String


        vsql = "SELECT SUM(`valor`) valor FROM `ferias_det` WHERE `id_colaborador`=" & id_colaborador
        vsql = vsql & " AND `id_ferias`=" & id_ferias & " AND `tipo` = 'P'"

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                vRenda = vrec.Fields("valor").Value
            End If
            vrec.Close()
        End If

        vsql = "SELECT SUM(`valor`) valor FROM `ferias_det` WHERE `id_colaborador`=" & id_colaborador
        vsql = vsql & " AND `id_ferias`=" & id_ferias & " AND `tipo` = 'D'"

        If classMySQL.Consultar(vsql, vrec, True, True) Then
            If vrec.RecordCount > 0 Then
                vDescontos = vrec.Fields("valor").Value
            End If
            vrec.Close()
        End If

        vLiquido = vRenda - vDescontos

        valorDecimal = vLiquido
        ' InStr returns the comma's position, or 0 for a whole-number net, in which case the
        ' rounding row is left untouched.
        valorArr = InStr(valorDecimal, ",")


        If valorArr <> 0 Then
            vsql = "SELECT `valor` FROM `ferias_det` WHERE `id_colaborador`=" & id_colaborador
            vsql = vsql & " AND `id_ferias`=" & id_ferias & " AND `id_evento` = " & ARREDONDAMENTO_FERIAS

            If classMySQL.Consultar(vsql, vrec, True, True) Then
                If vrec.RecordCount > 0 Then
                    valorArredondamento = vrec.Fields("valor").Value
                End If
                vrec.Close()
            End If

            Dim valorFinal As Double


            ' The text after the comma is compared numerically, so both "01" and "1" match the
            ' value 1.
            Dim vcontador As String = Mid(valorDecimal, valorArr + 1)
            If vcontador = 99 Then
                valorFinal = valorArredondamento + 0.01
            ElseIf vcontador = 1 Then
                valorFinal = valorArredondamento - 0.01
            Else
                valorFinal = valorArredondamento
            End If
            updateArredondamento(ARREDONDAMENTO_FERIAS, valorFinal, id_colaborador, id_ferias)
        End If

        ' This net is computed from the sums read above, before any one-cent change made by
        ' updateArredondamento.
        valorLiquidoReceber = vRenda - vDescontos

    End Sub

    ''' <summary>
    ''' Overwrites valor on every ferias_det row that matches the event, the vacation and the
    ''' collaborator. The Double is turned into SQL text by removing "." and turning "," into ".",
    ''' so 0,21 under a comma-decimal culture is written as 0.21.
    ''' </summary>
    Private Sub updateArredondamento(ByVal id_evento As Double, ByVal valor As Double, ByVal id_colaborador As Double, ByVal id_ferias As Double)
        Dim vsql As String

        vsql = "update ferias_det set "
        vsql = vsql & "valor=" & Replace(Replace(valor, ".", ""), ",", ".") & " "
        vsql = vsql & "WHERE id_evento = " & id_evento & " and id_ferias =" & id_ferias & " and id_colaborador = " & id_colaborador

        If Not classMySQL.Executar(vsql, True, True, 0) Then
            MsgBox("Problemas ao processar arrendondamento das férias.", vbExclamation + vbOKOnly, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
        Else
        End If

    End Sub

End Class
