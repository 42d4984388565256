Imports Modulos
Imports ADODB

''' <summary>
''' What the payroll calculations share (frmCalculoFolha, FrmCalculoTerceiro and the screens around them):
''' the payroll rows (folha, folha_det, folha_total), the calculation memory, the report rows, the
''' provisions, the lookups of dependants, pension, health plan, family allowance and loans.
''' </summary>
Public Module modFolha

    ''' <summary>
    ''' Set to 1 by a calculation that paid PPR, so that the next event AddEvento saves also queues one
    ''' S-5002 record.
    ''' </summary>
    Public regIRPF As Integer = 0

    ''' <summary>
    ''' Builds a single INSERT into folha_det from the arguments, passing every text through
    ''' SqlTexto and always marking the line tipo_funcionario 'C'. If the insert fails, it warns,
    ''' issues ROLLBACK and leaves registroSalvo False. If it succeeds and regIRPF is 1, it also
    ''' queues a pending S-5002 row in eventosEsocial for this event.
    ''' </summary>
    Public Sub AddEvento(ByVal id_evento As Double,
                          ByVal descricao As String,
                          ByVal quantidade As Double,
                          ByVal valor As Double,
                          ByVal base_inss As Integer,
                          ByVal base_fgts As Integer,
                          ByVal base_irpf As Integer,
                          ByVal base_adicional_noturno As Integer,
                          ByVal base_adicional_ferias As Integer,
                          ByVal base_calculo As String,
                          ByVal tipo_calculo As String,
                          ByVal tipo_processamento As String,
                          ByVal tipo As String,
                          ByVal id_colaborador As Double,
                          ByVal ano_mes As Double,
                          ByVal mes_ano_formatado As String,
                          ByVal valorArquivoS1220 As Integer,
                          ByVal dataReferencia As String,
                          ByVal aposentadoria15anos As Integer,
                          ByVal aposentadoria20anos As Integer,
                          ByVal aposentadoria25anos As Integer,
                          ByVal dataPagamento As String,
                          ByRef registroSalvo As Boolean)

        Dim sql As String

        '---------------------------------------------------
        ' Processo que inclui uma linha na folha de pagamento
        '---------------------------------------------------

        sql = "INSERT INTO `folha_det` SET "
        sql &= "`ano_mes`=" & ano_mes & ","
        sql &= "`id_colaborador`=" & id_colaborador & ","
        sql &= "`id_evento`=" & id_evento & ","
        sql &= "`descricao`='" & SqlTexto(descricao) & "',"
        ' Turns the number's text into a SQL decimal: a value whose text is "1234,5" loses any
        ' dots and then has its comma swapped, giving 1234.5; the same happens to valor.
        sql &= "`quantidade`=" & Replace(Replace(quantidade, ".", ""), ",", ".") & ","
        sql &= "`valor`=" & Replace(Replace(valor, ".", ""), ",", ".") & ","
        sql &= "`tipo`='" & SqlTexto(tipo) & "',"
        sql &= "`base_inss`=" & base_inss & ","
        sql &= "`base_fgts`=" & base_fgts & ","
        sql &= "`base_irpf`=" & base_irpf & ","
        sql &= "`base_adicional_noturno`=" & base_adicional_noturno & ","
        sql &= "`base_adicional_ferias`=" & base_adicional_ferias & ","
        sql &= "`base_calculo`='" & SqlTexto(base_calculo) & "',"
        sql &= "`tipo_calculo`='" & SqlTexto(tipo_calculo) & "',"
        sql &= "`mes_ano_formatado`='" & SqlTexto(mes_ano_formatado) & "',"
        sql &= "`arquivo_s1220_enviado`=" & valorArquivoS1220 & ","
        sql &= "`dtPagto`='" & SqlTexto(dataPagamento) & "',"
        sql &= "`vrBcCp15`=" & aposentadoria15anos & ","
        sql &= "`vrBcCp20`=" & aposentadoria20anos & ","
        sql &= "`vrBcCp25`=" & aposentadoria25anos & ","
        sql &= "`tipo_funcionario`='C',"

        ' With an empty dataReferencia the column is left out of the SET list, so the row keeps
        ' the table's default for mes_referencia.
        If Not dataReferencia = "" Then
            sql &= "`mes_referencia`='" & SqlTexto(dataReferencia) & "',"
        End If
        sql &= "`tipo_processamento`='" & SqlTexto(tipo_processamento) & "'"


        ' The ROLLBACK undoes whatever the surrounding transaction already wrote for this run, not
        ' just this line.
        If Not Executar(sql, True, True, 0) Then
            MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")

            registroSalvo = False
            Executar("ROLLBACK", True, True, 0)
        Else
            registroSalvo = True


            If regIRPF = 1 Then
                Dim rsIRPF As New Recordset
                Dim idUltReg As Integer
                Dim sqlIRPF As String
                idUltReg = 0
                ' The new eventosEsocial id is taken as the current maximum plus one instead of an
                ' auto-increment value.
                sqlIRPF = "SELECT MAX(IFNULL(`id`,0)) id FROM `eventosEsocial` "
                Call Consultar(sqlIRPF, rsIRPF, True, True)
                ' On an empty table MAX gives NULL; assigning that DBNull to an Integer throws,
                ' the catch turns it into 0, and the first row gets id 1.
                If rsIRPF.RecordCount > 0 Then
                    Try
                        idUltReg = rsIRPF.Fields("id").Value
                    Catch ex As Exception
                        idUltReg = 0
                    End Try
                End If
                If rsIRPF IsNot Nothing Then
                    rsIRPF.Close()
                End If
                Try

                    idUltReg = idUltReg + 1
                    sqlIRPF = "INSERT INTO `eventosEsocial` ("
                    sqlIRPF &= "`id`, `evento`, `status`, `data`, `id_empresa`, `pkey`, `identificador`) VALUES ("
                    ' Example: with a highest id of 41 the row is inserted as id 42, pending
                    ' status, the current time, the company id, a fresh GUID as pkey and the event
                    ' id (truncated to a whole number) as identificador.
                    sqlIRPF &= "" & idUltReg & ", "
                    sqlIRPF &= "'S-5002 - Imposto de Renda Retido na Fonte por Trabalhador.', "
                    sqlIRPF &= "'" & eSocialPendenteEnvio & "', "
                    sqlIRPF &= "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    sqlIRPF &= "" & getEmpresa() & ", "
                    sqlIRPF &= "'" & GetGUID() & "', "
                    sqlIRPF &= "'" & CLng(id_evento) & "') "
                    Call Executar(sqlIRPF, True, True, 0)
                    ' The flag is cleared once the insert has been run, whatever Executar returns.
                    ' An exception while building or running it skips this line and leaves the
                    ' flag at 1, so the next saved event queues the record instead.
                    regIRPF = 0
                Catch ex As Exception

                End Try


            End If
        End If

    End Sub

    '* Purpose    :     Buscar as configurações do evento
    Public Sub BuscaBaseEvento(ByVal id As Double,
                                ByRef forma_base_inss As Boolean,
                                ByRef forma_base_fgts As Boolean,
                                ByRef forma_base_irpf As Boolean,
                                ByRef forma_base_adicional_noturno As Boolean,
                                ByRef forma_base_adicional_ferias As Boolean,
                                ByRef forma_base_periculosidade As Boolean,
                                ByRef forma_base_repousoRemunerado As Boolean,
                                ByRef aposentadoria15anos As Boolean,
                                ByRef aposentadoria20anos As Boolean,
                                ByRef aposentadoria25anos As Boolean,
                                Optional ByRef forma_base_salario_familia As Boolean = False)


        Dim sql As String

        '---------------------------------------------------
        ' Verificar quais eventos não necessitam calcular o
        ' inss da remuneração
        '---------------------------------------------------

        sql = "SELECT * FROM `evento` WHERE `id`=" & id
        Dim rsEvento As New Recordset
        ' Every output starts False, so an unknown event id, a failed query or a NULL column all
        ' leave that base switched off.
        forma_base_inss = False
        forma_base_fgts = False
        forma_base_irpf = False
        forma_base_adicional_noturno = False
        forma_base_adicional_ferias = False
        forma_base_periculosidade = False
        forma_base_repousoRemunerado = False
        aposentadoria15anos = False
        aposentadoria20anos = False
        aposentadoria25anos = False
        forma_base_salario_familia = False

        If classMySQL.Consultar(sql, rsEvento, True, True) Then
            If rsEvento.RecordCount > 0 Then

                ' Each non-NULL column is converted to Boolean by the assignment, so any non-zero
                ' value switches the base on and 0 leaves it off.
                If Not IsDBNull(rsEvento.Fields("base_salarioFamilia").Value) Then
                    forma_base_salario_familia = rsEvento.Fields("base_salarioFamilia").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_inss").Value) Then
                    forma_base_inss = rsEvento.Fields("base_inss").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_fgts").Value) Then
                    forma_base_fgts = rsEvento.Fields("base_fgts").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_irpf").Value) Then
                    forma_base_irpf = rsEvento.Fields("base_irpf").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_adicional_noturno").Value) Then
                    forma_base_adicional_noturno = rsEvento.Fields("base_adicional_noturno").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_adicional_ferias").Value) Then
                    forma_base_adicional_ferias = rsEvento.Fields("base_adicional_ferias").Value
                End If

                If Not IsDBNull(rsEvento.Fields("base_periculosidade").Value) Then
                    forma_base_periculosidade = rsEvento.Fields("base_periculosidade").Value
                End If

                If Not IsDBNull(rsEvento.Fields("habilitar_calculo_repouso").Value) Then
                    forma_base_repousoRemunerado = rsEvento.Fields("habilitar_calculo_repouso").Value
                End If
                If Not IsDBNull(rsEvento.Fields("vrBcCp15").Value) Then
                    aposentadoria15anos = rsEvento.Fields("vrBcCp15").Value
                End If
                If Not IsDBNull(rsEvento.Fields("vrBcCp20").Value) Then
                    aposentadoria20anos = rsEvento.Fields("vrBcCp20").Value
                End If
                If Not IsDBNull(rsEvento.Fields("vrBcCp25").Value) Then
                    aposentadoria25anos = rsEvento.Fields("vrBcCp25").Value
                End If
            End If
        End If

        rsEvento.Close()

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value fits inside a quoted MySQL literal:
    ''' D'Ávila\x becomes D''Ávila\\x.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Reads only the first configuracaoabono row. Outputs whose column is NULL, and all outputs
    ''' when there is no row or the query fails, keep the caller's values, except aumentar, which
    ''' becomes "N" whenever a row exists and the column is NULL or not 1.
    ''' </summary>
    Public Sub BuscaConfiguracaoAbono(ByRef codigoTipoAbono As String, ByRef valorAbono As Double, ByRef valorMaximoAbono As Double,
                                       ByRef aumentar As String)

        Dim SQL As String
        Dim rd As New ADODB.Recordset

        SQL = "SELECT * FROM `configuracaoabono`"
        If classMySQL.Consultar(SQL, rd, True, True) Then
            If rd.RecordCount > 0 Then
                If Not IsDBNull(rd.Fields("tipoAbono").Value) Then
                    codigoTipoAbono = rd.Fields("tipoAbono").Value
                End If
                If Not IsDBNull(rd.Fields("valorAbono").Value) Then
                    valorAbono = rd.Fields("valorAbono").Value
                End If
                If Not IsDBNull(rd.Fields("valorMaximoAbono").Value) Then
                    valorMaximoAbono = rd.Fields("valorMaximoAbono").Value
                End If
                If Not IsDBNull(rd.Fields("aumentarCadaAnoTrabalho").Value) Then
                    ' A value of 1 means the allowance grows with each year worked; any other
                    ' value is reported as "N".
                    If rd.Fields("aumentarCadaAnoTrabalho").Value = 1 Then
                        aumentar = "S"
                    Else
                        aumentar = "N"
                    End If
                Else
                    aumentar = "N"
                End If
            End If
            rd.Close()
        End If

    End Sub

    ''' <summary>
    ''' Whole years between the admission date and the same day of the month given as mesAno
    ''' (MMyyyy), counting 365 days a year and dropping the fraction. It gives 0 when the person is
    ''' not found or the query fails.
    ''' </summary>
    Public Sub calcularTempoServico(ByVal id_colaborador As Integer, ByRef tempoServico As Integer, ByVal mesAno As String)
        Dim SQL As String
        Dim rd As New ADODB.Recordset
        Dim dtMovimento As String
        Dim dtAux As String
        Dim data As String
        Dim dataAdmissao As String
        Dim dataMesAno As Date
        Dim dataAdmissaoConvert As Date
        Dim Ano As String
        Dim Mes As String
        Dim dtAdmissaoAnoMes As Date
        Dim dataDiferença As TimeSpan
        Dim totalAnoTrabalhado As Double

        ' mesAno is read positionally: "072025" gives month "07" and year "2025".
        Ano = Mid(mesAno, 3, 4)
        Mes = Mid(mesAno, 1, 2)

        'verificar tempo de serviço
        SQL = "SELECT `data_admissao` FROM `colaborador` WHERE `id` =" & id_colaborador
        totalAnoTrabalhado = 0
        If classMySQL.Consultar(SQL, rd, True, True) Then
            If rd.RecordCount > 0 Then
                dataAdmissaoConvert = rd.Fields("data_admissao").Value
                data = dataAdmissaoConvert.Day
                ' Example: admission 10/03/2020 and mesAno "072025" build 10/07/2025; that is 1949
                ' days, 1949 / 365 ≈ 5.34, and the result is 5 years.
                dataAdmissao = data & "/" & Mes & "/" & Ano
                dataMesAno = CDate(dataAdmissao)
                dataDiferença = dataMesAno - dataAdmissaoConvert
                ' Math.Abs makes the result the same whichever of the two dates comes first.
                totalAnoTrabalhado = Math.Abs(dataDiferença.TotalDays / 365)
            End If
            rd.Close()
        End If
        ' Int truncates, so 5.99 years still counts as 5.
        tempoServico = Int(totalAnoTrabalhado)


    End Sub

    ''' <summary>
    ''' Writes the INSS base onto the person's folha row of the month. On failure it warns and
    ''' issues ROLLBACK, like the FGTS and IRPF versions below, which differ only in the column they
    ''' set.
    ''' </summary>
    Public Sub atualizarFolhaINSS(id_colaborador As Integer, ano_mes As Integer, base_inss As Double)
        Dim strSQL As String

        strSQL = "UPDATE `folha` SET "
        ' The base's text has its decimal comma swapped for a dot so MySQL reads it as a number:
        ' 1234,56 becomes 1234.56.
        strSQL = strSQL & "`valorBaseInss`=" & Replace(CStr(base_inss), ",", ".") & " "
        strSQL = strSQL & "WHERE `id_colaborador` = " & id_colaborador & " AND `ano_mes` ='" & ano_mes & "'"
        If Not classMySQL.Executar(strSQL, True, True, 0) Then
            MsgBox("Problemas ao processar as informações na base INSS.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    Public Sub atualizarFolhaFgts(id_colaborador As Integer, ano_mes As Integer, base_fgts As Double)
        Dim strSQL As String

        strSQL = "UPDATE `folha` SET "
        strSQL = strSQL & "`valorBaseFgts`=" & Replace(CStr(base_fgts), ",", ".") & " "
        strSQL = strSQL & "WHERE `id_colaborador` = " & id_colaborador & " AND `ano_mes` ='" & ano_mes & "'"
        If Not classMySQL.Executar(strSQL, True, True, 0) Then
            MsgBox("Problemas ao processar as informações na base FGTS.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    Public Sub atualizarFolhaIrpf(id_colaborador As Integer, ano_mes As Integer, base_irpf As Double)
        Dim strSQL As String

        strSQL = "UPDATE `folha` SET "
        strSQL = strSQL & "`valorBaseIrpf`=" & Replace(CStr(base_irpf), ",", ".") & " "
        strSQL = strSQL & "WHERE `id_colaborador` = " & id_colaborador & " AND `ano_mes` ='" & ano_mes & "'"
        If Not classMySQL.Executar(strSQL, True, True, 0) Then
            MsgBox("Problemas ao processar as informações na base IRPF.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Counts the children marked depirrf = 'S' for the income-tax deduction; 0 when there are none
    ''' or the query fails.
    ''' </summary>
    Public Function BuscaQtdeDependentesIRPF(id_colaborador As Double) As Double
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT COUNT(`depirrf`) quantidade FROM `colaborador_filho` WHERE `id_colaborador`=" & id_colaborador & " AND `depirrf` = 'S'"
        BuscaQtdeDependentesIRPF = 0
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                BuscaQtdeDependentesIRPF = CDbl(rs.Fields("quantidade").Value)
            End If
            rs.Close()
        End If
    End Function

    ''' <summary>
    ''' eventoFerias becomes True only when id_evento equals one of the vacation event constants
    ''' tested below. verifica_evento_ferias and verifica_ferias_pis both depend on this list, so a
    ''' new vacation event has to be added here to be treated as one.
    ''' </summary>
    Public Sub VerificarEventosFerias(ByVal id_evento As Integer, ByRef eventoFerias As Boolean)

        eventoFerias = False

        If id_evento = MEDIA_ABONO_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = ADIANTAMENTO_FERIAS Then

            eventoFerias = True


        ElseIf id_evento = FERIAS Then

            eventoFerias = True

        ElseIf id_evento = TERCO_FERIAS Then

            eventoFerias = True


        ElseIf id_evento = INSS_FERIAS Then

            eventoFerias = True


        ElseIf id_evento = IRPF_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = DIFERENCA_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = ABONO_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = TERCO_ABONO_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = MEDIAS_HORAS_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = LIQUIDO_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = MEDIA_ANUIDADE Then

            eventoFerias = True

        ElseIf id_evento = MEDIA_PERICULOSIDADE Then

            eventoFerias = True

        ElseIf id_evento = MEDIA_ADICIONAL_NOTURNO Then

            eventoFerias = True

        ElseIf id_evento = ABONO_MEDIA_HORAS_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = ABONO_MEDIA_ADICIONAL_NOTURNO_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = ABONO_MEDIA_SOBREAVISO_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = ABONO_MEDIA_ANUIDADE_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = ABONO_MEDIA_PERICULOSIDADE_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = MEDIA_SOBRE_AVISO Then

            eventoFerias = True

        ElseIf id_evento = PENSAO_ALIMENTICIA_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = EMPRESTIMO_CONSIGNADO_FERIAS Then

            eventoFerias = True

        ElseIf id_evento = PARCELA13_FERIAS Then

            eventoFerias = True
        End If

    End Sub

    ''' <summary>
    ''' Adds a value to the running total of earnings ("P") or deductions ("D") held in the text
    ''' boxes, then recomputes the net. Any other tipo only recomputes the net.
    ''' </summary>
    Public Sub Soma(valor As Double, tipo As String, txtTotalProventos As TextBox, txtTotalDescontos As TextBox, txtTotalLiquido As TextBox)

        If tipo = "P" Then
            txtTotalProventos.Text = Format(Convert.ToDouble(txtTotalProventos.Text) + valor, "Standard")
        ElseIf tipo = "D" Then
            txtTotalDescontos.Text = Format(Convert.ToDouble(txtTotalDescontos.Text) + valor, "Standard")
        End If
        ' The totals are read back from the boxes' own "Standard" text. Example: earnings 1.500,00
        ' and deductions 200,00, then Soma(100, "D"), gives deductions 300,00 and a net of
        ' 1.200,00.
        txtTotalLiquido.Text = Format(Convert.ToDouble(txtTotalProventos.Text) - Convert.ToDouble(txtTotalDescontos.Text), "Standard")

    End Sub

#Region "Memória de cálculo"

    ''' <summary>
    ''' Records that the amount of event idEvento went into the base of idEventoMemoria (2 INSS, 3 IRRF, 5
    ''' salário-família, 6 FGTS, 917 proventos, or the event whose base it is). FrmMemoriaCalculo reads these
    ''' rows back to explain each base.
    ''' </summary>
    Public Sub salvaMemoria(ByVal anoMes As Integer, ByVal idColaborador As Double, ByVal idEvento As Integer, ByVal idEventoMemoria As Integer,
                            ByVal valor As Double, ByRef sucesso As Boolean)
        ' The values are bound to @p0..@p4 in the order they are passed, so that order has to
        ' match the column list.
        sucesso = Gravar("INSERT INTO memoria (ano_mes, id_colaborador, id_evento, id_evento_memoria, valor_memoria) VALUES (@p0, @p1, @p2, @p3, @p4)",
                         anoMes, idColaborador, idEvento, idEventoMemoria, valor)
    End Sub

    ''' <summary>Keeps one formula line of an event and the same line with the figures filled in.</summary>
    Public Sub salvaMemoriaFormula(ByVal anoMes As Integer, ByVal idColaborador As Double, ByVal idEvento As Integer, ByVal formula As String,
                                   ByVal formulaResultado As String, ByRef sucesso As Boolean)
        sucesso = Gravar("INSERT INTO memoria_formula (ano_mes, id_colaborador, id_evento, formula, formula_resultado) VALUES (@p0, @p1, @p2, @p3, @p4)",
                         anoMes, idColaborador, idEvento, formula, formulaResultado)
    End Sub

    ''' <summary>Drops what the month recorded into the base of an event that was not paid after all.</summary>
    Public Sub limpaMemoria(ByVal anoMes As Integer, ByVal idColaborador As Double, ByVal idEvento As Integer)
        ' Deletes by id_evento_memoria, that is, the contributions recorded into this event's
        ' base, not the rows where this event contributed to another base. A failure here is not
        ' reported and does not roll back.
        classMySQL.ExecutarParametros("DELETE FROM memoria WHERE ano_mes = @p0 AND id_colaborador = @p1 AND id_evento_memoria = @p2", anoMes, idColaborador, idEvento)
    End Sub

    ''' <summary>A write inside the calculation's transaction: on failure it warns, rolls back and returns False.</summary>
    Private Function Gravar(ByVal sql As String, ByVal ParamArray valores() As Object) As Boolean
        ' Every writer in this module that reports sucesso relies on this: True only when the
        ' statement ran; otherwise the warning, the ROLLBACK and a False result.
        If classMySQL.ExecutarParametros(sql, valores) Then Return True
        MsgBox("Problemas ao processar os Eventos Internos da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")
        classMySQL.Executar("ROLLBACK", True, True, 0)
        Return False
    End Function

#End Region

#Region "Folha do mês"

    ''' <summary>
    ''' Starts the month's payroll of one person again: the lines, totals and memory of an earlier run go,
    ''' and a new folha row takes the payment date, the salary and the register's name, CPF, RG and CBO.
    ''' </summary>
    Public Sub SalvaDadosPrincipaisFolha(ByVal anoMes As Integer, ByVal idColaborador As Double, ByVal dataPagamento As String, ByVal salario As Double,
                                         ByRef sucesso As Boolean)
        ' The deletions are not checked, and folha goes last. After them nothing of the person's
        ' earlier run of the month is left in these five tables.
        For Each tabela As String In {"folha_det", "folha_total", "memoria", "memoria_formula", "folha"}
            classMySQL.ExecutarParametros("DELETE FROM " & tabela & " WHERE ano_mes = @p0 AND id_colaborador = @p1", anoMes, idColaborador)
        Next
        ' Selecting from (SELECT 1) with a LEFT JOIN always yields exactly one row, so the folha
        ' row is inserted even when the person is missing from colaborador; nome, cpf, rg and the
        ' CBO fields are then NULL.
        sucesso = Gravar("INSERT INTO folha (ano_mes, id_colaborador, nome, cpf, rg, id_cbo, descricao_cbo, dtPagto, salario_base) " &
                         "SELECT @p0, @p1, c.nome, c.cpf, c.rg, c.id_cbo, c.descricao_cbo, @p2, @p3 FROM (SELECT 1) x LEFT JOIN colaborador c ON c.id = @p1",
                         anoMes, idColaborador, dataPagamento, salario)
    End Sub

    ''' <summary>Whether the month's lines of this person were already sent in an S-1210 file (0 when there are none).</summary>
    Public Sub buscarValorArquivoS1220(ByVal anoMes As Integer, ByRef valor As Integer, ByVal idColaborador As Double)
        Dim rs As Recordset = Nothing
        valor = 0
        ' IFNULL over MAX gives 0 when the month has no lines; otherwise the result is the largest
        ' flag among the person's lines, so one line marked as sent is enough.
        If classMySQL.ConsultarParametros("SELECT IFNULL(MAX(arquivo_s1220_enviado), 0) valor FROM folha_det WHERE ano_mes = @p0 AND id_colaborador = @p1", rs, anoMes, idColaborador) Then
            valor = CInt(rs.Fields("valor").Value)
        End If
    End Sub

    ''' <summary>Removes this person's monthly report rows before the calculation writes them again.</summary>
    Public Sub limparRegistrosRelatorios(ByVal anoMes As Integer, ByVal idColaborador As Double)
        ' Only the kinds of rows this module writes are removed (rel_irrf 'Mensal',
        ' rel_encargos_inss 'Mensal' and 'Férias', rel_fgts id_tipo 1, rel_pis tipo 1), so rows of
        ' other kinds for the same month stay. Failures are not reported.
        For Each comando As String In {"DELETE FROM rel_liquidos WHERE ano_mes = @p0 AND id_colaborador = @p1",
                                       "DELETE FROM rel_irrf WHERE ano_mes = @p0 AND id_colaborador = @p1 AND tipo = 'Mensal'",
                                       "DELETE FROM rel_encargos_inss WHERE ano_mes = @p0 AND id_colaborador = @p1 AND tipo IN ('Mensal', 'Férias')",
                                       "DELETE FROM rel_fgts WHERE ano_mes = @p0 AND id_colaborador = @p1 AND id_tipo = 1",
                                       "DELETE FROM rel_pis WHERE ano_mes = @p0 AND id_colaborador = @p1 AND tipo = 1",
                                       "DELETE FROM rel_provisao_13salario WHERE ano_mes = @p0 AND id_colaborador = @p1",
                                       "DELETE FROM rel_provisao_ferias WHERE ano_mes = @p0 AND id_colaborador = @p1",
                                       "DELETE FROM rel_encargos_empresa WHERE ano_mes = @p0 AND id_colaborador = @p1"}
            classMySQL.ExecutarParametros(comando, anoMes, idColaborador)
        Next
    End Sub

    ''' <summary>The month's totals of one person; basePIS is the PIS base (frmCalculoFolha's Processar hands the hours worked).</summary>
    Public Sub addFolhaTotal(ByVal idColaborador As Double, ByVal anoMes As Integer, ByVal totalFolha As Double, ByVal valorAdiantamento As Double,
                             ByVal valorINSS As Double, ByVal valorIRPF As Double, ByVal baseIRPF As Double, ByVal baseINSS As Double, ByVal valorFGTS As Double,
                             ByVal baseFGTS As Double, ByVal valorAtrasos As Double, ByRef sucesso As Boolean, Optional ByVal basePIS As Double = 0)
        ' The arguments are bound positionally to @p0..@p11, so the order of the values must
        ' follow the column list; basePIS lands in base_pis.
        sucesso = Gravar("INSERT INTO folha_total (id_colaborador, ano_mes, total_folha, valor_adiantamento, valor_inss, valor_irpf, base_irpf, base_inss, " &
                         "valor_fgts, base_fgts, valor_atrasos, base_pis) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                         idColaborador, anoMes, totalFolha, valorAdiantamento, valorINSS, valorIRPF, baseIRPF, baseINSS, valorFGTS, baseFGTS, valorAtrasos, basePIS)
    End Sub

    Public Sub atualizarFolhaLiquidoReceber(ByVal idColaborador As Double, ByVal anoMes As Integer, ByVal liquido As Double)
        ' Goes through Gravar, so a failed update warns and rolls back, but the caller gets no
        ' result to check.
        Gravar("UPDATE folha SET valorLiquidoReceber = @p0 WHERE id_colaborador = @p1 AND ano_mes = @p2", liquido, idColaborador, anoMes)
    End Sub

    ''' <summary>Proventos less descontos of the month's lines as saved.</summary>
    Public Function buscarValorLiquido(ByVal idColaborador As Double, ByVal anoMes As Integer) As Double
        Dim rs As Recordset = Nothing
        ' Earnings add, deductions subtract and any other tipo counts 0. Example: P 2000.00, P
        ' 150.50 and D 220.33 give 1930.17. The result is rounded to cents and is 0 when the query
        ' fails.
        If classMySQL.ConsultarParametros("SELECT IFNULL(SUM(CASE tipo WHEN 'P' THEN valor WHEN 'D' THEN -valor ELSE 0 END), 0) valor FROM folha_det " &
                                          "WHERE id_colaborador = @p0 AND ano_mes = @p1", rs, idColaborador, anoMes) Then
            Return Math.Round(CDbl(rs.Fields("valor").Value), 2)
        End If
        Return 0
    End Function

#End Region

#Region "Cadastro do colaborador"

    ''' <summary>A pension is paid when the employee has beneficiaries; the percent is the sum of theirs.</summary>
    Public Sub VerificaPensao(ByVal idColaborador As Double, ByRef percentual As Double, ByRef temPensao As Boolean)
        Dim rs As Recordset = Nothing
        temPensao = False
        ' COUNT and the IFNULL'd SUM always return one row. With no beneficiaries, temPensao stays
        ' False and percentual keeps the caller's value; two beneficiaries at 15 and 10 give True
        ' and 25.
        If classMySQL.ConsultarParametros("SELECT COUNT(*) quantidade, IFNULL(SUM(percentual), 0) percentual FROM colaborador_pensao WHERE id_colaborador = @p0", rs, idColaborador) Then
            If CInt(rs.Fields("quantidade").Value) > 0 Then
                temPensao = True
                percentual = CDbl(rs.Fields("percentual").Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The health-plan amounts of the employee's register: the holder's line (parentesco 01), the
    ''' aggregates' lines (tipo 2) and the other dependants' lines.
    ''' </summary>
    Public Sub buscarValorConvenio(ByVal idColaborador As Double, ByRef titular As Double, ByRef dependente As Double, ByRef agregado As Double)
        Dim rs As Recordset = Nothing
        titular = 0 : dependente = 0 : agregado = 0
        ' A line whose parentesco is NULL matches neither LIKE nor NOT LIKE and so is left out of
        ' all three sums. A NULL tipo counts as an ordinary dependant through IFNULL(tipo, 1).
        If classMySQL.ConsultarParametros("SELECT IFNULL(SUM(CASE WHEN parentesco LIKE '01%' THEN valor END), 0) titular, " &
                                          "IFNULL(SUM(CASE WHEN parentesco NOT LIKE '01%' AND tipo = 2 THEN valor END), 0) agregado, " &
                                          "IFNULL(SUM(CASE WHEN parentesco NOT LIKE '01%' AND IFNULL(tipo, 1) <> 2 THEN valor END), 0) dependente " &
                                          "FROM colaborador_convenio WHERE id_colaborador = @p0", rs, idColaborador) Then
            titular = CDbl(rs.Fields("titular").Value)
            dependente = CDbl(rs.Fields("dependente").Value)
            agregado = CDbl(rs.Fields("agregado").Value)
        End If
    End Sub

    ''' <summary>The children who draw salário-família (depSF = 'S'); the name is only the caller's label.</summary>
    Public Function BuscaQtdeDependentes(ByVal idColaborador As Double, Optional ByVal nome As String = "") As Integer
        Dim rs As Recordset = Nothing
        If classMySQL.ConsultarParametros("SELECT COUNT(*) quantidade FROM colaborador_filho WHERE id_colaborador = @p0 AND depSF = 'S'", rs, idColaborador) Then
            Return CInt(rs.Fields("quantidade").Value)
        End If
        Return 0
    End Function

    ''' <summary>The salário-família quota per child for a base, from the newest table; 0 above its last band.</summary>
    Public Function BuscaSalarioFamilia(ByVal base As Double) As Double
        Dim rs As Recordset = Nothing
        ' Only the bands of the latest ano_mes are searched; a faixa_final of 0 leaves a band open
        ' at the top, and when two bands meet at the base the one with the lower faixa_inicial
        ' wins. Example with bands 0–1000 at 60 and 1000.01–1500 at 40: a base of 1200 gives 40,
        ' and 2000 finds no row and gives 0.
        If classMySQL.ConsultarParametros("SELECT valor FROM salario_familia WHERE ano_mes = (SELECT MAX(ano_mes) FROM salario_familia) " &
                                          "AND @p0 >= faixa_inicial AND (@p0 <= faixa_final OR faixa_final = 0) ORDER BY faixa_inicial LIMIT 1", rs, base) AndAlso Not rs.EOF Then
            Return CDbl(rs.Fields("valor").Value)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' For a vacation event paid in the month: adds it to the month's vacation total (and to the vacation INSS
    ''' total when the event is in the INSS base) and returns False, since vacation pay is taxed on its own
    ''' receipt. Any other event returns True: it counts as the month's income.
    ''' </summary>
    Public Function verifica_evento_ferias(ByVal idEvento As Integer, ByRef totalFerias As Double, ByVal valor As Double, ByRef inssFerias As Double) As Boolean
        Dim eventoFerias As Boolean
        Dim rs As Recordset = Nothing
        VerificarEventosFerias(idEvento, eventoFerias)
        If Not eventoFerias Then Return True
        totalFerias += valor
        ' The query returns a row only when the event has base_inss = 1, so only those events add
        ' to inssFerias; totalFerias always grows by the amount.
        If classMySQL.ConsultarParametros("SELECT base_inss FROM evento WHERE id = @p0 AND base_inss = 1", rs, idEvento) AndAlso Not rs.EOF Then
            inssFerias += valor
        End If
        Return False
    End Function

    ''' <summary>Whether an earning enters the PIS base: every event but the vacation ones.</summary>
    Public Function verifica_ferias_pis(ByVal idEvento As Integer) As Boolean
        Dim eventoFerias As Boolean
        VerificarEventosFerias(idEvento, eventoFerias)
        Return Not eventoFerias
    End Function

    ''' <summary>Night premium: hour value × hours × percent.</summary>
    Public Sub calculoEventoAdicionalNoturno(ByRef valor As Double, ByVal valorHora As Double, ByVal quantidade As Double, ByVal percentual As Double)
        ' The percent is given whole, so 20 means 20%: an hour value of 10, 20 hours and 20 give
        ' 10 × 20 × 20 / 100 = 40.
        valor = valorHora * quantidade * percentual / 100
    End Sub

    ''' <summary>
    ''' Night premium on its base (salary, anuênio and periculosidade): the hour value is the base over 7.3333
    ''' hours × 30 days, as for overtime, rounded to cents. Fills the hour-value and the result formula lines.
    ''' </summary>
    Public Sub calcularAdicionalNoturno(ByRef valor As Double, ByVal base As Double, ByVal quantidade As Double, ByVal percentual As Double,
                                        ByRef valorHora As Double, ByRef formula As String, ByRef formulaResultado As String,
                                        ByRef formulaHora As String, ByRef formulaHoraResultado As String)
        ' 7.3333 × 30 is about 220 hours a month. Example: a base of 2200 gives an hour value of
        ' 10.00, and 20 hours at 20% give 40.00.
        valorHora = Math.Round(base / (7.3333 * 30), 2)
        formulaHora = "       - Valor Hora : ( Base / (Hora Dia * Dias do Mês)) "
        formulaHoraResultado = "       - Valor Hora : ( " & Format(base, "Standard") & " / ( 7.3333 * 30 )) = " & Format(valorHora, "Standard")
        calculoEventoAdicionalNoturno(valor, valorHora, quantidade, percentual)
        valor = Math.Round(valor, 2)
        formula = "       - Fórmula Cálculo : ( Valor Hora * Quantidade * ( % Adicional Noturno / 100 )) "
        formulaResultado = "       - Fórmula Cálculo : (( " & Format(valorHora, "Standard") & " * " & Format(quantidade, "Standard") & " * ( " & Format(percentual, "Standard") & " / 100)) = " & Format(valor, "Standard")
    End Sub

#End Region

#Region "Empréstimos"

    ''' <summary>Marks as paid the loan instalments of the employee that fall in the month.</summary>
    Public Sub atualizarEmprestimoDetalhe(ByVal idColaborador As Double, ByVal anoMes As Integer)
        ' Every instalment of the person dated in the month is marked paid, whatever loan it
        ' belongs to. A failed update warns and issues ROLLBACK.
        If Not classMySQL.ExecutarParametros("UPDATE emprestimodetalhe SET prestacaoPago = 1 WHERE id_colaborador = @p0 AND ano_mes = @p1", idColaborador, anoMes) Then
            MsgBox("Problemas ao processar a atualização do emprestimo.", vbExclamation + vbOKOnly, "Processo cancelado")
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        End If
    End Sub

    ''' <summary>
    ''' Closes each open loan of the person that has no unpaid instalment left. It has to run after
    ''' atualizarEmprestimoDetalhe, so the month's instalment already counts as paid.
    ''' </summary>
    Public Sub verificaAcabouEmprestimo(ByVal idColaborador As Integer)
        Dim rs As Recordset = Nothing
        Dim parcelas As Recordset = Nothing
        If classMySQL.ConsultarParametros("SELECT id FROM emprestimo WHERE id_colaborador = @p0 AND finalizado = 0", rs, idColaborador) Then
            Do Until rs.EOF
                ' A loan with no instalment rows at all also has fewer than one unpaid row, so it
                ' is closed too; a failed instalment query leaves the loan open.
                If classMySQL.ConsultarParametros("SELECT id FROM emprestimodetalhe WHERE id_emprestimo = @p0 AND prestacaoPago = 0", parcelas, rs.Fields("id").Value) AndAlso parcelas.RecordCount < 1 Then
                    FinalizaEmprestimo(CInt(rs.Fields("id").Value))
                End If
                rs.MoveNext()
            Loop
        End If
    End Sub

    Private Sub FinalizaEmprestimo(ByVal idEmprestimo As Integer)
        If Not classMySQL.ExecutarParametros("UPDATE emprestimo SET finalizado = 1 WHERE id = @p0", idEmprestimo) Then
            MsgBox("Problemas ao processar a finalização do emprestimo.", vbExclamation + vbOKOnly, "Processo cancelado")
            classMySQL.Executar("ROLLBACK;", True, True, 0)
        End If
    End Sub

#End Region

#Region "Relatórios"

    ''' <summary>
    ''' Indexed from 0, so month 1 reads entry 0; BuscaMes expects a month from 1 to 12.
    ''' </summary>
    Private ReadOnly nomesMes() As String = {"Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}

    ''' <summary>The month's name for the reports: BuscaMes(3, 2025) gives "Março/2025".</summary>
    Public Function BuscaMes(ByVal mes As Integer, ByVal ano As Integer) As String
        Return nomesMes(mes - 1) & "/" & ano
    End Function

    ''' <summary>The name of a colaborador ("C") or terceiro ("T").</summary>
    Private Function NomePessoa(ByVal id As Double, ByVal tipoFuncionario As String) As String
        Dim rs As Recordset = Nothing
        ' Any tipo other than "T" reads colaborador. Appending "" turns a NULL name into an empty
        ' string, and a missing person also gives "".
        Dim tabela As String = If(tipoFuncionario = "T", "terceiro", "colaborador")
        If classMySQL.ConsultarParametros("SELECT nome FROM " & tabela & " WHERE id = @p0", rs, id) AndAlso Not rs.EOF Then Return rs.Fields("nome").Value & ""
        Return ""
    End Function

    Private Function DescricaoFuncionario(ByVal tipoFuncionario As String) As String
        Return If(tipoFuncionario = "T", "Terceiros", "Empregados")
    End Function

    ''' <summary>The net pay of the month, for the summary of net pay (rel_liquidos).</summary>
    Public Sub AddRelLiquido(ByVal idColaborador As Double, ByVal mesAno As String, ByVal mesDescricao As String, ByVal anoMes As Integer, ByVal liquido As Double,
                             Optional ByVal tipoFuncionario As String = "C")
        Gravar("INSERT INTO rel_liquidos (id_colaborador, nome, ano_mes, mes_descricao, valor, tipo_funcionario) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
               idColaborador, NomePessoa(idColaborador, tipoFuncionario), anoMes, mesDescricao, liquido, tipoFuncionario)
    End Sub

    ''' <summary>
    ''' The month's IRRF line (rel_irrf, tipo 'Mensal'): rendimentos, INSS (abatimentos), dependants, rate,
    ''' deduction, tax and the pension paid. The report picks the lines by mes_pagamento, 'MM/yyyy' of the
    ''' payment date when the caller has none.
    ''' </summary>
    Public Sub AddRelIRPF(ByVal idColaborador As Double, ByVal mesAno As String, ByVal mesPagamento As String, ByVal base As Double, ByVal abatimentos As Double,
                          ByVal numeroDependentes As Integer, ByVal valorDependentes As Double, ByVal taxa As Double, ByVal deducao As Double, ByVal valor As Double,
                          ByVal anoMes As Integer, ByVal dataPagamento As String, ByVal pensao As Double,
                          Optional ByVal tipoFuncionario As String = "C", Optional ByVal nome As String = Nothing)
        ' dataPagamento is read as yyyy-MM-dd: "2025-03-05" gives mes_pagamento "03/2025".
        If mesPagamento = "" Then mesPagamento = Mid(dataPagamento, 6, 2) & "/" & Mid(dataPagamento, 1, 4)
        ' Only Nothing triggers the lookup; an empty name passed in is saved as it is.
        If nome Is Nothing Then nome = NomePessoa(idColaborador, tipoFuncionario)
        ' id_registro is always 0 and tipo always 'Mensal', which is the kind of row
        ' limparRegistrosRelatorios removes before a new run.
        Gravar("INSERT INTO rel_irrf (id_colaborador, id_registro, nome, mes_referencia, mes_pagamento, data_pagamento, base_calculo, abatimentos, numero_dependentes, " &
               "dependentes, taxa, deducao, valor, pensao, tipo, tipo_funcionario, tipo_funcionario_descricao, ano_mes) " &
               "VALUES (@p0, 0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, 'Mensal', @p13, @p14, @p15)",
               idColaborador, nome, mesAno, mesPagamento, dataPagamento, base, abatimentos, numeroDependentes, valorDependentes, taxa, deducao, valor, pensao,
               tipoFuncionario, DescricaoFuncionario(tipoFuncionario), anoMes)
    End Sub

    ''' <summary>The month's INSS charge (rel_encargos_inss, tipo 'Mensal'): capped and full base, rate, band, amount and what exceeds the ceiling.</summary>
    Public Sub AddRelEncargosINSS(ByVal idColaborador As Double, ByVal mesAno As String, ByVal baseINSS As Double, ByVal baseTotal As Double, ByVal salarioFamilia As Double,
                                  ByVal outros As Double, ByVal percentual As Double, ByVal valor As Double, ByVal idFaixa As Integer, ByVal anoMes As Integer,
                                  ByVal excedente As Double, Optional ByVal tipoFuncionario As String = "C")
        AddEncargosINSS("Mensal", idColaborador, baseINSS, baseTotal, salarioFamilia, outros, percentual, valor, idFaixa, anoMes, excedente, tipoFuncionario)
    End Sub

    ''' <summary>The INSS already paid on the vacation pay of the month (tipo 'Férias'), beside the monthly line.</summary>
    Public Sub AddRelEncargosINSS_Ferias(ByVal idColaborador As Double, ByVal mesAno As String, ByVal valorFerias As Double, ByVal teto As Double, ByVal salarioFamilia As Double,
                                         ByVal outros As Double, ByVal percentual As Double, ByVal valor As Double, ByVal idFaixa As Integer, ByVal anoMes As Integer)
        ' For this vacation line the ceiling goes into base_total, the excess is always 0 and the
        ' person is always treated as a colaborador.
        AddEncargosINSS("Férias", idColaborador, valorFerias, teto, salarioFamilia, outros, percentual, valor, idFaixa, anoMes, 0, "C")
    End Sub

    Private Sub AddEncargosINSS(ByVal tipo As String, ByVal idColaborador As Double, ByVal baseINSS As Double, ByVal baseTotal As Double,
                                ByVal salarioFamilia As Double, ByVal outros As Double, ByVal percentual As Double, ByVal valor As Double, ByVal idFaixa As Integer,
                                ByVal anoMes As Integer, ByVal excedente As Double, ByVal tipoFuncionario As String)
        Gravar("INSERT INTO rel_encargos_inss (id_colaborador, nome, base_calculo, base_total, salario_familia, outros, taxa, valor, id_faixa, " &
               "ano_mes, excedente, tipo, tipo_funcionario, tipo_funcionario_descricao) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)",
               idColaborador, NomePessoa(idColaborador, tipoFuncionario), baseINSS, baseTotal, salarioFamilia, outros, percentual, valor, idFaixa,
               anoMes, excedente, tipo, tipoFuncionario, DescricaoFuncionario(tipoFuncionario))
    End Sub

    ''' <summary>The month's FGTS deposit (rel_fgts, id_tipo 1 'Mensal').</summary>
    Public Sub AddRelFGTS(ByVal percentual As Double, ByVal base As Double, ByVal valor As Double, ByVal idColaborador As Double, ByVal anoMes As Integer,
                          ByVal mesAno As String, ByRef sucesso As Boolean)
        ' The name always comes from colaborador; the row is the id_tipo 1 kind that
        ' limparRegistrosRelatorios clears.
        sucesso = Gravar("INSERT INTO rel_fgts (id_colaborador, id_tipo, nome, fgts_base, taxa, ano_mes_formatado, fgts_valor, tipo, ano_mes) " &
                         "VALUES (@p0, 1, @p1, @p2, @p3, @p4, @p5, 'Mensal', @p6)",
                         idColaborador, NomePessoa(idColaborador, "C"), base, percentual, mesAno, valor, anoMes)
    End Sub

    ''' <summary>The month's PIS base and the 1% on it (rel_pis, tipo 1).</summary>
    Public Sub AddRelPIS(ByVal idColaborador As Double, ByVal mesAno As String, ByVal anoMes As Integer, ByVal base As Double)
        ' PIS is 1% of the base, both rounded to cents: a base of 2345.678 is saved as 2345.68
        ' with PIS 23.46.
        Gravar("INSERT INTO rel_pis (id_colaborador, ano_mes, tipo, nome, mes_ano_formatado, base, pis, tipo_funcionario, tipo_descricao) " &
               "VALUES (@p0, @p1, 1, @p2, @p3, @p4, @p5, 'C', 'Mensal')",
               idColaborador, anoMes, NomePessoa(idColaborador, "C"), mesAno, Math.Round(base, 2), Math.Round(base / 100, 2))
    End Sub

    ''' <summary>
    ''' The month's share of the 13th salary: avos are the months of the year worked up to this one (the
    ''' admission month counts when the admission is up to the 15th); the provision is a twelfth of the
    ''' salary a counted month, with its INSS (the band's rate) and FGTS.
    ''' </summary>
    Public Sub prepararProvissao13Salario(ByVal idColaborador As Double, ByVal mes As Integer, ByVal ano As Integer, ByVal dataAdmissao As Date,
                                          ByVal anoMes As Integer, ByVal salario As Double)
        ' Without an admission in this year every month up to this one counts, so July gives 7
        ' avos.
        Dim avos As Integer = mes
        ' Admission in the same year counts from its month, plus that month only when the day is
        ' 15 or earlier. Admission on 2025-03-10 gives 7 − 3 + 1 = 5 avos in July 2025; on
        ' 2025-03-20 it gives 4.
        If dataAdmissao.Year = ano Then avos = mes - dataAdmissao.Month + If(dataAdmissao.Day <= 15, 1, 0)
        ' Admission in a later year, or later in the same year, gives 0. So does admission after
        ' the 15th of the current month, since 3 − 3 + 0 = 0.
        If dataAdmissao.Year > ano OrElse avos < 0 Then avos = 0
        ' The month's provision is a fixed twelfth of the salary whenever at least one avo counts.
        Dim provisao As Double = If(avos > 0, Math.Round(salario / 12, 2), 0)
        Dim percentual As Double, faixa As Integer
        modInss.BuscaFaixaINSS(salario, anoMes, percentual, faixa)
        ' Example: salary 3000 and 5 avos give provisao_mes 250.00, provisao_acumulada 1250.00,
        ' FGTS 20.00 (8%), and INSS 22.50 if the band's rate is 9%.
        Gravar("INSERT INTO rel_provisao_13salario (id_colaborador, nome, ano_mes, mes_ano_formatado, mes, ano, avos, salario, provisao_mes, provisao_acumulada, inss, fgts) " &
               "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
               idColaborador, NomePessoa(idColaborador, "C"), anoMes, Format(mes, "00") & "/" & ano, mes, ano, avos, salario, provisao,
               Math.Round(salario * avos / 12, 2), Math.Round(provisao * percentual / 100, 2), Math.Round(provisao * 8 / 100, 2))
    End Sub

    ''' <summary>
    ''' The month's vacation provision (rel_provisao_ferias), carried on from the person's previous month: a
    ''' twelfth of the salary and of the month's variable pay, its third, and the INSS (the band's rate), FGTS
    ''' (8%) and PIS (1%) on both. contadorAdicional counts the months provided for, vc the full periods.
    ''' </summary>
    Public Sub prepararProvissaoFerias(ByVal idColaborador As Double, ByVal mesAno As String, ByVal salario As Double, ByVal baseFerias As Double,
                                       ByVal mes As Integer, ByVal ano As Integer, ByVal dataAdmissao As Date, ByVal anoMes As Integer)
        Dim rs As Recordset = Nothing
        ' Suffixes of the anterior_/provisionar_/acumulada_ column groups, matched by position
        ' with the five provisionar values below; the third of the provision goes in the "13"
        ' group.
        Dim campos() As String = {"provissao", "13", "inss", "fgts", "pis"}
        Dim anterior(4) As Double
        Dim contador As Integer = 0, vc As Integer = 0
        Dim somaAdicional As Double = 0
        ' The previous row is the latest one before this month, so recalculating a month never
        ' reads its own old row. With no earlier row, every accumulated value and counter starts
        ' at 0.
        If classMySQL.ConsultarParametros("SELECT * FROM rel_provisao_ferias WHERE id_colaborador = @p0 AND ano_mes < @p1 ORDER BY ano_mes DESC LIMIT 1", rs, idColaborador, anoMes) AndAlso Not rs.EOF Then
            For i As Integer = 0 To 4
                anterior(i) = CDbl(rs.Fields("acumulada_" & campos(i)).Value)
            Next
            contador = CInt(rs.Fields("contadorAdicional").Value)
            vc = CInt(rs.Fields("vc").Value)
            somaAdicional = CDbl(rs.Fields("somaAdicional").Value)
        End If
        ' Example: a previous contadorAdicional of 11 becomes 12, and since 12 Mod 12 = 0, vc goes
        ' from 0 to 1; the next full period completes at 24.
        contador += 1
        If contador Mod 12 = 0 Then vc += 1
        Dim percentual As Double, faixa As Integer
        modInss.BuscaFaixaINSS(salario + baseFerias, anoMes, percentual, faixa)
        ' Example: salary 3000 plus variable pay 600 give a provision of 300.00 and a third of
        ' 100.00. On the 400.00 that follows, INSS at a 9% band is 36.00, FGTS 32.00 and PIS 4.00.
        Dim provisao As Double = Math.Round((salario + baseFerias) / 12, 2)
        Dim terco As Double = Math.Round(provisao / 3, 2)
        Dim provisionar() As Double = {provisao, terco, Math.Round((provisao + terco) * percentual / 100, 2),
                                       Math.Round((provisao + terco) * 8 / 100, 2), Math.Round((provisao + terco) / 100, 2)}
        ' Nine fixed columns plus three per suffix make 24 columns. somaAdicional carries the
        ' running total of the variable pay.
        Dim colunas As New List(Of String)({"id_colaborador", "nome", "mes_ano_formatado", "mes", "ano", "ano_mes", "vc", "contadorAdicional", "somaAdicional"})
        Dim valores As New List(Of Object)({idColaborador, NomePessoa(idColaborador, "C"), mesAno, mes, ano, anoMes, vc, contador, somaAdicional + baseFerias})
        For i As Integer = 0 To 4
            colunas.AddRange({"anterior_" & campos(i), "provisionar_" & campos(i), "acumulada_" & campos(i)})
            valores.AddRange({anterior(i), provisionar(i), anterior(i) + provisionar(i)})
        Next
        ' The placeholders @p0..@p23 are generated in the same order the values were added, so
        ' columns and values stay paired.
        Gravar("INSERT INTO rel_provisao_ferias (" & String.Join(", ", colunas) & ") VALUES (" &
               String.Join(", ", Enumerable.Range(0, valores.Count).Select(Function(i) "@p" & i)) & ")", valores.ToArray())
    End Sub

    ''' <summary>The company's charges of the month on the person: FGTS base and deposit, and the salário-família it advances.</summary>
    Public Sub prepararEncargosEmpresa(ByVal idColaborador As Double, ByVal mesAno As String, ByVal baseFGTS As Double, ByVal salarioFamilia As Double,
                                       ByVal valorFGTS As Double, ByVal anoMes As Integer)
        Gravar("INSERT INTO rel_encargos_empresa (id_colaborador, ano_mes, mes_ano_formatado, base_fgts, valor_fgts, salario_familia) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
               idColaborador, anoMes, mesAno, baseFGTS, valorFGTS, salarioFamilia)
    End Sub

    ''' <summary>Totals every event of the month's payroll, for the summary report (rel_resumo).</summary>
    Public Sub prepararResumo(ByVal mesAno As String, ByVal anoMes As Integer)
        ' The whole month's summary is rebuilt for every person at once, so it should run after
        ' the month's lines are final. Neither statement is checked.
        classMySQL.ExecutarParametros("DELETE FROM rel_resumo WHERE ano_mes = @p0", anoMes)
        ' Earnings and deductions of an event are summed together because the grouping is only by
        ' event. MIN picks one description when lines of the same event differ.
        classMySQL.ExecutarParametros("INSERT INTO rel_resumo (id_evento, descricao, quantidade, valor, ano_mes, mes_ano_formatado) " &
                                      "SELECT id_evento, MIN(descricao), SUM(quantidade), SUM(valor), ano_mes, @p1 FROM folha_det WHERE ano_mes = @p0 GROUP BY id_evento, ano_mes",
                                      anoMes, mesAno)
    End Sub

#End Region

#Region "Recibos"

    ''' <summary>The open period as the month boxes hold it (MMyyyy), or the current month when none is open.</summary>
    Public Function MesAnoAberto() As String
        Dim rs As Recordset = Nothing
        ' The earliest period not marked closed wins, with mes and ano joined as stored. When no
        ' period is open the current month is used.
        If classMySQL.Consultar("SELECT mes, ano FROM fechamento_competencia WHERE IFNULL(fechado, 0) = 0 ORDER BY ano, mes", rs) AndAlso Not rs.EOF Then
            Return rs.Fields("mes").Value & rs.Fields("ano").Value
        End If
        Return Format(Date.Now, "MMyyyy")
    End Function

    ''' <summary>Fills a list with the rows of a query: the first column is the item, the others its sub-items, in order.</summary>
    Public Sub PreencherLista(ByVal lista As ListView, ByVal sql As String)
        Dim rs As Recordset = Nothing
        ' The list is cleared before the query, so a failed query leaves it empty.
        lista.Items.Clear()
        If Not classMySQL.Consultar(sql, rs) Then Exit Sub
        ' Each row becomes one item with every further column as a sub-item in query order; NULL
        ' values show as empty text.
        For Each linha As DataRow In rs.Table.Rows
            Dim item As ListViewItem = lista.Items.Add(linha(0).ToString())
            For i As Integer = 1 To rs.Table.Columns.Count - 1
                item.SubItems.Add(linha(i).ToString())
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows in the print preview the pay receipts of the month (mesAno as MMyyyy) of the checked people of
    ''' the list that have a payroll in it, one page a person, from the folha_det lines the calculation saved.
    ''' </summary>
    Public Sub ImprimirRecibos(ByVal dialogo As PrintPreviewDialog, ByVal lista As ListView, ByVal mesAno As String)
        ' mesAno "032025" becomes anoMes 202503, the key the folha tables use.
        Dim anoMes As Integer = CInt(Mid(mesAno, 3, 4) & Mid(mesAno, 1, 2))
        Dim ids As New List(Of Double)
        Dim rs As Recordset = Nothing
        For Each item As ListViewItem In lista.CheckedItems
            ' SubItems(0) is the item's own text, so the list's first column must hold the
            ' person's id. Checked people without a folha row for the month are skipped.
            If classMySQL.ConsultarParametros("SELECT id FROM folha WHERE id_colaborador = @p0 AND ano_mes = @p1", rs, CDbl(item.SubItems(0).Text), anoMes) AndAlso Not rs.EOF Then
                ids.Add(CDbl(item.SubItems(0).Text))
            End If
        Next
        ' When none of the checked people has a payroll in the month, nothing is previewed.
        If ids.Count = 0 Then
            MsgBox("Não existe informações para impressão.", MsgBoxStyle.Information, "Folha.Net")
            Exit Sub
        End If

        Dim pagina As Integer = 0
        ' The page counter is shared by both handlers. Resetting it on BeginPrint lets the preview
        ' render again, or print from the preview, starting from the first person.
        Dim inicio As Printing.PrintEventHandler = Sub(s, e) pagina = 0
        Dim imprime As Printing.PrintPageEventHandler =
            Sub(s, e)
                DesenharRecibo(e.Graphics, e.MarginBounds, ids(pagina), anoMes, Mid(mesAno, 1, 2) & "/" & Mid(mesAno, 3, 4))
                pagina += 1
                ' Each page draws the next person's receipt; the pages stop after the last id
                ' collected.
                e.HasMorePages = pagina < ids.Count
            End Sub
        ' The handlers are attached to the dialog's own document only for this call.
        AddHandler dialogo.Document.BeginPrint, inicio
        AddHandler dialogo.Document.PrintPage, imprime
        Try
            dialogo.ShowDialog()
        Finally
            ' Removing them in Finally keeps later calls on the same dialog from stacking handlers
            ' and drawing pages twice.
            RemoveHandler dialogo.Document.BeginPrint, inicio
            RemoveHandler dialogo.Document.PrintPage, imprime
        End Try
    End Sub

    ''' <summary>One receipt: company, person and month, the lines, the totals, the net and the month's bases.</summary>
    Public Sub DesenharRecibo(ByVal g As Graphics, ByVal area As Rectangle, ByVal idColaborador As Double, ByVal anoMes As Integer, ByVal mesAno As String)
        Dim rs As Recordset = Nothing
        Dim fonte As New Font("Arial", 9), negrito As New Font("Arial", 10, FontStyle.Bold)
        Dim y As Single = area.Top
        ' X positions of the code, description, reference, earnings and deduction columns,
        ' measured from the left margin.
        Dim colunas() As Single = {area.Left, area.Left + 60, area.Left + 320, area.Left + 400, area.Left + 520}
        ' Draws at the current y, which the lambda captures, so each y += below moves every
        ' following line down.
        Dim escrever = Sub(texto As String, x As Single, f As Font) g.DrawString(texto, f, Brushes.Black, x, y)
        Dim proventos As Double = 0, descontos As Double = 0

        ' The first company row by id heads the receipt; without one, the line stays blank but its
        ' space is still kept.
        If classMySQL.Consultar("SELECT razao_social FROM empresa ORDER BY id LIMIT 1", rs) AndAlso Not rs.EOF Then escrever(rs.Fields("razao_social").Value & "", area.Left, negrito)
        y += 18
        escrever("RECIBO DE PAGAMENTO DE SALÁRIO - " & mesAno, area.Left, negrito)
        y += 22
        If classMySQL.ConsultarParametros("SELECT nome, cpf, dtPagto FROM folha WHERE id_colaborador = @p0 AND ano_mes = @p1", rs, idColaborador, anoMes) AndAlso Not rs.EOF Then
            escrever(Format(idColaborador, "00000") & " - " & rs.Fields("nome").Value & "   CPF: " & rs.Fields("cpf").Value & "   Pagamento: " & Format(rs.Fields("dtPagto").Value, "dd/MM/yyyy"), area.Left, fonte)
        End If
        y += 24
        Dim titulos() As String = {"Código", "Descrição", "Referência", "Vencimentos", "Descontos"}
        For i As Integer = 0 To titulos.Length - 1
            escrever(titulos(i), colunas(i), negrito)
        Next
        y += 18
        ' Sorting by tipo descending puts the 'P' lines before the 'D' lines. The totals below are
        ' summed from exactly the lines drawn.
        If classMySQL.ConsultarParametros("SELECT id_evento, descricao, quantidade, valor, tipo FROM folha_det WHERE id_colaborador = @p0 AND ano_mes = @p1 AND tipo IN ('P', 'D') ORDER BY tipo DESC, id_evento", rs, idColaborador, anoMes) Then
            Do Until rs.EOF
                escrever(Format(rs.Fields("id_evento").Value, "00000"), colunas(0), fonte)
                escrever(rs.Fields("descricao").Value & "", colunas(1), fonte)
                escrever(Format(rs.Fields("quantidade").Value, "Standard"), colunas(2), fonte)
                ' Earnings go to the fourth column and deductions to the fifth. Example: 3000.00
                ' earned and 420.50 deducted print a net of 2579.50.
                If rs.Fields("tipo").Value = "P" Then
                    escrever(Format(rs.Fields("valor").Value, "Standard"), colunas(3), fonte)
                    proventos += rs.Fields("valor").Value
                Else
                    escrever(Format(rs.Fields("valor").Value, "Standard"), colunas(4), fonte)
                    descontos += rs.Fields("valor").Value
                End If
                y += 16
                rs.MoveNext()
            Loop
        End If
        y += 10
        escrever("Totais", colunas(1), negrito)
        escrever(Format(proventos, "Standard"), colunas(3), negrito)
        escrever(Format(descontos, "Standard"), colunas(4), negrito)
        y += 18
        escrever("Líquido a receber", colunas(1), negrito)
        escrever(Format(proventos - descontos, "Standard"), colunas(4), negrito)
        y += 24
        ' The bases come from the folha_total row addFolhaTotal wrote; without that row the line
        ' is skipped but its space stays.
        If classMySQL.ConsultarParametros("SELECT base_inss, base_fgts, valor_fgts, base_irpf FROM folha_total WHERE id_colaborador = @p0 AND ano_mes = @p1", rs, idColaborador, anoMes) AndAlso Not rs.EOF Then
            escrever("Base INSS: " & Format(rs.Fields("base_inss").Value, "Standard") & "   Base FGTS: " & Format(rs.Fields("base_fgts").Value, "Standard") &
                     "   FGTS do mês: " & Format(rs.Fields("valor_fgts").Value, "Standard") & "   Base IRRF: " & Format(rs.Fields("base_irpf").Value, "Standard"), area.Left, fonte)
        End If
        y += 40
        escrever("Declaro ter recebido a importância líquida discriminada neste recibo.  ____/____/______   ______________________________", area.Left, fonte)
    End Sub

#End Region

End Module
