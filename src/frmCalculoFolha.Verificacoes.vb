' Contains the helper routines that the payroll calculation form runs alongside its main
' calculation. Most of them run one query through classMySQL and hand back a single value via
' ByRef parameters or the return value, with a safe default when no row is found. These include
' the newest INSS ceiling, minimum wage and PPR bracket, the last vacation record, open absences,
' advance flags and 13th-salary additional amounts. salvarColaboradorVeiculos writes the computed
' monthly and hourly cost of one employee into the separate vehicles database. The remaining
' members check the form's required fields and limit three text boxes to integer input.
Imports Modulos

Partial Public Class frmCalculoFolha
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the employee's full monthly cost and spreads it over the hours worked to get hourly
    ''' salary, charges, benefits and total cost. It then replaces this month's 'Folha' row in the
    ''' vehicles database's colaborador_salario table. horasTrabalhadas divides every hourly figure.
    ''' </summary>
    Private Sub salvarColaboradorVeiculos(ano_mes As Integer, id_colaborador As Integer, salarioBaseMes As Double, fgtsMes As Double, inssMes As Double, horasTrabalhadas As Double, valorVantagensMes As Double, valorPisMes As Double, convenioMedicoMes As Double, convenioOdontoMes As Double, seguroVidaMes As Double, valeAlimentacaoMes As Double, feriasMes As Double, tercoFeriasMes As Double)
        Dim rsDecimoTerceiro As New ADODB.Recordset
        Dim strSqlDecimoTerceiro As String
        Dim remuneracaoHora As Double
        Dim strSQL As String
        Dim custoMesVantagem As Double
        Dim salarioMes1 As Double
        Dim valorDecimoTerceiroMes As Double = 0

        ' The vacation and 13th-salary fallbacks below are based on the salary-plus-advantages
        ' amount.
        custoMesVantagem = valorVantagensMes

        strSqlDecimoTerceiro = "Select * FROM `decimoterceiro` WHERE `ano_mes` = " & ano_mes & " AND `id_colaborador` = " & id_colaborador
        ' If the query itself fails, valorDecimoTerceiroMes stays 0. A stored 13th-salary record
        ' for the month takes precedence. Otherwise one twelfth of the monthly amount is accrued,
        ' e.g. 2400 / 12 = 200.
        If classMySQL.Consultar(strSqlDecimoTerceiro, rsDecimoTerceiro, True, True) Then
            If rsDecimoTerceiro.RecordCount > 0 Then
                valorDecimoTerceiroMes = CDbl(rsDecimoTerceiro.Fields("valorSalarioReceber").Value)
            Else
                valorDecimoTerceiroMes = custoMesVantagem / 12
            End If
            rsDecimoTerceiro.Close()
        End If

        ' Only rows imported as 'Folha' for this month and employee are deleted, so running the
        ' process again replaces its own row without touching rows from other sources.
        strSQL = "DELETE FROM `" & classPrincipal.strBD_Veiculos & "`.`colaborador_salario` WHERE `importado` = 'Folha' AND `ano_mes` = " & ano_mes & " AND `id_colaborador` = " & id_colaborador
        classMySQL.Executar(strSQL, True, True, 0)

        ' With no vacation paid this month, a monthly accrual is used instead. For example, 2400
        ' gives 200 for vacation and 66.67 for the one-third bonus.
        If feriasMes = 0 Then
            feriasMes = custoMesVantagem / 12
            tercoFeriasMes = feriasMes / 3
        End If

        ' Example: 2400 + 200 + 66.67 + 200 = 2866.67, and at 220 hours remuneracaoHora is about
        ' 13.03. custo equals remuneracaoHora + encargosHora + beneficiosHora because it sums the
        ' same terms over the same hours.
        salarioMes1 = custoMesVantagem + feriasMes + tercoFeriasMes + valorDecimoTerceiroMes
        remuneracaoHora = salarioMes1 / horasTrabalhadas
        Dim encargosHora As Double = (inssMes + fgtsMes + valorPisMes) / horasTrabalhadas
        Dim beneficiosHora As Double = (convenioMedicoMes + convenioOdontoMes + seguroVidaMes + valeAlimentacaoMes) / horasTrabalhadas
        Dim custo As Double = (salarioMes1 + inssMes + fgtsMes + valorPisMes + convenioMedicoMes + convenioOdontoMes + seguroVidaMes + valeAlimentacaoMes) / horasTrabalhadas

        strSQL = "INSERT INTO `" & classPrincipal.strBD_Veiculos & "`.`colaborador_salario` SET "
        strSQL = strSQL & "`ano_mes`=" & ano_mes & ","
        strSQL = strSQL & "`id_colaborador`=" & id_colaborador & ","
        ' CStr follows the current culture, so a comma decimal separator is turned into the dot
        ' MySQL expects, e.g. "2400,5" becomes 2400.5.
        strSQL = strSQL & "`salario_vantagens`=" & Replace(CStr(custoMesVantagem), ",", ".") & ","
        strSQL = strSQL & "`ferias`=" & Replace(CStr(feriasMes), ",", ".") & ","
        strSQL = strSQL & "`um_terco`=" & Replace(CStr(tercoFeriasMes), ",", ".") & ","
        strSQL = strSQL & "`inss`=" & Replace(CStr(inssMes), ",", ".") & ","
        strSQL = strSQL & "`fgts`=" & Replace(CStr(fgtsMes), ",", ".") & ","
        strSQL = strSQL & "`pis`=" & Replace(CStr(valorPisMes), ",", ".") & ","
        strSQL = strSQL & "`conv_medico`=" & Replace(CStr(convenioMedicoMes), ",", ".") & ","
        strSQL = strSQL & "`conv_odonto`=" & Replace(CStr(convenioOdontoMes), ",", ".") & ","
        strSQL = strSQL & "`seguro_vida`=" & Replace(CStr(seguroVidaMes), ",", ".") & ","
        strSQL = strSQL & "`vale_alimentacao`=" & Replace(CStr(valeAlimentacaoMes), ",", ".") & ","
        strSQL = strSQL & "`horas_mes`=" & Replace(CStr(horasTrabalhadas), ",", ".") & ","
        strSQL = strSQL & "`remuneracao_hora`=" & Replace(CStr(remuneracaoHora), ",", ".") & ","
        strSQL = strSQL & "`decimo_terceiro`=" & Replace(CStr(valorDecimoTerceiroMes), ",", ".") & ","
        strSQL = strSQL & "`encargos_hora`=" & Replace(CStr(encargosHora), ",", ".") & ","
        strSQL = strSQL & "`beneficios_hora`=" & Replace(CStr(beneficiosHora), ",", ".") & ","
        strSQL = strSQL & "`custo_hora`=" & Replace(CStr(custo), ",", ".") & ","
        strSQL = strSQL & "`importado`='Folha' "
        ' On a failed insert the user is warned and a ROLLBACK is sent through the same connection
        ' before leaving.
        If Not classMySQL.Executar(strSQL, True, True, 0) Then
            MsgBox("Problemas ao processar as informações na base dos veículos.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Sets auxilioDoenca to True when at least one absence for the employee has motive 4 and is
    ''' not closed. It is reset to False first, so a failed query also reports False.
    ''' </summary>
    Private Sub VerificarColaboradorINSS(idColaborador As Integer, ByRef auxilioDoenca As Boolean)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT * FROM `afastamento` WHERE `id_motivo` = 4 AND `encerrar` = 0 AND `id_colaborador`  = " & idColaborador
        auxilioDoenca = False
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                auxilioDoenca = True
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the next absence id as the highest existing id plus one, e.g. 57 gives 58. An empty
    ''' table makes MAX return NULL, which yields 1. If the query fails, codigoAtestado keeps
    ''' whatever value the caller passed in.
    ''' </summary>
    Private Sub BuscarCodigo(ByRef codigoAtestado As Integer)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT MAX(id) codigo FROM afastamento "
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("codigo").Value) Then
                    codigoAtestado = CInt(rs.Fields("codigo").Value + 1)
                Else
                    codigoAtestado = 1
                End If
            Else
                codigoAtestado = 1
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' The flag starts as True. Only an existing row whose adiantamento column is exactly "N" turns
    ''' it off. A missing row, a NULL value or a failed query all leave the advance assumed.
    ''' </summary>
    Private Sub verificaSeTemAdiantamento(id_colaborador As Double, anoMes As Integer, ByRef temAdiantamento As Boolean)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT * FROM `diastrabalhado` WHERE `id_colaborador` =  " & id_colaborador & " AND `ano_mes` = " & anoMes
        temAdiantamento = True
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("adiantamento").Value) Then
                    If rs.Fields("adiantamento").Value = "N" Then
                        temAdiantamento = False
                    End If
                End If
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the INSS base of the employee's newest vacation record and the value of event 814 in
    ''' that record's detail lines. Both start at 0.
    ''' </summary>
    Private Sub buscaBaseINSS_Ferias(id_colaborador As Integer, ByRef baseFerias As Double, ByRef valorFeriasINSS As Double)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset
        Dim codigo As Integer

        'Vou pegar o último registro desse colaborador
        strSQL = "SELECT * FROM `ferias` WHERE `id_colaborador`=" & id_colaborador & " ORDER BY `id` DESC"
        baseFerias = 0
        valorFeriasINSS = 0
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' Because rows come in descending id order, the first row is the latest vacation
                ' and codigo identifies it for the detail lookup below.
                codigo = CInt(rs.Fields("id").Value)
                baseFerias = CDbl(rs.Fields("base_calculo_inss").Value)
            End If
            rs.Close()
        End If

        ' The detail query runs only when a positive base was found, so codigo is always set from
        ' a real record when it is used.
        If baseFerias > 0 Then
            strSQL = "SELECT * FROM `ferias_det` WHERE `id_ferias`=" & codigo & " AND `id_evento` = 814"
            If classMySQL.Consultar(strSQL, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    valorFeriasINSS = CDbl(rs.Fields("valor").Value)
                End If
                rs.Close()
            End If
        End If
    End Sub

    Private Sub buscaTetoINSS(ByRef valorTeto As Double)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        ' Rows are ordered newest table first and, within it, highest detail id first. The first
        ' row's faixa_final is therefore taken as the contribution ceiling, rounded to 2 decimals.
        strSQL = "SELECT `a`.*, `b`.* FROM `inss` `a` "
        strSQL = strSQL & " INNER JOIN `inss_detalhe` `b` ON (`a`.`id` = `b`.`id_inss`) "
        strSQL = strSQL & " ORDER BY `a`.`id` DESC, `b`.`id` DESC"
        valorTeto = 0
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                valorTeto = CDbl(rs.Fields("faixa_final").Value)
                valorTeto = Math.Round(valorTeto, 2)
            End If
            rs.Close()
        End If
    End Sub

    Private Sub BuscaSalarioMinimo(ByRef valorMinimo As Double)
        Dim rs As New ADODB.Recordset
        Dim strSQL As String

        ' Takes the value from the row with the largest ano_mes, i.e. the most recent minimum
        ' wage, or 0 when the table is empty.
        strSQL = "SELECT * FROM `salario_minimo` ORDER BY `ano_mes` DESC"
        valorMinimo = 0
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                valorMinimo = CDbl(rs.Fields("valor").Value)
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the amount of one event on this employee's payroll line for the month. Any dot is
    ''' stripped from the text and a comma becomes the decimal point, e.g. "1234,56" is written as
    ''' 1234.56.
    ''' </summary>
    Private Sub updateArredondamento(id_evento As Double, valor As Double, id_colaborador As Double, ano_mes As Double)
        Dim strSQL As String

        strSQL = "UPDATE `folha_det` SET "
        strSQL = strSQL & "`valor`=" & Replace(Replace(CStr(valor), ".", ""), ",", ".") & " "
        strSQL = strSQL & "WHERE `id_evento` = " & id_evento & " AND `ano_mes` =" & ano_mes & " AND `id_colaborador` = " & id_colaborador
        If Not classMySQL.Executar(strSQL, True, True, 0) Then
            MsgBox("Problemas ao processar arrendondamento da folha.", MsgBoxStyle.Exclamation, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reads the payroll-loan event amount from the advance payroll of the given month into
    ''' valorArredondamentoAnterior, or 0 when absent.
    ''' </summary>
    Private Sub buscaremprestimoFolhaAnterior(ByRef valorArredondamentoAnterior As Double, id_colaborador As Integer, ano_mes As Double)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT * FROM `folha_adiantamento_det` "
        strSQL = strSQL & " WHERE `id_colaborador` =" & id_colaborador & " AND `ano_mes` = " & ano_mes & " AND `id_evento` = " & modEventos.EMPRESTIMO_FOLHA
        valorArredondamentoAnterior = 0
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                valorArredondamentoAnterior = CDbl(rs.Fields("valor").Value)
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sums this month's payroll amounts of events flagged base_adicional_ferias, skipping NULL
    ''' values. The two base-salary events are excluded, so only the additional earnings remain.
    ''' </summary>
    Private Sub BuscarAdicional13Salario(id_colaborador As Double, ByRef valorAdicional As Double, ano_mes As Integer)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT `a`.`valor`, `a`.`id_evento`, `b`.`descricao` FROM `folha_det` `a` "
        strSQL = strSQL & " INNER JOIN `evento` `b` ON (`a`.`id_evento` = `b`.`id`) "
        strSQL = strSQL & " WHERE `a`.`id_colaborador` = " & id_colaborador
        strSQL = strSQL & " AND `a`.`ano_mes` =  " & ano_mes & " AND `b`.`base_adicional_ferias` = 1 "
        valorAdicional = 0
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                While rs.EOF = False
                    If Not IsDBNull(rs.Fields("valor").Value) Then
                        ' For example, base salary 2000, overtime 300 and night bonus 100 give
                        ' valorAdicional = 400.
                        If rs.Fields("id_evento").Value <> modEventos.SALARIO_BASE And rs.Fields("id_evento").Value <> modEventos.SALARIO_MENSALISTA_AFASTADO_PAGO Then
                            valorAdicional = valorAdicional + rs.Fields("valor").Value
                        End If
                    End If
                    rs.MoveNext()
                End While
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the PPR income tax bracket from the newest ppr row. It returns that bracket's rate
    ''' and stores the matching deduction in valorDeducao_ppr. With no row, it returns 0 and leaves
    ''' valorDeducao_ppr unchanged.
    ''' </summary>
    Private Function BuscaIRPF_PPR(ByRef base_irpf_ppr As Double) As Double
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT * FROM `ppr` ORDER BY `id` DESC"
        BuscaIRPF_PPR = 0
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' Upper limits are inclusive. A base exactly equal to valor1 uses bracket 1, and
                ' anything above valor4 falls into bracket 5.
                If base_irpf_ppr <= rs.Fields("valor1").Value Then
                    BuscaIRPF_PPR = CDbl(rs.Fields("aliquota1").Value)
                    valorDeducao_ppr = CDbl(rs.Fields("deduzir1").Value)
                ElseIf base_irpf_ppr > rs.Fields("valor1").Value And base_irpf_ppr <= rs.Fields("valor2").Value Then
                    BuscaIRPF_PPR = CDbl(rs.Fields("aliquota2").Value)
                    valorDeducao_ppr = CDbl(rs.Fields("deduzir2").Value)
                ElseIf base_irpf_ppr > rs.Fields("valor2").Value And base_irpf_ppr <= rs.Fields("valor3").Value Then
                    BuscaIRPF_PPR = CDbl(rs.Fields("aliquota3").Value)
                    valorDeducao_ppr = CDbl(rs.Fields("deduzir3").Value)
                ElseIf base_irpf_ppr > rs.Fields("valor3").Value And base_irpf_ppr <= rs.Fields("valor4").Value Then
                    BuscaIRPF_PPR = CDbl(rs.Fields("aliquota4").Value)
                    valorDeducao_ppr = CDbl(rs.Fields("deduzir4").Value)
                ElseIf base_irpf_ppr > rs.Fields("valor4").Value Then
                    BuscaIRPF_PPR = CDbl(rs.Fields("aliquota5").Value)
                    valorDeducao_ppr = CDbl(rs.Fields("deduzir5").Value)
                End If
            End If
            rs.Close()
        End If
    End Function

    ''' <summary>
    ''' Checks every field rather than stopping at the first error, so mensagem collects one line
    ''' per problem. The first message assigns rather than appends, so any earlier text is discarded
    ''' only when Mês/Ano is empty.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        VerificarCampos = True
        If txtMesAno.Text.Length <= 0 Then
            mensagem = "Mês/Ano é obrigatório." & vbCrLf
            VerificarCampos = False
        End If
        If txtDiasUteis.Text.Length <= 0 Then
            mensagem = mensagem & "Dias uteis D.S.R. é obrigatório." & vbCrLf
            VerificarCampos = False
        Else
            ' The D.S.R. day counts must be present and nonzero.
            If CDbl(txtDiasUteis.Text) = 0 Then
                mensagem = mensagem & "Dias uteis D.S.R. não pode ser 0(zero)." & vbCrLf
                VerificarCampos = False
            End If
        End If
        If txtDomingo.Text.Length <= 0 Then
            mensagem = mensagem & "Domingo/Feriado D.S.R. é obrigatório." & vbCrLf
            VerificarCampos = False
        Else
            If CDbl(txtDomingo.Text) = 0 Then
                mensagem = mensagem & "Domingo/Feriado D.S.R. não pode ser 0(zero)." & vbCrLf
                VerificarCampos = False
            End If
        End If
    End Function

    ''' <summary>
    ''' All three handlers pass each typed key to classPrincipal.SomenteInteger so the boxes accept
    ''' integer input only.
    ''' </summary>
    Private Sub txtDiasUteisTransporte_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiasUteisTransporte.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, Me.txtDiasUteisTransporte, False)
    End Sub

    Private Sub txtDomingo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDomingo.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, Me.txtDomingo, False)
    End Sub

    Private Sub txtDiasUteis_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiasUteis.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, Me.txtDiasUteis, False)
    End Sub

End Class
