' Calculates an employee's termination (rescisão) inside one database transaction and shows the
' result on the form. calcular validates the inputs and opens the transaction. It deletes the
' collaborator's earlier rescisao and rescisao_det rows, inserts a new header through
' salvarRescisao, then adds one detail row per amount through AddEvento; any failed insert rolls
' back and stops the run. The shared flag tem_rescisao_para_efetivar marks a transaction left open
' for later confirmation. The next calcular, closing the form and imprimir's choice of report
' layout all read that flag. The FGTS table lookup and the notice-type combo fill inputs that
' salvarRescisao writes.
Imports Modulos

Partial Public Class FrmCadastroRescisao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the rescisao header joined to its detail rows for the current collaborator into a
    ''' Crystal report and opens it in the report viewer. Nothing is shown, and no message appears,
    ''' when the query fails, returns no rows, or the .rpt file is not in the executable's folder.
    ''' </summary>
    Private Sub imprimir()
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        Dim consultaSql As String = ""
        Dim rsRel As New ADODB.Recordset
        Dim relatorio As String = ""

        consultaSql = "SELECT `c`.`id`, `c`.`id_colaborador`, `c`.`salario`, `c`.`data_demissao`, "
        consultaSql &= " `c`.`data_admissao`, `c`.`descricao_simplificada`, `c`.`nome`, `c`.`aviso_previo_empregador`, `c`.`sem_aviso_previo`, "
        consultaSql &= " `c`.`ferias_vencidas`, `c`.`ferias_proporcionais`, `c`.`dispensaSemJustaCausa`, `c`.`dispensaComJustaCausa`, `c`.`saldoFGTS`, "
        consultaSql &= " `c`.`multaFGTS`, `d`.`valor`, `d`.`tipo`, `d`.`id_evento`, `d`.`id_rescisao`,`d`.`descricao` "
        consultaSql &= " FROM `rescisao` `c` "
        consultaSql &= " LEFT JOIN `rescisao_det` `d` ON (`c`.`id` = `d`.`id_rescisao`) "
        ' TextoNumericoSql yields NULL for a blank or non-numeric code, and `id_colaborador` =
        ' NULL matches no row, so the report then stays closed.
        consultaSql &= " WHERE `c`.`id_colaborador` = " & TextoNumericoSql(txtCodigoColaborador.Text)

        ' While a calculation is still pending in an open transaction, the provisional layout is
        ' used; otherwise the final one.
        If tem_rescisao_para_efetivar = True Then
            relatorio = "\rel\rescisaoProvisorio.rpt"
        Else
            relatorio = "\rel\rescisao.rpt"
        End If

        If classMySQL.Consultar(consultaSql, rsRel, True, True) Then
            If rsRel.RecordCount > 0 Then
                If System.IO.File.Exists(My.Application.Info.DirectoryPath() & relatorio) Then
                    rpt.Load(My.Application.Info.DirectoryPath() & relatorio)
                    rpt.SetDataSource(rsRel)
                    rpt.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))
                    Dim frm As New Apoio.UI.frmRelatorio()
                    frm.cryRpt = rpt
                    frm.Show(Me)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the notice-type combo with a two-digit id, a dash and the description; for example id
    ''' 3 becomes "03 - ...". salvarRescisao reads the first two characters back as id_aviso, so
    ''' this text layout and ids from 0 to 99 must be kept for that round trip.
    ''' </summary>
    Private Sub CarregarTipoAviso()
        Dim consultaSql As String = "SELECT * FROM `tipo_aviso` ORDER BY `id`"
        Dim rsRel As New ADODB.Recordset

        cmb_tipo_aviso.Items.Clear()

        If classMySQL.Consultar(consultaSql, rsRel, True, True) Then
            If rsRel.RecordCount > 0 Then
                While Not rsRel.EOF
                    cmb_tipo_aviso.Items.Add(Format(rsRel.Fields("id").Value, "00") & " - " & rsRel.Fields("descricao").Value)
                    rsRel.MoveNext()
                End While
            End If
            rsRel.Close()
        End If
    End Sub

    Private Sub txtCodigoFGTS_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoFGTS.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCodigoFGTS, False)
    End Sub

    ''' <summary>
    ''' Enter on an empty box clears the FGTS fields through the clear button. Enter on a number
    ''' looks it up, and SuppressKeyPress keeps the key from reaching the box. F3 opens the search
    ''' form instead.
    ''' </summary>
    Private Sub txtCodigoFGTS_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoFGTS.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCodigoFGTS.Text.Trim = "" Then
                btLimpaFGTS.PerformClick()
            ElseIf IsNumeric(txtCodigoFGTS.Text) Then
                e.SuppressKeyPress = True

                LocalizarTabelaFGTS(txtCodigoFGTS.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesTabelaFGTS()
        End If
    End Sub

    ''' <summary>
    ''' Opens the generic search form on tabela_fgts. The form receives this form and the method
    ''' name as text and calls back LocalizarTabelaFGTS by that name, so renaming that method breaks
    ''' the selection.
    ''' </summary>
    Private Sub PesquisaSimplesTabelaFGTS()
        Dim frm As New Apoio.UI.frmPesquisaSimples()

        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarTabelaFGTS"
        frm.p3Tabela = "tabela_fgts"
        frm.p5OrdemListagem = "`id`,`descricao`"
        frm.p6Colunas = tabelaFgtsP6
        frm.p7ColunasLista = tabelaFgtsP7
        frm.p8ColunasFiltro = tabelaFgtsP8
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Fills the FGTS fields from one tabela_fgts row. The fields are cleared first, so an unknown
    ''' id leaves every box blank, the code included; the code is written back only when a row is
    ''' found. Appending "" to each column turns a NULL column into an empty box.
    ''' </summary>
    Public Sub LocalizarTabelaFGTS(id As Double)
        Dim consultaSQL As String = "SELECT * FROM `tabela_fgts` WHERE `id`=" & id
        Dim rsFGTS As New ADODB.Recordset

        limparFGTS()

        If classMySQL.Consultar(consultaSQL, rsFGTS, True, True) Then
            If rsFGTS.RecordCount > 0 Then
                txtCodigoFGTS.Text = id
                txtDescricaoFGTS.Text = rsFGTS.Fields("descricao").Value & ""
                txtCodFGTS.Text = rsFGTS.Fields("codigo_fgts").Value & ""
                txtCodTRCT.Text = rsFGTS.Fields("codigo_trct").Value & ""
                txtSaque.Text = rsFGTS.Fields("codigo_saque_fgts").Value & ""
                txtMulta.Text = rsFGTS.Fields("multa").Value & ""
            End If

            rsFGTS.Close()
        End If

        ' Focus and select-all let the user type the next code straight over the current one.
        txtCodigoFGTS.Focus()
        txtCodigoFGTS.SelectAll()
    End Sub

    Private Sub btBuscaFGTS_Click(sender As Object, e As System.EventArgs) Handles btBuscaFGTS.Click
        PesquisaSimplesTabelaFGTS()
    End Sub

    Private Sub btLimpaFGTS_Click(sender As Object, e As System.EventArgs) Handles btLimpaFGTS.Click
        limparFGTS()
    End Sub

    ''' <summary>
    ''' After this, VerificarCampos reports the FGTS fields as required until a new lookup succeeds.
    ''' </summary>
    Private Sub limparFGTS()
        txtCodigoFGTS.Text = ""
        txtDescricaoFGTS.Text = ""
        txtCodFGTS.Text = ""
        txtCodTRCT.Text = ""
        txtSaque.Text = ""
        txtMulta.Text = ""
    End Sub

    Private Sub btCalcular_Click(sender As Object, e As System.EventArgs) Handles btCalcular.Click
        calcular()
    End Sub

    ''' <summary>
    ''' Runs the whole termination calculation. Order matters: a pending transaction is rolled back,
    ''' the inputs are validated, a new transaction is opened, earlier rows are deleted and the
    ''' header is saved. Only then are detail rows added, because AddEvento links each row to the
    ''' newest header of the collaborator. When registroSalvo comes back False, the failed insert
    ''' has already rolled back and shown a message, so the method just exits.
    ''' </summary>
    Private Sub calcular()
        Dim frm As New Apoio.UI.frmAguarde()
        Dim mensagem As String = ""
        Dim registroSalvo As Boolean = True
        Dim salario As Double
        Dim valorHora As Double
        Dim valorDia As Double
        Dim valorExata As Double
        Dim temPericulosidade As Boolean = False
        Dim qtdeMedia50Pct As Double
        Dim valorMediaHora50Pct As Double
        Dim qtdeMedia100Pct As Double
        Dim valorMediaHora100Pct As Double
        Dim dataInicioPorporcional_Temporario As Date
        Dim contemFeriasVencidas_Temporario As Boolean
        Dim dt As Date
        Dim dia, mesCalculo, mesAno, ano As String
        Dim mediaAdNot, mediaSobreAviso As Double
        Dim adNot, sobreAviso, anuenio, outrosAdicionais, qtdAnuenio As Double
        Dim salarioTotalMedia, medias As Double
        Dim valorHoraAdicional As Double

        ' Resetar o cálculo
        If tem_rescisao_para_efetivar = True Then
            Dim cm As Integer = 0

            ' Ends the transaction left open by the previous run, undoing its deletes and inserts
            ' before new ones start.
            classMySQL.Executar("ROLLBACK;", True, True, cm)
        End If

        ' The flag is set before validation, so even a run that stops at VerificarCampos makes the
        ' next calcular, or closing the form, send ROLLBACK. The transaction opened below stays
        ' open after this method ends, for Efetivar.
        tem_rescisao_para_efetivar = True

        If VerificarCampos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        Me.Enabled = False
        frm.Show(Me)
        ' The form comes back and the wait window closes however the run ends.
        Try

        Dim cmd As Integer = 0
        classMySQL.Executar("START TRANSACTION;", True, True, cmd)

        ' The deletes run inside the transaction, so a later ROLLBACK brings the previous
        ' calculation back.
        limpaRescisao(txtCodigoColaborador.Text)
        ' Fills salario and at most one nonzero value of valorHora or valorDia, depending on the
        ' collaborator's mode; both stay 0 when no collaborator row is found.
        BuscaSalario(txtCodigoColaborador.Text, salario, valorHora, valorDia)

        salvarRescisao(registroSalvo)
        If registroSalvo = False Then Exit Sub

        dt = txtDataDemissao.Value
        dia = dt.Day.ToString
        ' mesCalculo may be moved forward below and drives the 13º and the period lookups, while
        ' mesAno keeps the real dismissal month for the overtime lookup.
        mesCalculo = Format(dt.Month, "00")
        mesAno = Format(dt.Month, "00")
        ano = dt.Year.ToString

        ' Calcular o dias trabalhados no mês
        If valorDia > 0 Then
            ' Day mode: the balance is the daily value times the dismissal day, e.g. 100 a day
            ' with dismissal on the 18th gives 1800. valorHora is then recomputed as salary over
            ' 220 (e.g. 2200 gives 10), because BuscaSalario left it at 0 in this mode.
            valorExata = valorDia * CDbl(dia)
            valorHora = salario / 220
        Else
            Dim tempValor As Double
            ' Hour mode: the hourly value is scaled by 7.3333 per day, e.g. 10 an hour on the 15th
            ' gives 73.333 × 15 = 1099.995, with no rounding.
            tempValor = valorHora * 7.3333
            valorExata = tempValor * CDbl(dia)
        End If

        ' A dismissal after the 15th counts the current month as a whole month for the 13º, capped
        ' at 12. Dismissal on 20 March gives mesCalculo "04"; on 20 December it stays "12".
        If CDbl(dia) > 15 Then
            mesCalculo = Format(Math.Min(CDbl(mesCalculo) + 1, 12), "00")
        End If

        ' Saldo do Salário stores the day of the month as the quantity and the day-based value as
        ' the amount.
        AddEvento(SALDO_SALARIO_RESCISAO, "Saldo do Salário", CDbl(dia), valorExata, "P", CDbl(txtCodigoColaborador.Text), registroSalvo)
        If registroSalvo = False Then Exit Sub

        mediaAdNot = 0
        mediaSobreAviso = 0
        adNot = 0
        sobreAviso = 0

        ' Returns four quantities through ByRef (mediaAdNot, mediaSobreAviso, adNot, sobreAviso),
        ' which the blocks below multiply by an hourly value.
        buscarMediasPeriodo(Me.txtCodigoColaborador.Text, ano, mesCalculo, mediaAdNot, mediaSobreAviso, adNot, sobreAviso)

        outrosAdicionais = 0
        anuenio = 0
        qtdAnuenio = 0

        ' The three values reset above are read after this call as additions to the salary.
        BuscarVantagens(CDbl(Me.txtCodigoColaborador.Text), ano, mesCalculo, outrosAdicionais, anuenio, salario, qtdAnuenio)

        salarioTotalMedia = salario + outrosAdicionais + anuenio
        salarioTotalMedia = Math.Round(salarioTotalMedia, 2)

        ' Hourly base for the additions: the total over 219.999, rounded to cents; e.g. 2200 gives
        ' 10.00.
        valorHoraAdicional = salarioTotalMedia / 219.999

        valorHoraAdicional = Math.Round(valorHoraAdicional, 2)

        ' Each block below converts a quantity into money only when it is positive, and writes the
        ' result back into the same variable. After this point the four variables hold amounts,
        ' not quantities; e.g. 8 for mediaAdNot at 10.00 an hour gives 8 × 10 × 1.5 = 120.00.
        If mediaAdNot > 0 Then
            medias = valorHoraAdicional * mediaAdNot * 1.5

            medias = Math.Round(medias, 2)

            mediaAdNot = medias
        End If

        If mediaSobreAviso > 0 Then
            medias = valorHoraAdicional * mediaSobreAviso * 2

            medias = Math.Round(medias, 2)

            mediaSobreAviso = medias
        End If

        If adNot > 0 Then
            medias = valorHoraAdicional * adNot * 0.2

            medias = Math.Round(medias, 2)

            adNot = medias
        End If

        If sobreAviso > 0 Then
            ' Uses valorHora from BuscaSalario or from the day-mode recalculation, not the hourly
            ' base above; e.g. 10 × 0.333333 × 12 = 39.99996, rounded to 40.00.
            medias = valorHora * 0.333333 * sobreAviso

            medias = Math.Round(medias, 2)

            sobreAviso = medias
        End If

        Dim totalProventos As Double
        Dim valorDecimoTerceiro As Double

        totalProventos = mediaAdNot + mediaSobreAviso + adNot + sobreAviso + outrosAdicionais + anuenio

        ' 13º: one twelfth of the salary per counted month plus all the converted additions, not
        ' rounded. For example, salary 2400, mesCalculo "04" and additions of 150 give 200 × 4 +
        ' 150 = 950.
        valorDecimoTerceiro = salario / 12

        valorDecimoTerceiro = valorDecimoTerceiro * CDbl(mesCalculo)

        valorDecimoTerceiro = valorDecimoTerceiro + totalProventos

        AddEvento(DECIMO_TERCEIRO_RESCISAO, "13º Proporcional", CDbl(mesCalculo), valorDecimoTerceiro, "P", CDbl(txtCodigoColaborador.Text), registroSalvo)
        If registroSalvo = False Then Exit Sub

        ' Buscar Periculosidade
        verificaSePericulosidade(txtCodigoColaborador.Text, temPericulosidade)

        ' The Periculosidade extra is 30% of the month's balance, not of the full salary, e.g. a
        ' balance of 1800 gives 540; 30 is stored as its quantity.
        If temPericulosidade = True Then
            Dim valorTotalPericulosidade As Double

            valorTotalPericulosidade = valorExata * 30 / 100
            AddEvento(PERICULOSIDADE_RESCISAO, "Adicional Periculosidade", 30, valorTotalPericulosidade, "P", CDbl(txtCodigoColaborador.Text), registroSalvo)

            If registroSalvo = False Then Exit Sub
        End If

        ' Posted only when BuscarVantagens left a positive anuenio, with qtdAnuenio as the
        ' quantity.
        If anuenio > 0 Then
            AddEvento(ANUIDADE_RESCISAO, "Anuidade", qtdAnuenio, anuenio, "P", CDbl(txtCodigoColaborador.Text), registroSalvo)

            If registroSalvo = False Then Exit Sub
        End If

        ' Buscar Horas Extras
        buscarHorasExtrasNoPeriodo(txtCodigoColaborador.Text, ano, mesAno, qtdeMedia50Pct, qtdeMedia100Pct, valorMediaHora50Pct, valorMediaHora100Pct)

        If qtdeMedia50Pct > 0 Then
            AddEvento(HORA_EXTRA_RESCISAO_50, "Hora Extra 50%", valorMediaHora50Pct, qtdeMedia50Pct, "P", CDbl(txtCodigoColaborador.Text), registroSalvo)
            If registroSalvo = False Then Exit Sub
        End If

        If qtdeMedia100Pct > 0 Then
            AddEvento(HORA_EXTRA_RESCISAO_100, "Hora Extra 100%", valorMediaHora100Pct, qtdeMedia100Pct, "P", CDbl(txtCodigoColaborador.Text), registroSalvo)
            If registroSalvo = False Then Exit Sub
        End If

        ' Buscar férias vencidas
        buscarFeriasVencidas(txtCodigoColaborador.Text, txtDataDemissao.Value, salario, valorHora, dataInicioPorporcional_Temporario, contemFeriasVencidas_Temporario, registroSalvo)
        If registroSalvo = False Then Exit Sub
        ' Receives the start date and the expired-period flag just set by buscarFeriasVencidas.
        ' When no expired period was found, they keep their default values of an empty Date and
        ' False.
        buscarFeriasProporcional(txtCodigoColaborador.Text, txtDataDemissao.Value, salario, valorHora, dataInicioPorporcional_Temporario, contemFeriasVencidas_Temporario, registroSalvo)
        If registroSalvo = False Then Exit Sub

        ' The notice is paid on a 30-day basis whatever the collaborator's mode; e.g. salary 3000
        ' and 33 notice days give 100 × 33 = 3300. txtTotalAviso must hold a number for CDbl to
        ' succeed.
        valorDia = salario / 30

        Dim valorExataAviso As Double

        valorExataAviso = valorDia * CDbl(txtTotalAviso.Text)

        AddEvento(AVISO_PREVIO_RESCISAO, "Aviso Previo Indenizado", CDbl(txtTotalAviso.Text), valorExataAviso, "P", CDbl(txtCodigoColaborador.Text), registroSalvo)
        If registroSalvo = False Then Exit Sub

        ' Adicionando Eventos Adicionais
        AdicionarEventosAdicionais(txtCodigoColaborador.Text)

        ' Shows the rows written in this run while the transaction is still open.
        abreDemonstrativo(CDbl(txtCodigoColaborador.Text))
        Finally
            frm.Close()
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Shows the calculated lines in the Demonstrativo tab, with the totals of earnings (P), discounts
    ''' (D) and the net.
    ''' </summary>
    Private Sub abreDemonstrativo(ByVal id_colaborador As Double)
        Dim rs As New ADODB.Recordset
        Dim proventos As Double = 0
        Dim descontos As Double = 0
        lvDemonstrativo.Items.Clear()
        If classMySQL.ConsultarParametros("SELECT * FROM `rescisao_det` WHERE `id_colaborador` = @p0 ORDER BY `id_evento`", rs, id_colaborador) Then
            Do While Not rs.EOF
                ' Event ids are zero-padded to five digits, e.g. 42 shows as 00042. Any tipo other
                ' than "D", empty included, counts as an earning.
                Dim item As ListViewItem = lvDemonstrativo.Items.Add(Format(rs.Fields("id_evento").Value, "00000"))
                item.SubItems.Add(rs.Fields("descricao").Value & "")
                item.SubItems.Add(rs.Fields("tipo").Value & "")
                item.SubItems.Add(Format(rs.Fields("quantidade").Value, "Standard"))
                item.SubItems.Add(Format(rs.Fields("valor").Value, "Standard"))
                If rs.Fields("tipo").Value & "" = "D" Then
                    item.ForeColor = Color.Red
                    descontos += rs.Fields("valor").Value
                Else
                    proventos += rs.Fields("valor").Value
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        txtTotalProventos.Text = Format(proventos, "Standard")
        txtTotalDescontos.Text = Format(descontos, "Standard")
        txtTotalLiquido.Text = Format(proventos - descontos, "Standard")
    End Sub

    ''' <summary>Closing before Efetivar undoes the calculation, so no transaction stays open on the shared connection.</summary>
    Private Sub FrmCadastroRescisao_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If tem_rescisao_para_efetivar Then classMySQL.Executar("ROLLBACK;", True, True, 0)
        tem_rescisao_para_efetivar = False
    End Sub

    ''' <summary>
    ''' Runs every check instead of stopping at the first one, so the message can list several
    ''' missing fields; the result is False when any check fails.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim resposta As Boolean = True
        Dim data1, data2 As Date
        Dim compararDatas As Integer

        ' Inicio

        If txtCodigoColaborador.Text.Length <= 0 Then
            resposta = False
            mensagem = "O campo colaborador é obrigátorio." & vbCrLf
        End If

        If txtNome.Text.Length <= 0 Then
            resposta = False
            mensagem = "O campo colaborador é obrigátorio." & vbCrLf
        End If

        If txtDataAdmissao.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo data de admissão é obrigátorio." & vbCrLf
        End If

        If txtSalario.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo salário é obrigátorio." & vbCrLf
        End If

        If txtCodigoMotivo.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo motivo é obrigátorio." & vbCrLf
        End If

        If txtDescrMotivo.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo motivo é obrigátorio." & vbCrLf
        End If

        If cmb_tipo_aviso.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo aviso é obrigátorio." & vbCrLf
        End If

        If txtCodigoFGTS.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo FGTS é obrigátorio." & vbCrLf
        End If

        If txtDescricaoFGTS.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo FGTS é obrigátorio." & vbCrLf
        End If

        If txtNumeroCRM.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo numero do CRM é obrigátorio." & vbCrLf
        End If

        If cboEstado.Text.Length <= 0 Then
            resposta = False
            mensagem = mensagem & "O campo estado CRM é obrigátorio." & vbCrLf
        End If

        ' The dates are parsed from the pickers' text. An admission date on or after the dismissal
        ' date, same day included, fails the check.
        data1 = CDate(txtDataAdmissao.Text)
        data2 = CDate(txtDataDemissao.Text)
        compararDatas = DateTime.Compare(data1, data2)

        If compararDatas >= 0 Then
            resposta = False
            mensagem = mensagem & "A data de rescisão não pode ser menor ou igual a data de admissão." & vbCrLf
        End If

        ' Fim
        VerificarCampos = resposta
    End Function

    ''' <summary>
    ''' Deletes the collaborator's header and detail rows so a new run starts empty. Called inside
    ''' calcular's transaction, so the deletes last only if that transaction is committed.
    ''' </summary>
    Private Sub limpaRescisao(codigoColaborador As Integer)
        Dim retorno As Integer

        classMySQL.Executar("DELETE FROM `rescisao` WHERE `id_colaborador`=" & codigoColaborador, True, True, retorno)
        retorno = 0
        classMySQL.Executar("DELETE FROM `rescisao_det` WHERE `id_colaborador`=" & codigoColaborador, True, True, retorno)
    End Sub

    ''' <summary>
    ''' Passes through only text shaped like a plain number: an optional minus and dot decimals,
    ''' with surrounding spaces allowed, e.g. " 12.5 ". Text such as "12,5" or "1e3", a blank, or
    ''' Nothing becomes the SQL word NULL. Callers convert comma decimals first when the box holds
    ''' money.
    ''' </summary>
    Private Function TextoNumericoSql(valor As String) As String
        If valor IsNot Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(valor, "^\s*-?\d+(\.\d+)?\s*$") Then
            Return valor
        End If

        Return "NULL"
    End Function

    ''' <summary>
    ''' Builds and runs the single rescisao insert for this calculation. registroSalvo turns False
    ''' only when the insert fails, after a message and a ROLLBACK of the whole run.
    ''' </summary>
    Private Sub salvarRescisao(ByRef registroSalvo As Boolean)
        Dim comando As String
        Dim cmd As Integer = 0

        registroSalvo = True
        comando = "INSERT INTO `rescisao` SET "
        comando &= "id_colaborador=" & TextoNumericoSql(txtCodigoColaborador.Text) & ","
        ' Money boxes are turned from comma format to dot format before the check: "1.234,56"
        ' loses its thousands dot, then the comma becomes a dot, giving 1234.56.
        comando &= "salario=" & TextoNumericoSql(txtSalario.Text.Replace(".", "").Replace(",", ".")) & ","
        comando &= "data_demissao='" & Format(txtDataDemissao.Value, "yyyy-MM-dd") & "',"
        comando &= "data_admissao='" & Format(txtDataAdmissao.Value, "yyyy-MM-dd") & "',"
        comando &= "data_pagamento='" & Format(txtDataPagamento.Value, "yyyy-MM-dd") & "',"
        comando &= "data_exame='" & Format(txtDataExame.Value, "yyyy-MM-dd") & "',"
        comando &= "crm_medico=" & TextoNumericoSql(txtNumeroCRM.Text) & ","
        comando &= "estado_crm=" & Microsoft.VisualBasic.Strings.Left(cboEstado.SelectedItem, 2) & ","
        ' Takes the two-digit id prefix that CarregarTipoAviso puts on each item, e.g. "03 - ..."
        ' gives 03.
        comando &= "id_aviso=" & Microsoft.VisualBasic.Strings.Left(cmb_tipo_aviso.SelectedItem, 2) & ","
        comando &= "data_aviso='" & Format(txtDataAviso.Value, "yyyy-MM-dd") & "',"
        comando &= "dias_aviso=" & TextoNumericoSql(txtAvisoTempo.Text) & ","
        comando &= "aviso_pago=" & TextoNumericoSql(txtAvisoPago.Text) & ","
        comando &= "total_aviso=" & TextoNumericoSql(txtTotalAviso.Text) & ","
        comando &= "id_fgts=" & TextoNumericoSql(txtCodigoFGTS.Text) & ","
        comando &= "mtvDeslig=" & TextoNumericoSql(Me.txtCodigoMotivo.Text) & ","
        comando &= "saldoFGTS=" & TextoNumericoSql(txtSaldoFGTS.Text.Replace(".", "").Replace(",", ".")) & ","
        comando &= "depositarFGTS=" & TextoNumericoSql(txtValorDepositarFGTS.Text.Replace(".", "").Replace(",", ".")) & ","
        ' The name is copied from colaborador by a subquery at insert time, so the header keeps
        ' that name even if the collaborator row changes later.
        comando &= "`nome`=(select `nome` from `colaborador` where `id`=" & TextoNumericoSql(txtCodigoColaborador.Text) & ")"
        If classMySQL.Executar(comando, True, True, cmd) = False Then
            MsgBox("Problemas ao processar o cálculo da rescisão.", MsgBoxStyle.Exclamation, "Processo cancelado")
            cmd = 0
            classMySQL.Executar("ROLLBACK;", True, True, cmd)
            registroSalvo = False
            Exit Sub
        Else

        End If

    End Sub

    ''' <summary>
    ''' Reads the base salary and the mode flag. Both modes divide salario_base by horas_mes, e.g.
    ''' 2200 / 220 = 10. A zero flag stores the result as valorHora and any other flag as valorDia,
    ''' and the other value stays 0. salarioBase is left untouched when no row comes back.
    ''' </summary>
    Private Sub BuscaSalario(id_colaborador As Double, ByRef salarioBase As Double, ByRef valorHora As Double, ByRef valorDia As Double)
        Dim consulta As String
        Dim rsSalario As New ADODB.Recordset

        consulta = "SELECT `salario_base`, `calculo_mes_dia`, `horas_mes` FROM `colaborador` WHERE `id`=" & id_colaborador

        valorHora = 0
        valorDia = 0

        If classMySQL.Consultar(consulta, rsSalario, True, True) Then
            If rsSalario.RecordCount > 0 Then
                salarioBase = rsSalario.Fields("salario_base").Value

                If rsSalario.Fields("calculo_mes_dia").Value = 0 Then
                    valorHora = rsSalario.Fields("salario_base").Value / rsSalario.Fields("horas_mes").Value
                Else
                    valorDia = rsSalario.Fields("salario_base").Value / rsSalario.Fields("horas_mes").Value
                End If
            End If

            rsSalario.Close()
        End If
    End Sub

    Private Sub AddEvento(id_evento As Double, descricao As String, quantidade As Double, valor As Double, tipo As String, id_colaborador As Double, ByRef registroSalvo As Boolean)
        Dim cmd As Integer = 0
        Dim comando As String

        registroSalvo = True

        comando = "INSERT INTO `rescisao_det` SET "
        comando &= "id_colaborador=" & id_colaborador & ","
        comando &= "id_rescisao=(SELECT MAX(`id`) FROM `rescisao` WHERE `id_colaborador`=" & id_colaborador & "),"
        comando &= "id_evento=" & id_evento & ","
        comando &= "descricao=@p0,"
        ' The numbers are written in the current culture and then reshaped into SQL form; with a
        ' comma decimal, 1234,56 becomes 1234.56.
        comando &= "quantidade=" & Replace(Replace(quantidade, ".", ""), ",", ".") & ","
        comando &= "valor=" & Replace(Replace(valor, ".", ""), ",", ".") & ","
        comando &= "tipo='" & tipo & "',"
        ' Each row's data_pagamento comes from the notice date picker, not from txtDataPagamento.
        comando &= "data_pagamento='" & Format(txtDataAviso.Value, "yyyy-MM-dd") & "' "

        If classMySQL.ExecutarParametros(comando, descricao) = False Then
            MsgBox("Problemas ao processar os Eventos da rescisão.", MsgBoxStyle.Exclamation, "Processo cancelado")
            cmd = 0
            classMySQL.Executar("ROLLBACK", True, True, cmd)
            registroSalvo = False
            Exit Sub
        Else

        End If
    End Sub

    ''' <summary>
    ''' True when any folha_det row exists for the collaborator with the PERICULOSIDADE event, with
    ''' no date filter.
    ''' </summary>
    Private Sub verificaSePericulosidade(codigoColaborador As Integer, ByRef temPericulosidade As Boolean)
        Dim consulta As String
        Dim rsPericulosidade As New ADODB.Recordset

        temPericulosidade = False

        consulta = "SELECT * FROM `folha_det` WHERE `id_colaborador` = " & codigoColaborador & " AND `id_evento` = " & modEventos.PERICULOSIDADE
        If classMySQL.Consultar(consulta, rsPericulosidade, True, True) Then
            If rsPericulosidade.RecordCount > 0 Then
                temPericulosidade = True
            End If

            rsPericulosidade.Close()
        End If
    End Sub

    ''' <summary>
    ''' Posts the expired vacation period, if there is one. Only the first open ferias_controle row
    ''' with total_dias_ferias 0 is read. It counts as expired when its acquisition period ended
    ''' before the dismissal date. Its end date then becomes the start of the proportional period,
    ''' handed back through dataInicioProporcional.
    ''' </summary>
    Private Sub buscarFeriasVencidas(codigoColaborador As Integer, dataDemissao As String, salarioBase As Double, valorHora As Double, ByRef dataInicioProporcional As Date, ByRef temFeriasVencidas As Boolean, ByRef registroSalvo1 As Boolean)
        Dim consulta As String
        Dim rsFeriasVencidas As New ADODB.Recordset
        Dim final_periodo_aquinitivo As String
        Dim inicial_periodo_aquinitivo As String
        Dim dataTemp1, dataTemp2 As Date
        Dim compararDatas As Integer
        Dim qtdeMedia50Pct As Double = 0
        Dim qtdeMedia100Pct As Double = 0
        Dim mediaAdNot As Double = 0
        Dim mediaSobreAviso As Double = 0
        Dim periculosidade As Double = 0
        Dim anuenio As Double = 0
        Dim outrosAdicionaisMedia As Double
        Dim salarioTotalMedia, mediaTotalHora As Double
        Dim mediaHoraExtra As Double
        Dim totalProventos As Double
        Dim valorTotalFerias1_3 As Double
        Dim totalMediaHoraExtra As Double

        temFeriasVencidas = False

        consulta = "SELECT * FROM `ferias_controle` WHERE `id_colaborador` = " & codigoColaborador & " AND `ferias_finalizada` = 'N' "
        consulta &= " AND `total_dias_ferias` = 0" ' Mesmo que esteja sem férias dispóviel
        If classMySQL.Consultar(consulta, rsFeriasVencidas, True, True) Then
            If rsFeriasVencidas.RecordCount > 0 Then
                final_periodo_aquinitivo = rsFeriasVencidas.Fields("periodo_aquisitivo_final").Value
                inicial_periodo_aquinitivo = rsFeriasVencidas.Fields("periodo_aquisitivo_inicial").Value

                dataTemp1 = final_periodo_aquinitivo
                dataTemp2 = dataDemissao

                compararDatas = DateTime.Compare(dataTemp1, dataTemp2)

                If compararDatas = -1 Then
                    dataInicioProporcional = dataTemp1
                    temFeriasVencidas = True

                    ' Buscar Médias no período
                    BuscarMediasFerias(codigoColaborador, inicial_periodo_aquinitivo, final_periodo_aquinitivo, qtdeMedia50Pct, qtdeMedia100Pct, mediaAdNot, mediaSobreAviso)

                    ' Buscar vantagens
                    BuscarVantagensFerias(codigoColaborador, periculosidade, anuenio, salarioBase, inicial_periodo_aquinitivo, final_periodo_aquinitivo)

                    ' Buscar outros adicionais
                    BuscarOutrosAdicional(codigoColaborador, outrosAdicionaisMedia, inicial_periodo_aquinitivo, final_periodo_aquinitivo)

                    ' Hourly base for the averages: base salary plus the period's Periculosidade
                    ' and anuenio, over 219.999, rounded to cents; e.g. 3000 + 600 gives 3600 /
                    ' 219.999 = 16.36.
                    salarioTotalMedia = salarioBase + periculosidade + anuenio
                    salarioTotalMedia = Math.Round(salarioTotalMedia, 2)

                    mediaTotalHora = salarioTotalMedia / 219.999
                    mediaTotalHora = Math.Round(mediaTotalHora, 2)

                    ' Processar médias de horas extras
                    If qtdeMedia50Pct > 0 Then
                        ' From here on, the quantity variables are overwritten with money amounts,
                        ' e.g. 10 hours at 16.36 × 1.5 = 245.40.
                        mediaHoraExtra = mediaTotalHora * qtdeMedia50Pct * 1.5
                        qtdeMedia50Pct = Math.Round(mediaHoraExtra, 2)
                    End If

                    If qtdeMedia100Pct > 0 Then
                        mediaHoraExtra = mediaTotalHora * qtdeMedia100Pct * 2
                        qtdeMedia100Pct = Math.Round(mediaHoraExtra, 2)
                    End If

                    If mediaAdNot > 0 Then
                        mediaHoraExtra = mediaTotalHora * mediaAdNot * 0.2
                        mediaAdNot = Math.Round(mediaHoraExtra, 2)
                    End If

                    If mediaSobreAviso > 0 Then
                        mediaHoraExtra = valorHora * 0.333333 * mediaSobreAviso
                        mediaSobreAviso = Math.Round(mediaHoraExtra, 2)
                    End If

                    ' The third is computed on base salary plus every converted average and extra;
                    ' e.g. 3000 + 245.40 + 600 = 3845.40 gives 1281.80 at the division below.
                    totalProventos = salarioBase + qtdeMedia50Pct + qtdeMedia100Pct + mediaAdNot + mediaSobreAviso + periculosidade + anuenio

                    totalProventos = Math.Round(totalProventos, 2)

                    ' The Férias Vencidas event itself is only the base salary; the averages and
                    ' extras are posted as separate events below.
                    AddEvento(FERIAS_VENCIDAS_RESCISAO, "Férias Vencidas", 1, salarioBase, "P", CDbl(txtCodigoColaborador.Text), registroSalvo1)

                    If registroSalvo1 = False Then
                        Exit Sub
                    End If

                    valorTotalFerias1_3 = totalProventos / 3

                    valorTotalFerias1_3 = Math.Round(valorTotalFerias1_3, 2)

                    AddEvento(FERIAS_TERCO_VENCIDAS_RESCISAO, "1/3 Férias Vencidas", 1, valorTotalFerias1_3, "P", CDbl(txtCodigoColaborador.Text), registroSalvo1)

                    If registroSalvo1 = False Then
                        Exit Sub
                    End If

                    ' The two overtime amounts are posted together as one event.
                    totalMediaHoraExtra = qtdeMedia50Pct + qtdeMedia100Pct

                    If totalMediaHoraExtra > 0 Then
                        totalMediaHoraExtra = Math.Round(totalMediaHoraExtra, 2)

                        AddEvento(FERIAS_HORA_EXTRA_VENCIDAS_RESCISAO, "Médias Horas Extra Férias Vencidas", 1, totalMediaHoraExtra, "P", CDbl(Me.txtCodigoColaborador.Text), registroSalvo1)

                        If registroSalvo1 = False Then
                            Exit Sub
                        End If
                    End If

                    If mediaAdNot > 0 Then
                        AddEvento(FERIAS_ADICIONAL_NOTURNO_VENCIDAS_RESCISAO, "Média Adicional Noturno Férias Vencidas", 1, mediaAdNot, "P", CDbl(txtCodigoColaborador.Text), registroSalvo1)

                        If registroSalvo1 = False Then
                            Exit Sub
                        End If
                    End If

                    If mediaSobreAviso > 0 Then
                        AddEvento(FERIAS_SOBREAVISO_VENCIDAS_RESCISAO, "Média SobreAviso Férias Vencidas", 1, mediaSobreAviso, "P", CDbl(txtCodigoColaborador.Text), registroSalvo1)

                        If registroSalvo1 = False Then
                            Exit Sub
                        End If
                    End If

                    If anuenio > 0 Then
                        AddEvento(FERIAS_ANUENIO_VENCIDAS_RESCISAO, "Anuenio Férias Vencidas", 1, anuenio, "P", CDbl(txtCodigoColaborador.Text), registroSalvo1)

                        If registroSalvo1 = False Then
                            Exit Sub
                        End If
                    End If

                    If periculosidade > 0 Then
                        AddEvento(FERIAS_PERICULOSIDADE_VENCIDAS_RESCISAO, "Periculosidade Férias Vencidas", 1, periculosidade, "P", CDbl(txtCodigoColaborador.Text), registroSalvo1)

                        If registroSalvo1 = False Then
                            Exit Sub
                        End If
                    End If

                    ' Only here is the other-additions total divided by 12, e.g. 1200 gives
                    ' 100.00. It is not part of totalProventos, so it does not enter the third.
                    If outrosAdicionaisMedia > 0 Then
                        outrosAdicionaisMedia = outrosAdicionaisMedia / 12

                        outrosAdicionaisMedia = Math.Round(outrosAdicionaisMedia, 2)

                        AddEvento(FERIAS_OUTRAS_MEDIAS_VENCIDAS_RESCISAO, "Média Outras Rubricas", 1, outrosAdicionaisMedia, "P", CDbl(txtCodigoColaborador.Text), registroSalvo1)

                        If registroSalvo1 = False Then
                            Exit Sub
                        End If
                    End If
                End If
            End If

            rsFeriasVencidas.Close()
        End If
    End Sub

    ''' <summary>
    ''' Key filter for the FGTS balance, which salvarRescisao later converts from comma format.
    ''' </summary>
    Private Sub txtSaldoFGTS_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSaldoFGTS.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtSaldoFGTS, False)
    End Sub
End Class
