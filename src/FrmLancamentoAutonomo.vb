' Records monthly payments to self-employed workers, works out their INSS and IRPF withholdings,
' and prints receipts, all keyed by worker id and a year-month reference. The month box holds
' MMyyyy text, which every handler turns into yyyyMM before querying lancamento_Autonomo.
' carregarLancamentos fills the list view from that table, and lvAutonomo_Click and
' ProcessarCalculo read its columns back by position. ProcessarCalculo walks the checked items and
' rewrites each worker's detail rows in lancamento_Autonomo_det inside that worker's own
' transaction, using BuscaBaseEvento, buscaTetoINSS and BuscaIRPF for lookups and AddEvento for
' each row. The falhaEvento and valorDeducao fields carry state between these helpers, so their
' call order matters.
Imports Apoio.UI
Imports ADODB
Imports System.Windows.Forms
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports Modulos

Public Class FrmLancamentoAutonomo
    Public valorTetoINSS As Double = 0
    Public perc_inss As Double = 0
    Public tetoInss As Boolean = False
    Public id_faixa As Integer = 0
    Public valorBaseTeto As Double = 0
    ''' <summary>
    ''' Read by BuscaIRPF: when above zero, that many times the table's per-dependent deduction is
    ''' taken off the IRPF base.
    ''' </summary>
    Public qtdeDependenteIRRF As Integer = 0
    ''' <summary>
    ''' Set by BuscaIRPF from the matching band and read right after it in ProcessarCalculo, so it
    ''' is only meaningful after BuscaIRPF has run for the same base; when no band matches it keeps
    ''' its previous value, but then the percentage is 0 and the caller does not use it.
    ''' </summary>
    Public valorDeducao As Double = 0
    ''' <summary>
    ''' Reset to False at the start of each worker in ProcessarCalculo; once AddEvento fails it
    ''' stays True, so that worker's remaining rows and the final value update are skipped.
    ''' </summary>
    Private falhaEvento As Boolean = False

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    Private Sub FrmLancamentoAutonomo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim data_app As Date = Date.Now
        ' The reference is kept as MMyyyy text; handlers swap it to yyyyMM by taking characters 3
        ' to 6 then 1 to 2, so text ABCDEF becomes CDEFAB.
        Me.txtMesAno.Text = Format(data_app, "MM") + Format(data_app, "yyyy")
        Dim ano_mes As String = Mid(Me.txtMesAno.Text, 3, 4) + Mid(Me.txtMesAno.Text, 1, 2)
        carregarLancamentos(ano_mes)
    End Sub
    Private Sub txtCodigoAutonomo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoAutonomo.KeyDown

        ' Enter on an empty box opens the search, and Enter on numeric text loads that worker and
        ' suppresses the key so it is not typed into the box; other text is ignored. F3 always
        ' opens the search.
        Select Case e.KeyCode

            Case Keys.Enter

                If Me.txtCodigoAutonomo.Text.Trim = "" Then

                    Me.btPesqAutonomo.PerformClick()
                    Exit Sub

                ElseIf IsNumeric(Me.txtCodigoAutonomo.Text) Then

                    e.SuppressKeyPress = True
                    Me.Localizar(Me.txtCodigoAutonomo.Text)

                End If

            Case Keys.F3

                Me.PesquisaSimples()

        End Select

    End Sub
    Private Sub txtCodigoAutonomo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoAutonomo.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, Me.txtCodigoAutonomo, False)
    End Sub

    Private Sub btPesqAutonomo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqAutonomo.Click
        Me.PesquisaSimples()
    End Sub
    Private Sub PesquisaSimples()

        Dim Pesquisa As New frmPesquisaSimples
        Pesquisa.p1FormOrigem = Me
        ' The origin method is given only as the string "Localizar", so renaming Localizar is not
        ' caught by the compiler; table, order and column lists come from modVariavelPesq.
        Pesquisa.p2MetodoOrigem = "Localizar"
        Pesquisa.p5OrdemListagem = "`id`,`nome`"
        Pesquisa.p3Tabela = "autonomo"
        Pesquisa.p6Colunas = folha.NET.modVariavelPesq.autonomoPesqP6
        Pesquisa.p7ColunasLista = folha.NET.modVariavelPesq.autonomoPesqP7
        Pesquisa.p8ColunasFiltro = folha.NET.modVariavelPesq.autonomoPesqP8

        Pesquisa.Show(Me)
        Exit Sub

    End Sub
    ''' <summary>
    ''' Loads one worker from the autonomo table into the identity fields. The fields are cleared
    ''' first, so an id with no row leaves the form blank and txtValor back at 0,00. The id is a
    ''' Double, so list text such as 00012 arrives as 12 through implicit conversion.
    ''' </summary>
    Public Sub Localizar(ByVal id As Double)

        Dim sql As String = ""
        Dim objRs As New Recordset
        sql = "SELECT * FROM autonomo WHERE id = " & id & " "

        limparCampos()

        If (classMySQL.Consultar(sql, objRs, True, True)) Then


            If objRs.RecordCount > 0 Then

                Me.txtNome.Text = objRs.Fields("nome").Value.ToString
                Me.txtCodigoAutonomo.Text = objRs.Fields("id").Value.ToString
                Me.txtCPF.Text = objRs.Fields("cpf").Value.ToString
                Me.txtIdCBO.Text = objRs.Fields("id_cbo").Value.ToString
                Me.txtCBO.Text = objRs.Fields("descricao_cbo").Value.ToString
                Me.txtPIS.Text = objRs.Fields("pis_pasep").Value.ToString
            End If
        End If
    End Sub
    Private Sub btLimparAutonomo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparAutonomo.Click
        Me.limparCampos()
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

        Me.salvar()

    End Sub
    ''' <summary>
    ''' Validates, refuses a second entry for the same worker and month, then inserts the header
    ''' row. After saving, the list is reloaded for the saved month while the month box is reset to
    ''' the current month.
    ''' </summary>
    Private Sub salvar()
        Dim sql As String
        Dim objRs As New Recordset
        Dim mensagem As String = ""
        Dim Data_App As Date = Date.Now
        Dim ano_mes As String

        If Me.VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Dias Trabalhados")
            Return
        Else
            ano_mes = Mid(Me.txtMesAno.Text, 3, 4) + Mid(Me.txtMesAno.Text, 1, 2)

            ' Only one lancamento_Autonomo row is allowed per worker and yyyyMM; a found row stops
            ' the save with a message.
            sql = "select * from lancamento_Autonomo where id_autonomo=" & Val(Me.txtCodigoAutonomo.Text) & " and ano_mes = '" & EscaparTextoSql(ano_mes) & "'"
            If (classMySQL.Consultar(sql, objRs, True, True)) Then
                If objRs.RecordCount > 0 Then
                    MsgBox("Já existe um registro para esse autônomo nesta data.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Lançamento Autônomo")
                    Return
                End If
            End If
            sql = "insert into lancamento_Autonomo set "
            sql &= "id_autonomo=" & Val(Me.txtCodigoAutonomo.Text) & ","
            sql &= "ano_mes='" & EscaparTextoSql(ano_mes) & "',"
            sql &= "nome='" & EscaparTextoSql(Me.txtNome.Text) & "',"
            sql &= "cpf='" & EscaparTextoSql(Me.txtCPF.Text) & "',"
            sql &= "id_cbo='" & EscaparTextoSql(Me.txtIdCBO.Text) & "',"
            sql &= "descricao_cbo='" & EscaparTextoSql(Me.txtCBO.Text) & "',"
            ' The value typed with dot thousands and comma decimals is turned into SQL form:
            ' 1.234,56 becomes 1234.56.
            sql &= "valorPagamento='" & EscaparTextoSql(Me.txtValor.Text.Replace(".", "").Replace(",", ".")) & "',"
            sql &= "pis_pasep='" & EscaparTextoSql(Me.txtPIS.Text) & "' "
            ' On failure nothing else runs, so the form keeps its contents for another try.
            If (classMySQL.Executar(sql, True, True, 0) = False) Then
                Exit Sub
            End If

            MsgBox("Registro salvo com sucesso.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Lançamento Autônomo")
            carregarLancamentos(ano_mes)
            limparCampos()
            txtMesAno.Text = Format(Data_App, "MM") + Format(Data_App, "yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the month, worker or value is empty or the value check fails; each
    ''' failing check writes its text to mensagem, which the caller shows.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean

        VerificarCampos = True

        If Me.txtMesAno.Text.Length <= 0 Then
            mensagem = "Referência Mês/Ano é obrigatório." & vbNewLine
            VerificarCampos = False
        End If
        If Me.txtCodigoAutonomo.Text.Length <= 0 Then
            mensagem = "Autonômo é obrigatório." & vbNewLine
            VerificarCampos = False
        End If
        If Me.txtValor.Text.Length <= 0 Then
            mensagem = "O Valor é obrigatório." & vbNewLine
            VerificarCampos = False
        Else
            If Me.txtValor.Text < "0,01" Then
                mensagem = "O Valor deve ser maior que zero(0,00)." & vbNewLine
                VerificarCampos = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal: backslashes are doubled, then single quotes,
    ''' so O'Neil becomes O''Neil and a trailing \ becomes \\ and cannot swallow the closing quote.
    ''' Nothing gives an empty string.
    ''' </summary>
    Private Shared Function EscaparTextoSql(ByVal texto As String) As String
        If texto Is Nothing Then
            Return ""
        End If
        Return texto.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Clears the worker and value fields but leaves the month box alone.
    ''' </summary>
    Private Sub limparCampos()
        Me.txtCodigoAutonomo.Text = ""
        Me.txtNome.Text = ""
        Me.txtValor.Text = "0,00"
        Me.txtCPF.Text = ""
        Me.txtIdCBO.Text = ""
        Me.txtCBO.Text = ""
        Me.txtPIS.Text = ""
    End Sub
    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, Me.txtValor, False)
    End Sub

    ''' <summary>
    ''' Rebuilds the list for one yyyyMM reference. Column positions are read back by index in
    ''' lvAutonomo_Click and ProcessarCalculo, so adding or reordering sub-items must be matched
    ''' there.
    ''' </summary>
    Private Sub carregarLancamentos(ByVal anoMes As String)

        Dim item As New ListViewItem
        Dim sql As String
        Dim adm As New Recordset
        Dim mes_ano As String


        sql = "SELECT * FROM lancamento_Autonomo WHERE ano_mes = '" & EscaparTextoSql(anoMes) & "' Order by id_autonomo"

        Me.lvAutonomo.Items.Clear()

        If (classMySQL.Consultar(sql, adm, True, True)) Then

            ' Stored yyyyMM is shown as MM/yyyy, and the id is zero-padded, so worker 12 shows as
            ' 00012.
            Do While Not adm.EOF

                '---------------------------------------------
                'FORMATA COM AS DEVIDAS CORREÇÕES
                '---------------------------------------------
                mes_ano = Mid(adm.Fields("ano_mes").Value, 5, 2) + "/" + Mid(adm.Fields("ano_mes").Value, 1, 4)

                '---------------------------------------------
                'ADICIONA OS ITENS NO LISTVIEW
                '---------------------------------------------
                item = Me.lvAutonomo.Items.Add(Format(adm.Fields("id_autonomo").Value, "00000"))
                item.SubItems.Add(adm.Fields("nome").Value)
                item.SubItems.Add(mes_ano)
                ' Standard format gives two decimals with group separators in the current culture;
                ' ProcessarCalculo later converts this text back to a number.
                item.SubItems.Add(Format(adm.Fields("valorPagamento").Value, "Standard"))
                item.SubItems.Add(adm.Fields("cpf").Value)
                item.SubItems.Add(adm.Fields("id_cbo").Value)
                item.SubItems.Add(adm.Fields("descricao_cbo").Value)
                item.SubItems.Add(adm.Fields("pis_pasep").Value)

                ' Every loaded row starts checked, so a calculation covers the whole month unless
                ' the user unchecks rows.
                item.Checked = True

                adm.MoveNext()

            Loop

        End If

    End Sub

    ''' <summary>
    ''' Loads the worker's identity from the autonomo table, then overwrites the fields with the
    ''' values stored on the selected entry, so the form shows what was saved for that month.
    ''' </summary>
    Private Sub lvAutonomo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAutonomo.Click

        For Each item As ListViewItem In Me.lvAutonomo.SelectedItems

            Me.Localizar(item.SubItems(0).Text)
            Me.txtMesAno.Text = item.SubItems(2).Text
            Me.txtValor.Text = item.SubItems(3).Text
            Me.txtCPF.Text = item.SubItems(4).Text
            Me.txtIdCBO.Text = item.SubItems(5).Text

            Me.txtCBO.Text = item.SubItems(6).Text
            Me.txtPIS.Text = item.SubItems(7).Text


        Next

    End Sub
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Me.excluir()
    End Sub
    ''' <summary>
    ''' Deletes the lancamento_Autonomo row that matches the code and month in the form. Answering
    ''' No also clears the fields.
    ''' </summary>
    Private Sub excluir()
        Dim sql As String
        If Me.txtCodigoAutonomo.Text.Length <= 0 Then
            MsgBox("É necessário selecionar um autônomo antes de excluir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Lançamento Autônomo")
            Exit Sub
        End If
        If (MsgBox("Deseja realmente excluir essas informações?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Lançamento Autônomo") = MsgBoxResult.No) Then
            limparCampos()
            Return
        End If
        Dim ano_mes As String = Mid(Me.txtMesAno.Text, 3, 4) + Mid(Me.txtMesAno.Text, 1, 2)
        sql = "delete from lancamento_Autonomo where id_autonomo=" & Val(Me.txtCodigoAutonomo.Text) & " and ano_mes = '" & EscaparTextoSql(ano_mes) & "'"
        If (classMySQL.Executar(sql, True, True, 0) = False) Then
            Exit Sub
        End If

        Me.limparCampos()
        carregarLancamentos(ano_mes)

        MsgBox("Informações excluídas com Sucesso.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Lançamento Autônomo")

    End Sub

    Private Sub btCalcular_Click(sender As System.Object, e As System.EventArgs) Handles btCalcular.Click
        ProcessarCalculo()
    End Sub

    ''' <summary>
    ''' Recalculates every checked entry for the month in the box. The form stays disabled behind a
    ''' wait window until all workers are done.
    ''' </summary>
    Private Sub ProcessarCalculo()
        Dim aguarde As New Apoio.UI.frmAguarde
        Me.Enabled = False
        aguarde.Show(Me)

        Dim ano_mes As Integer = Mid(Me.txtMesAno.Text, 3, 4) & Mid(Me.txtMesAno.Text, 1, 2)
        Dim ano_mes_formatado As String = Mid(Me.txtMesAno.Text, 1, 2) & "/" & Mid(Me.txtMesAno.Text, 3, 4)
        Dim mes_ano As Integer = Mid(Me.txtMesAno.Text, 1, 2) & Mid(Me.txtMesAno.Text, 3, 4)

        For Each itm As ListViewItem In lvAutonomo.CheckedItems

            ' Each worker gets its own transaction, so a failure for one leaves earlier workers'
            ' results in place.
            classMySQL.Executar("START TRANSACTION;", True, True, 0)
            falhaEvento = False

            Dim id_autonomo As Double
            Dim nome_autonomo As String
            Dim cpf As String
            Dim valor_pagamento As String
            Dim id_cbo As String
            Dim descricao_cbo As String
            Dim pis_pasep As String
            Dim id_Lancamento As Integer = 1

            Dim total_provento As Double = 0
            Dim valor_inss As Double = 0
            Dim valor_irpf As Double = 0
            Dim base_irpf As Double = 0
            Dim strSQLex As String
            Dim rs As Recordset
            Dim base_inss_evento As Boolean = False
            Dim base_irpf_evento As Boolean = False
            Dim liquido As Double
            Dim total_descontos As Double = 0
            Dim teto As Double

            ' Values come from the list columns by position: 0 code, 1 name, 3 formatted value, 4
            ' CPF, 5 CBO id, 6 CBO text, 7 PIS; the padded code 00012 converts to 12.
            id_autonomo = itm.SubItems(0).Text
            nome_autonomo = itm.SubItems(1).Text
            cpf = itm.SubItems(4).Text
            valor_pagamento = itm.SubItems(3).Text
            id_cbo = itm.SubItems(5).Text
            descricao_cbo = itm.SubItems(6).Text
            pis_pasep = itm.SubItems(7).Text


            ' Existing detail rows for this worker and month are deleted first, so running the
            ' calculation again replaces them instead of adding a second set.
            strSQLex = "select * from lancamento_Autonomo_det where id_autonomo =" & id_autonomo & " and ano_mes =" & ano_mes

            rs = New Recordset
            If (classMySQL.Consultar(strSQLex, rs, True, True)) Then

                If rs.RecordCount > 0 Then

                    Dim sql As String = "DELETE FROM lancamento_Autonomo_det where id_autonomo=" & id_autonomo & " and ano_mes=" & ano_mes

                    classMySQL.Executar(sql, True, True, 0)

                End If
            End If
            rs.Close()
            'RASTREAMENTO DO VALOR INTEGRAL
            Me.AddEvento(ano_mes, 999, "Autônomo", 1, valor_pagamento, 1, 1, "P", id_autonomo, ano_mes_formatado, "V", id_Lancamento)

            ' The full payment is row 1 under event 999 and counts toward both bases. The value is
            ' list text such as 2.000,00, converted to Double under the current culture.
            total_provento = total_provento + (valor_pagamento)
            base_irpf = base_irpf + (valor_pagamento)

            ' Extra events for this worker and month add rows numbered 2, 3 and so on. Each
            ' event's flags decide whether its value enters the INSS base, the IRPF base, or both,
            ' and values of tipo D are also summed as discounts.
            strSQLex = "select * from autonomo_evento where id_autonomo=" & id_autonomo & " AND ano_mes=" & ano_mes & " order by id_evento"

            If (classMySQL.Consultar(strSQLex, rs, True, True)) Then
                'verifica se existe evento para o determinado autonomo
                If rs.RecordCount > 0 Then

                    Do While Not rs.EOF
                        ' The flags are reassigned for every event, so one event's bases never
                        ' carry over to the next.
                        BuscaBaseEvento(rs.Fields("id_evento").Value, base_inss_evento, base_irpf_evento)
                        id_Lancamento = id_Lancamento + 1
                        ' The Boolean flags go into Integer parameters, where True becomes -1 and
                        ' False becomes 0.
                        Me.AddEvento(ano_mes, rs.Fields("id_evento").Value, rs.Fields("descricao").Value, 1, rs.Fields("valor").Value, base_inss_evento, base_irpf_evento, rs.Fields("tipo").Value, id_autonomo, ano_mes_formatado, "V", id_Lancamento)

                        If base_inss_evento = True Then

                            total_provento = total_provento + rs.Fields("valor").Value

                        End If

                        If base_irpf_evento = True Then

                            base_irpf = base_irpf + rs.Fields("valor").Value

                        End If

                        If rs.Fields("tipo").Value = "D" Then
                            total_descontos = total_descontos + rs.Fields("valor").Value
                        End If

                        rs.MoveNext()

                    Loop

                End If

            End If

            'FECHANDO A BASE
            rs.Close()

            ' With no INSS table rows the ceiling is 0, so any positive base is cut to 0 and no
            ' INSS row is written.
            buscaTetoINSS(teto)

            If total_provento > teto Then
                total_provento = teto
            End If

            ' INSS is a flat 11% of the capped base and is taken off the IRPF base: a base of
            ' 3.000,00 gives 330,00 of INSS and leaves 2.670,00 for IRPF.
            valor_inss = total_provento * 11 / 100

            base_irpf = base_irpf - valor_inss

            If valor_inss > 0 Then
                id_Lancamento = id_Lancamento + 1
                Me.AddEvento(ano_mes, INSS, "INSS", 11, valor_inss, 0, 1, "D", id_autonomo, ano_mes_formatado, "V", id_Lancamento)
            End If


            'depois de processar o inss , busco o irpf
            Dim p_irpf As Double = BuscaIRPF(base_irpf)

            ' BuscaIRPF takes base_irpf ByRef, may lower it by the dependent deduction, and sets
            ' valorDeducao; both are used here. Example: 2.670,00 at 15% with 200,00 to deduct
            ' gives 400,50 - 200,00 = 200,50.
            If p_irpf > 0 And base_irpf > 0 Then

                valor_irpf = base_irpf * (p_irpf / 100) - valorDeducao
                id_Lancamento = id_Lancamento + 1
                ' The IRPF row stores the percentage as its quantity and is flagged for neither
                ' base.
                Me.AddEvento(ano_mes, IRRF, "IRPF", p_irpf, valor_irpf, 0, 0, "D", id_autonomo, ano_mes_formatado, "V", id_Lancamento)

            End If

            ' INSS, IRPF and discount events are subtracted from the payment. Example: 2.000,00
            ' less 220,00 of INSS alone gives 1.780,00.
            liquido = valor_pagamento - (valor_inss + valor_irpf + total_descontos)
            ' The net value and its written forms are stored only if every row for this worker was
            ' inserted.
            If Not falhaEvento Then
                Me.atualizarLancamentoValor(ano_mes, id_autonomo, liquido)
            End If

            classMySQL.Executar("COMMIT;", True, True, 0)

        Next

        ' After all workers, one tracking entry is recorded under this title for the month.
        Dim tit As String = "Lançamento Autônomo - Geração dos Recibos referente ao mês :  " + (ano_mes_formatado)
        GravaRastreamentoLancamentoAutonomo(tit, ano_mes, ano_mes_formatado)


        Me.Enabled = True
        aguarde.Close()

    End Sub

    ''' <summary>
    ''' Inserts one detail row unless an earlier row for the same worker already failed. Numbers are
    ''' written for a culture with comma decimals: 1234,5 as text has no dots to drop, and its comma
    ''' becomes a dot, giving 1234.5.
    ''' </summary>
    Private Sub AddEvento(ByVal ano_mes As String, ByVal id_evento As Double, ByVal descricao As String, ByVal quantidade As Double, ByVal valor As Double, ByVal base_inss As Integer, ByVal base_irpf As Integer, ByVal tipo As String, ByVal id_autonomo As Double, ByVal mes_ano_formatado As String, ByVal tipoCalculo As String, ByVal idLancamento As Integer)


        If falhaEvento Then
            Exit Sub
        End If

        Dim sqlSwap As String = "insert into lancamento_Autonomo_det set "
        sqlSwap += "ano_mes='" & EscaparTextoSql(ano_mes) & "',"
        sqlSwap += "id_Lancamento=" & idLancamento & ","
        sqlSwap += "id_autonomo=" & id_autonomo & ","
        sqlSwap += "id_evento=" & id_evento & ","
        sqlSwap += "descricao='" & EscaparTextoSql(descricao) & "',"
        sqlSwap += "quantidade=" & Replace(Replace(quantidade, ".", ""), ",", ".") & ","
        sqlSwap += "valor=" & Replace(Replace(valor, ".", ""), ",", ".") & ","
        sqlSwap += "tipo='" & EscaparTextoSql(tipo) & "',"
        sqlSwap += "base_inss=" & base_inss & ","
        sqlSwap += "base_irpf=" & base_irpf & ","
        sqlSwap += "mes_ano_formatado='" & EscaparTextoSql(mes_ano_formatado) & "',"
        sqlSwap += "tipo_calculo='" & EscaparTextoSql(tipoCalculo) & "'"

        ' After a failure, falhaEvento makes later calls for the same worker add nothing.
        If Not classMySQL.Executar(sqlSwap, True, True, 0) Then
            ' ROLLBACK undoes this worker's statements sent since START TRANSACTION, including the
            ' earlier delete of old rows.
            MsgBox("Problemas ao processar os Eventos Internos do lançamento do autônomo.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            falhaEvento = True

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Finds the IRPF percentage for a base using the newest irpf table, which is the first row of
    ''' an id-descending query. base_irpf is ByRef and is reduced here by qtdeDependenteIRRF times
    ''' deducao_dep, so the caller sees the reduced base.
    ''' </summary>
    Private Function BuscaIRPF(ByRef base_irpf As Double) As Double

        Dim sql As String = "select * from irpf order by id desc"
        Dim rs As New Recordset

        If (classMySQL.Consultar(sql, rs, True, True)) Then

            Dim valor_dedutivel_dependente As Double

            'existindo dependente, inicio o calculo de desconto
            If qtdeDependenteIRRF > 0 Then


                valor_dedutivel_dependente = qtdeDependenteIRRF * rs.Fields("deducao_dep").Value

                base_irpf = base_irpf - valor_dedutivel_dependente


            End If

            Dim strSQLFaixa As String = "select faixa_inicial,faixa_final,percentual,valor_deduzir from irpf_detalhe where id_irpf=" & rs.Fields("id").Value

            'BUSCANDO O PERCENTUAL E VERIFICANDO A FAIXA
            Dim rst As New Recordset

            ' Returns 0 when no band matches, which makes the caller skip IRPF.
            BuscaIRPF = 0


            If (classMySQL.Consultar(strSQLFaixa, rst, True, True)) Then

                If rst.RecordCount > 0 Then

                    Do While Not rst.EOF

                        ' A band runs from faixa_inicial up to but not including faixa_final, and
                        ' a faixa_final of 0 marks an open top band. Every band is checked and a
                        ' later match overwrites an earlier one. Example: with bands 0 to 2000 and
                        ' 2000 with final 0, a base of 2500 matches only the second.
                        If base_irpf >= rst.Fields("faixa_inicial").Value And base_irpf < rst.Fields("faixa_final").Value Then

                            BuscaIRPF = rst.Fields("percentual").Value
                            valorDeducao = rst.Fields("valor_deduzir").Value

                        ElseIf (base_irpf >= rst.Fields("faixa_inicial").Value And rst.Fields("faixa_final").Value = 0) Then

                            BuscaIRPF = rst.Fields("percentual").Value
                            valorDeducao = rst.Fields("valor_deduzir").Value

                        End If

                        rst.MoveNext()

                    Loop

                End If

            End If

        End If


    End Function

    ''' <summary>
    ''' Fills in the net value, the receipt date in words and the value in words on the header row.
    ''' The date comes from the clock at calculation time, not from the reference month, and starts
    ''' with the company's city.
    ''' </summary>
    Private Sub atualizarLancamentoValor(ByVal ano_mes As String, ByVal id_autonomo As Integer, ByVal valorPago As Double)
        Dim valor_extenso As String
        Dim data_extenso As String

        Dim sql As String
        Dim rs As New Recordset

        Dim strMes As String = ""
        Dim data_hora_final As Date = Date.Now
        Dim cidadeEmpresa As String = ""

        ' Month number 1 to 12 maps to its Portuguese name in capitals for the written date.
        If Month(data_hora_final) = 1 Then
            strMes = "JANEIRO"
        ElseIf (Month(data_hora_final) = 2) Then
            strMes = "FEVEREIRO"
        ElseIf (Month(data_hora_final) = 3) Then
            strMes = "MARÇO"
        ElseIf Month(data_hora_final) = 4 Then
            strMes = "ABRIL"
        ElseIf (Month(data_hora_final) = 5) Then
            strMes = "MAIO"
        ElseIf (Month(data_hora_final) = 6) Then
            strMes = "JUNHO"
        ElseIf (Month(data_hora_final) = 7) Then
            strMes = "JULHO"
        ElseIf (Month(data_hora_final) = 8) Then
            strMes = "AGOSTO"
        ElseIf (Month(data_hora_final) = 9) Then
            strMes = "SETEMBRO"
        ElseIf (Month(data_hora_final) = 10) Then
            strMes = "OUTUBRO"
        ElseIf (Month(data_hora_final) = 11) Then
            strMes = "NOVEMBRO"
        ElseIf (Month(data_hora_final) = 12) Then
            strMes = "DEZEMBRO"
        End If

        'busco a primeira cidade que for encontrada na tabela da empresa
        buscaCidadeEmpresa(cidadeEmpresa)

        ' The day is written as a plain number without a leading zero, between the city and the
        ' month name.
        data_extenso = cidadeEmpresa & ", " & DateAndTime.Day(data_hora_final) & " de " & strMes & " de " & Year(data_hora_final)

        valor_extenso = NumeroToExtenso(valorPago)

        ' A round trip through text removes dots from the culture's number form; the comma then
        ' becomes the SQL decimal point, so 1780,5 is written as 1780.5.
        valorPago = Replace(valorPago, ".", "")

        sql = "update lancamento_Autonomo set "
        sql += "valorReceber=" & Replace(valorPago, ",", ".") & ", "
        sql += "dataExtenso='" & EscaparTextoSql(data_extenso) & "', "
        sql += "valorExtenso='" & EscaparTextoSql(valor_extenso) & "' "
        sql += " where id_autonomo=" & id_autonomo & " and ano_mes='" & EscaparTextoSql(ano_mes) & "'"

        ' A failure here rolls back the worker's transaction, so the detail rows inserted for that
        ' worker are discarded too.
        If Not classMySQL.Executar(sql, True, True, 0) Then
            MsgBox("Problemas ao processar o lançamento autônomo.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
            classMySQL.Executar("ROLLBACK", True, True, 0)
            Exit Sub

        End If


    End Sub
    ''' <summary>
    ''' Takes descricao_municipio from the first empresa row; with no rows the caller's value is
    ''' left as it was.
    ''' </summary>
    Private Sub buscaCidadeEmpresa(ByRef cidadeEmpresa As String)

        Dim sql As String
        Dim objRs As New Recordset

        sql = "select * from empresa"
        If (classMySQL.Consultar(sql, objRs, True, True)) Then

            If objRs.RecordCount > 0 Then

                cidadeEmpresa = objRs.Fields("descricao_municipio").Value
            End If

        End If


    End Sub
    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click

        Me.imprimirRecibos()

    End Sub
    ''' <summary>
    ''' Prints receipts for the month in the box. The LEFT JOIN keeps entries without detail rows,
    ''' and ordering by name then id_Lancamento lists each worker's rows in the order the
    ''' calculation wrote them. Nothing is shown when there are no rows or the report file is
    ''' missing from the rel folder under the application directory.
    ''' </summary>
    Private Sub imprimirRecibos()
        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sql As String = ""
        Dim rs As New Recordset

        sql = "Select c.*, d.* FROM lancamento_Autonomo as c "
        sql += " LEFT JOIN lancamento_Autonomo_det as d "
        sql += " ON (c.ano_mes = d.ano_mes AND c.id_autonomo = d.id_autonomo) "
        sql += " WHERE c.ano_mes = '" & EscaparTextoSql(Mid(Me.txtMesAno.Text, 3, 4) + Mid(Me.txtMesAno.Text, 1, 2)) & "' Order By c.nome, d.id_Lancamento"
        Dim strPathRelatorioPrincipal As String = "\rel\reciboAutonomo.rpt"

        If (classMySQL.Consultar(sql, rs, True, True)) Then
            If rs.RecordCount > 0 Then
                If (File.Exists(My.Application.Info.DirectoryPath & strPathRelatorioPrincipal)) Then
                    cryRpt.Load(My.Application.Info.DirectoryPath & strPathRelatorioPrincipal)
                    cryRpt.SetDataSource(rs)
                    ' The standard header subreport gets its own data source from classPrincipal.
                    cryRpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim tela As New Apoio.UI.frmRelatorio
                    tela.cryRpt = cryRpt
                    tela.Show(Me)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Leaving the month box reloads the list for the typed reference, as Enter does in the handler
    ''' below.
    ''' </summary>
    Private Sub txtMesAno_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMesAno.LostFocus

        Dim ano_mes As String = Mid(Me.txtMesAno.Text, 3, 4) + Mid(Me.txtMesAno.Text, 1, 2)

        carregarLancamentos(ano_mes)

    End Sub
    Private Sub txtMesAno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMesAno.KeyDown

        Dim ano_mes As String = Mid(Me.txtMesAno.Text, 3, 4) + Mid(Me.txtMesAno.Text, 1, 2)

        If e.KeyCode = Keys.Enter Then
            carregarLancamentos(ano_mes)
        End If


    End Sub

    ''' <summary>
    ''' Reads an event's base_inss and base_irpf flags. Both start False, so an unknown id or a null
    ''' column keeps the value out of that base.
    ''' </summary>
    Private Sub BuscaBaseEvento(ByVal id As Double, ByRef forma_base_inss As Boolean, ByRef forma_base_irpf As Boolean)

        Dim sql As String = "select * from evento where id=" & id
        Dim rs As New Recordset

        forma_base_inss = False
        forma_base_irpf = False

        If (classMySQL.Consultar(sql, rs, True, True)) Then

            If rs.RecordCount > 0 Then

                If Not IsDBNull(rs.Fields("base_inss").Value) Then
                    forma_base_inss = rs.Fields("base_inss").Value
                End If

                If Not IsDBNull(rs.Fields("base_irpf").Value) Then
                    forma_base_irpf = rs.Fields("base_irpf").Value
                End If

            End If

        End If

        rs.Close()

    End Sub
    ''' <summary>
    ''' Takes the ceiling from the newest INSS table: rows are ordered by table id then detail id,
    ''' both descending, so the first row's faixa_final is the last band of the latest table.
    ''' Returns 0 when there are no rows or the query fails.
    ''' </summary>
    Private Sub buscaTetoINSS(ByRef valorTeto As Double)

        Dim sql As String = ""
        Dim rs As New Recordset

        sql = "select a.*, b.* from inss a "
        sql += " inner join inss_detalhe b "
        sql += " on (a.id = b.id_inss) "
        sql += " order by a.id desc, b.id desc"
        valorTeto = 0

        If (classMySQL.Consultar(sql, rs, True, True)) Then

            If rs.RecordCount > 0 Then
                valorTeto = rs.Fields("faixa_final").Value
            End If

            rs.Close()
        End If

    End Sub

End Class
