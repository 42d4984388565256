' Handles the rescission form's event work: it reads payroll history to build overtime,
' night-shift and on-call averages, computes proportional vacation amounts and posts them as
' rescission events, and lets the user add, look up and remove manual events. Manual entry runs
' from LocalizarEvento, which fills the event fields, to VerificarCamposEventos and AddEvento,
' which writes the row. btnAdicionar_Click then mirrors the saved row in the list view, and the
' eventoSalvo field tells it whether the save succeeded. Efetivation records an eSocial event only
' while tem_rescisao_para_efetivar is set, and clears that flag afterwards.
Imports System.Windows.Forms.DateTimePickerFormat
Imports ADODB
Imports Modulos
Imports folha.NET.ModPrincipal
Imports folha.NET.modEventos

Partial Public Class FrmCadastroRescisao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the one-argument AddEvento and read by btnAdicionar_Click right after that call. It
    ''' is reset to False at the start of each save, so a failed save never leaves an earlier True
    ''' behind.
    ''' </summary>
    Private eventoSalvo As Boolean

    Private Sub txtValorDepositarFGTS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorDepositarFGTS.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtValorDepositarFGTS, False)
    End Sub

    ''' <summary>
    ''' Sums the quantities of the four tracked events from month "01" of the given year through
    ''' mes, then divides each sum by 12. The divisor does not depend on how many months the range
    ''' covers. For example, 24 hours of 50% overtime from January to June gives an average of 2.
    ''' mes is joined as text to the year, so it needs two digits to match the ano_mes values.
    ''' </summary>
    Private Sub buscarMediasPeriodo(codigoColaborador As Integer, ano As Integer, mes As String, ByRef mediaExtra50 As Double, ByRef mediaExtra100 As Double, ByRef mediaAdicionalNoturno As Double, ByRef mediaSobreAviso As Double)

        Dim rsAuxFolha As New Recordset
        Dim sql As String

        Dim ano_mes_inicio As String = ano & "01"
        Dim ano_mes_final As String = ano & mes

        Dim acumuladoExtra50 As Double = 0
        Dim acumuladoExtra100 As Double = 0
        Dim acumuladoAdicionalNoturno As Double = 0
        Dim acumuladoSobreAviso As Double = 0

        'somar o acumulado

        sql = "Select SUM(`quantidade`) quantidade, `id_evento` FROM `folha_det` WHERE `id_colaborador` = " & codigoColaborador
        sql &= " And `ano_mes` >=  " & ano_mes_inicio & " And `ano_mes` <= " & ano_mes_final
        sql &= " And `id_evento` In (" & HORA_EXTRA_50 & "," & HORA_EXTRA_100 & "," & ADICIONAL_NOTURNO_20 & "," & SOBREAVISO & ")"
        sql &= " GROUP BY `id_evento`"

        ' If the query fails, the averages are still written from the zero accumulators. A NULL
        ' sum is skipped and leaves that average at 0.
        If classMySQL.Consultar(sql, rsAuxFolha, True, True) Then

            While Not rsAuxFolha.EOF

                If Not IsDBNull(rsAuxFolha.Fields("quantidade").Value) Then
                    If rsAuxFolha.Fields("id_evento").Value = HORA_EXTRA_50 Then
                        acumuladoExtra50 = rsAuxFolha.Fields("quantidade").Value
                    ElseIf rsAuxFolha.Fields("id_evento").Value = HORA_EXTRA_100 Then
                        acumuladoExtra100 = rsAuxFolha.Fields("quantidade").Value
                    ElseIf rsAuxFolha.Fields("id_evento").Value = ADICIONAL_NOTURNO_20 Then
                        acumuladoAdicionalNoturno = rsAuxFolha.Fields("quantidade").Value
                    ElseIf rsAuxFolha.Fields("id_evento").Value = modEventos.SOBREAVISO Then
                        acumuladoSobreAviso = rsAuxFolha.Fields("quantidade").Value
                    End If
                End If
                rsAuxFolha.MoveNext()
            End While

            rsAuxFolha.Close()

        End If

        ' calcular media

        mediaExtra50 = acumuladoExtra50 / 12
        mediaExtra100 = acumuladoExtra100 / 12
        mediaAdicionalNoturno = acumuladoAdicionalNoturno / 12
        mediaSobreAviso = acumuladoSobreAviso / 12

    End Sub

    ''' <summary>
    ''' Returns the value and quantity of the 50% and 100% overtime rows for one month only. All
    ''' four outputs are zeroed first, so a failed query or a missing event yields 0. If several
    ''' rows share an event, the last one read wins.
    ''' </summary>
    Private Sub buscarHorasExtrasNoPeriodo(codigoColaborador As Integer, ano As Integer, mes As String, ByRef horaExtra50 As Double, ByRef horaExtra100 As Double, ByRef quantidadeExtra50 As Double, ByRef qunatidadeExtra100 As Double)

        Dim rsAuxFolha As New Recordset
        Dim sql As String

        Dim ano_mes As String = ano & mes

        sql = "SELECT `quantidade`, `valor`, `id_evento` FROM `folha_det` WHERE `id_colaborador` = " & codigoColaborador & " And `ano_mes` = " & ano_mes
        sql &= " And `id_evento` In (" & HORA_EXTRA_50 & "," & HORA_EXTRA_100 & ")"

        quantidadeExtra50 = 0
        qunatidadeExtra100 = 0
        horaExtra50 = 0
        horaExtra100 = 0

        If classMySQL.Consultar(sql, rsAuxFolha, True, True) Then

            While Not rsAuxFolha.EOF

                If rsAuxFolha.Fields("id_evento").Value = HORA_EXTRA_50 Then
                    horaExtra50 = rsAuxFolha.Fields("valor").Value
                    quantidadeExtra50 = rsAuxFolha.Fields("quantidade").Value
                ElseIf rsAuxFolha.Fields("id_evento").Value = HORA_EXTRA_100 Then
                    horaExtra100 = rsAuxFolha.Fields("valor").Value
                    qunatidadeExtra100 = rsAuxFolha.Fields("quantidade").Value
                End If

                rsAuxFolha.MoveNext()
            End While

            rsAuxFolha.Close()

        End If

    End Sub

    ''' <summary>
    ''' Builds the proportional vacation events for a rescission. It works out the acquisition
    ''' months, turns the averaged hours into money using an hourly base, and posts the vacation,
    ''' one-third and per-source average events through the seven-argument AddEvento. Each posting
    ''' reports through somado, and the method stops at the first False, so the events after it are
    ''' not posted.
    ''' </summary>
    Private Sub buscarFeriasProporcional(codigoColaborador As Integer, dataDemissao As String, ByRef salarioBase As Double, valorHora As Double, _
                                         dataInicioProporcional As Date, temFeriasVencidas As Boolean, ByRef somado As Boolean)

        Dim rsFerias As New Recordset
        Dim sql As String

        Dim dataInicialFerias, dataFinalFerias As DateTime
        Dim diaDemissao, mesesCompletos As Integer
        Dim insalubridadeMoeda, anuenioValor As Double
        Dim mediaExtra50, mediaExtra100, mediaAdicionalNoturno, mediaSobreAviso As Double

        mediaExtra50 = 0
        mediaExtra100 = 0
        mediaAdicionalNoturno = 0
        mediaSobreAviso = 0
        insalubridadeMoeda = 0
        anuenioValor = 0

        ' Without overdue vacations, the period starts where the last recorded acquisition period
        ' ended, or at admission if there is none. With overdue vacations, the caller supplies the
        ' start date.
        If Not temFeriasVencidas Then

            ' Newest record first; only the first row's periodo_aquisitivo_final is read, as the
            ' start of the proportional period. With no row yet, the first period starts at admission.
            sql = "SELECT * FROM `ferias_controle` WHERE `id_colaborador` = " & codigoColaborador & " ORDER BY `id` DESC"

            If classMySQL.Consultar(sql, rsFerias, True, True) Then

                If rsFerias.RecordCount > 0 Then
                    dataInicialFerias = rsFerias.Fields("periodo_aquisitivo_final").Value
                Else
                    dataInicialFerias = txtDataAdmissao.Value
                End If
                dataFinalFerias = dataDemissao
                diaDemissao = dataFinalFerias.Day
                ' A dismissal after the 15th counts as one more month. For example, a start on 10
                ' March and a dismissal on 20 July give a final date of 20 August, so DateDiff
                ' returns 5.
                If diaDemissao > 15 Then
                    dataFinalFerias = dataFinalFerias.AddMonths(1)
                End If

                rsFerias.Close()

            End If

        Else

            dataInicialFerias = dataInicioProporcional

            dataFinalFerias = dataDemissao
            diaDemissao = dataFinalFerias.Day
            If diaDemissao > 15 Then
                dataFinalFerias = dataFinalFerias.AddMonths(1)
            End If

        End If

        ' DateDiff by month counts calendar month boundaries and ignores the day.
        mesesCompletos = DateDiff(DateInterval.Month, dataInicialFerias, dataFinalFerias)

        'buscar média horas extras

        BuscarMediasFerias(codigoColaborador, dataInicialFerias.ToString(), dataFinalFerias.ToString(), mediaExtra50, mediaExtra100, mediaAdicionalNoturno, mediaSobreAviso)

        'buscar anuenio e periculosidade

        BuscarVantagensFerias(codigoColaborador, insalubridadeMoeda, anuenioValor, salarioBase, dataInicialFerias.ToString(), dataFinalFerias.ToString())

        Dim outrasMedias As Double

        BuscarOutrosAdicional(codigoColaborador, outrasMedias, dataInicialFerias.ToString(), dataFinalFerias.ToString())

        ' calcular media

        Dim salarioBaseAuxFerias As Double = salarioBase
        Dim salarioBaseDSR As Double

        ' Insalubridade and anuenio are added to the base before it is converted to an hourly
        ' rate, so the overtime averages are priced on the increased base.
        salarioBaseAuxFerias += insalubridadeMoeda
        salarioBaseAuxFerias += anuenioValor


        salarioBaseAuxFerias = Math.Round(salarioBaseAuxFerias, 2)


        ' Each step is rounded to two places. For example, a base of 2200 gives 10.00 per hour,
        ' and an average of 2 hours of 50% overtime then becomes 10.00 × 2 × 1.5 = 30.00.
        salarioBaseDSR = salarioBaseAuxFerias / 219.999

        salarioBaseDSR = Math.Round(salarioBaseDSR, 2)

        ' calcular medias

        Dim valorTemp As Double

        If mediaExtra50 > 0 Then
            valorTemp = salarioBaseDSR * mediaExtra50 * 1.5
            mediaExtra50 = Math.Round(valorTemp, 2)
        End If

        If mediaExtra100 > 0 Then
            valorTemp = salarioBaseDSR * mediaExtra100 * 2
            mediaExtra100 = Math.Round(valorTemp, 2)
        End If

        If mediaAdicionalNoturno > 0 Then
            valorTemp = salarioBaseDSR * mediaAdicionalNoturno * 0.2
            mediaAdicionalNoturno = Math.Round(valorTemp, 2)
        End If

        ' On-call time is priced from the valorHora argument, not from the hourly base computed
        ' above.
        If mediaSobreAviso > 0 Then
            valorTemp = valorHora * 0.333333 * mediaSobreAviso
            mediaSobreAviso = Math.Round(valorTemp, 2)
        End If

        'Ferias proporcional

        Dim totalFeriasMedias As Double

        ' From here on, each media variable holds money rather than hours, and only the ones above
        ' zero were converted.
        totalFeriasMedias = salarioBase + mediaExtra50 + mediaExtra100 + mediaAdicionalNoturno + mediaSobreAviso + insalubridadeMoeda + anuenioValor

        totalFeriasMedias = Math.Round(totalFeriasMedias, 2)

        ' The main vacation event carries the month count as its quantity and the plain base
        ' salary as its value. The third below is instead taken from the total with averages.
        AddEvento(FERIAS_PROPORCIONAL_RESCISAO, "Férias Proporcional", mesesCompletos, salarioBase, "P", Me.txtCodigoColaborador.Text, somado)
        If Not somado Then Exit Sub

        'Ferias terço abono
        Dim valorTerco As Double = totalFeriasMedias / 3
        valorTerco = Math.Round(valorTerco, 2)
        AddEvento(FERIAS_TERCO_PROPORCIONAL_RESCISAO, "1/3 Férias Proporcional", 1, valorTerco, "P", Me.txtCodigoColaborador.Text, somado)
        If Not somado Then Exit Sub

        'Ferias Horas Extras proporcional

        Dim mediaExtraFerias As Double = mediaExtra50 + mediaExtra100

        ' The 50% and 100% averages are posted together as one event. Each event from here on is
        ' posted only when its amount is above zero.
        If mediaExtraFerias > 0 Then
            mediaExtraFerias = Math.Round(mediaExtraFerias, 2)
            AddEvento(FERIAS_HORA_EXTRA_PROPORCIONAL_RESCISAO, "Médias Horas Extra Férias Proporcional", 1, mediaExtraFerias, "P", Me.txtCodigoColaborador.Text, somado)
            If Not somado Then Exit Sub
        End If

        'Ferias Adicional Noturno proporcional

        If mediaAdicionalNoturno > 0 Then
            AddEvento(FERIAS_ADICIONAL_NOTURNO_PROPORCIONAL_RESCISAO, "Média Adicional Noturno Férias Proporcional", 1, mediaAdicionalNoturno, "P", Me.txtCodigoColaborador.Text, somado)
            If Not somado Then Exit Sub
        End If

        'Ferias SobreAviso proporcional

        If mediaSobreAviso > 0 Then
            AddEvento(FERIAS_SOBREAVISO_PROPORCIONAL_RESCISAO, "Média SobreAviso Férias Proporcional", 1, mediaSobreAviso, "P", Me.txtCodigoColaborador.Text, somado)
            If Not somado Then Exit Sub
        End If

        'Ferias Anuenio proporcional

        If anuenioValor > 0 Then
            AddEvento(FERIAS_ANUENIO_PROPORCIONAL_RESCISAO, "Anuenio Férias Proporcional", 1, anuenioValor, "P", Me.txtCodigoColaborador.Text, somado)
            If Not somado Then Exit Sub
        End If

        'Ferias Periculosidade proporcional

        If insalubridadeMoeda > 0 Then
            AddEvento(FERIAS_PERICULOSIDADE_PROPORCIONAL_RESCISAO, "Periculosidade Férias Proporcional", 1, insalubridadeMoeda, "P", Me.txtCodigoColaborador.Text, somado)
            If Not somado Then Exit Sub
        End If

        'Ferias Outras proporcional

        If outrasMedias > 0 Then

            ' The other additions are divided by 12 only after the zero check, so the divisor is
            ' never applied to an empty total.
            outrasMedias = outrasMedias / 12
            outrasMedias = Math.Round(outrasMedias, 2)

            AddEvento(FERIAS_OUTRAS_MEDIAS_PROPORCIONAL_RESCISAO, "Média Outras Rubricas", 1, outrasMedias, "P", Me.txtCodigoColaborador.Text, somado)

            If Not somado Then Exit Sub

        End If

    End Sub

    Private Sub zerarCampos()
        ' Resets the money fields to zero using a comma as the decimal mark, the format the rest
        ' of the form shows.
        Me.txtSalario.Text = "0,00"
        Me.txtTotalLiquido.Text = "0,00"
        Me.txtTotalDescontos.Text = "0,00"
        Me.txtTotalProventos.Text = "0,00"
        Me.txtSaldoFGTS.Text = "0,00"
        Me.txtValorDepositarFGTS.Text = "0,00"
    End Sub

    ''' <summary>
    ''' Confirms the calculated rescission and queues its eSocial event. It commits pending work,
    ''' then picks S-2299 or S-2399 from the collaborator's category. It inserts a pending event
    ''' with the next id and clears the flag only after the insert succeeds.
    ''' </summary>
    Private Sub btEfetivar_Click(sender As System.Object, e As System.EventArgs) Handles btEfetivar.Click

        Dim tipoColaborador As Integer = 1
        Dim data_rastreamento_atual As Date = Date.Now
        Dim anoMesAtual As String = Microsoft.VisualBasic.Strings.Format(data_rastreamento_atual, "yyyy") & Microsoft.VisualBasic.Strings.Format(data_rastreamento_atual, "MM")
        Dim mesAnoAtual As String = Microsoft.VisualBasic.Strings.Format(data_rastreamento_atual, "MM") & "/" & Microsoft.VisualBasic.Strings.Format(data_rastreamento_atual, "yyyy")

        Dim auxiliar As String

        If tem_rescisao_para_efetivar Then
            auxiliar = "Confirma a efetivação dos valores gerados?"
            If MsgBox(auxiliar, vbQuestion + vbYesNo, "Efetivar Rescisão") = vbYes Then

                Dim sql As String
                Dim rsAuxID As Recordset
                Dim ID As Integer

                ' Issues a COMMIT before the lookups and the insert, so the generated values are
                ' made permanent even if the eSocial insert later fails.
                classMySQL.Executar("COMMIT;", True, True, 0)

                rsAuxID = New Recordset
                ID = 0
                ' IFNULL makes a collaborator without a category count as category 1. A value that
                ' cannot be read falls back to 1 in the Catch.
                sql = "SELECT IFNULL(`id_categoria`,1) id FROM `colaborador` Where id = '" & Replace(Me.txtCodigoColaborador.Text, "'", "''") & "' "

                classMySQL.Consultar(sql, rsAuxID, True, True)
                If rsAuxID.RecordCount > 0 Then
                    Try
                        tipoColaborador = rsAuxID.Fields("id").Value
                    Catch ex As Exception
                        tipoColaborador = 1
                    End Try
                End If

                If Not rsAuxID Is Nothing Then
                    rsAuxID.Close()
                End If

                ' The next id is the current maximum plus one. On an empty table MAX returns NULL,
                ' the assignment throws, the Catch sets 0, and the first id becomes 1.
                sql = "SELECT MAX(IFNULL(`id`,0)) id FROM `eventosEsocial` "

                classMySQL.Consultar(sql, rsAuxID, True, True)
                If rsAuxID.RecordCount > 0 Then
                    Try
                        ID = rsAuxID.Fields("id").Value
                    Catch ex As Exception
                        ID = 0
                    End Try
                End If

                If Not rsAuxID Is Nothing Then
                    rsAuxID.Close()
                End If

                ' Any failure while building or running the insert is reported. The flag is then kept
                ' and the trail is not written.
                Try

                    ID += 1

                    sql = "INSERT INTO `eventosEsocial` ("
                    sql &= "`id`, `evento`, `status`, `data`, `id_empresa`, `pkey`, `identificador`) VALUES ("

                    sql &= "" & ID & ", "

                    ' Category 1 gets the dismissal event text. Every other category gets the
                    ' non-employee termination text.
                    If tipoColaborador = 1 Then
                        sql &= "'S-2299 - Desligamento. - " & Replace(Me.txtNome.Text.Trim(), "'", "''") & "', "
                    Else
                        sql &= "'S-2399 - Trabalhador Sem Vínculo de Emprego/Estatutário - Término. - " & Replace(Me.txtNome.Text.Trim(), "'", "''") & "', "
                    End If

                    sql &= "'" & eSocialPendenteEnvio & "', "
                    sql &= "'" & Microsoft.VisualBasic.Strings.Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    sql &= "" & getEmpresa() & ", "
                    sql &= "'" & GetGUID() & "', "
                    ' The collaborator code goes through CType to Long, so non-numeric text throws
                    ' here and is handled by the Catch below.
                    sql &= "'" & CType(txtCodigoColaborador.Text, Long) & "') "

                    If classMySQL.Executar(sql, True, True, 0) = False Then
                        MsgBox("Problemas ao registrar o evento do eSocial.", MsgBoxStyle.Exclamation, "Processo cancelado")
                        Exit Sub
                    End If

                Catch ex As Exception
                    MsgBox("Problemas ao registrar o evento do eSocial.", MsgBoxStyle.Exclamation, "Processo cancelado")
                    Exit Sub
                End Try

                ' The flag is cleared and the trail is written only after a successful insert, so
                ' a failed attempt can be retried.
                tem_rescisao_para_efetivar = False
                modLocal.GravaRastreamentoFolha("Calculo Rescisão do colaborador " & Me.txtNome.Text.Trim() & " - Efetivação ", anoMesAtual, mesAnoAtual)

            End If
        Else

            auxiliar = "Não existe rescisão para ser efetivada."
            MsgBox(auxiliar, vbExclamation, "Processo cancelado")

        End If

    End Sub

    Private Sub btPesqEvento_Click(sender As System.Object, e As System.EventArgs) Handles btPesqEvento.Click
        PesquisaSimplesEvento()
    End Sub

    ''' <summary>
    ''' Opens the shared search form without blocking and names LocalizarEvento as text as the
    ''' method to return to. That text must keep matching the Public LocalizarEvento below.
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
    ''' Fills the event fields from the evento table. It clears them first, so an unknown id leaves
    ''' the fields empty and hidden. The code is shown with five digits, for example 42 becomes
    ''' "00042". Quantity defaults to 1, and a NULL value shows as "0".
    ''' </summary>
    Public Sub LocalizarEvento(ByVal id As Double)
        Dim sql As String = "select * from evento where id=" & id
        Dim rs As New Recordset
        limparEvento()
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtCodigoEvento.Text = Microsoft.VisualBasic.Strings.Format(id, "00000")
                txtEvento.Text = rs.Fields("descricao").Value & ""

                lblTipo.Visible = True
                lblQuantidade.Visible = True

                lblValor.Visible = True
                txtValor.Visible = True
                txtQuantEvento.Visible = True

                lblTipoOperacao.Visible = True

                ' A tipo_calculo of "P" labels the value as a percentage. Any other value labels
                ' it as money.
                If rs.Fields("tipo_calculo").Value = "P" Then
                    lblTipo.Text = "Percentual (%)"
                Else
                    lblTipo.Text = "Valor (R$)"
                End If


                If rs.Fields("provento").Value = 1 Then
                    lblTipoOperacao.Text = "Provento"
                    lblTipoOperacao.ForeColor = Color.Blue
                Else
                    lblTipoOperacao.Text = "Desconto"
                    lblTipoOperacao.ForeColor = Color.Red
                End If

                txtQuantEvento.Text = "1"

                If Not IsDBNull(rs.Fields("valor").Value) Then
                    txtValor.Text = Microsoft.VisualBasic.Strings.Format(rs.Fields("valor").Value, "Standard")
                Else
                    txtValor.Text = "0"
                End If


            End If
        End If
        ' Focus goes back to the code box with its text selected, so the next code can be typed
        ' over it directly.
        txtCodigoEvento.Focus()
        txtCodigoEvento.SelectAll()
    End Sub

    ''' <summary>
    ''' Hides the detail controls until LocalizarEvento finds an event, and resets quantity and
    ''' value to zero so a stale entry cannot pass validation.
    ''' </summary>
    Private Sub limparEvento()
        txtCodigoEvento.Text = ""
        txtEvento.Text = ""
        lblTipo.Visible = False
        lblTipoOperacao.Visible = False
        lblQuantidade.Visible = False
        txtQuantEvento.Visible = False
        txtQuantEvento.Text = "0"
        lblValor.Visible = False
        txtValor.Visible = False
        txtValor.Text = "0,00"
    End Sub

    Private Sub btLimparEvento_Click(sender As System.Object, e As System.EventArgs) Handles btLimparEvento.Click
        limparEvento()
    End Sub

    Private Sub btnRemover_Click(sender As System.Object, e As System.EventArgs) Handles btnRemover.Click
        ' One confirmation covers all selected rows. Each row's first column, the zero-padded
        ' event code, is converted to a number for the delete.
        If lv.SelectedItems.Count > 0 Then
            If MsgBox("Deseja excluir o evento selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir evento") = MsgBoxResult.No Then Exit Sub
            For Each i As ListViewItem In lv.SelectedItems
                DelEvento(i.SubItems.Item(0).Text, txtCodigoColaborador.Text)
                i.Remove()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes every rescission_evento row of that event for the collaborator, not just one.
    ''' </summary>
    Private Sub DelEvento(ByVal id As Double, ByVal id_colaborador As Double)
        classMySQL.Executar("delete from rescisao_evento where id_colaborador=" & id_colaborador & " and id_evento=" & id, True, True, 0)
    End Sub

    ''' <summary>
    ''' Validation messages are shown all at once. The list row is added only when eventoSalvo shows
    ''' the insert succeeded, and the amounts are reformatted there with the "Standard" format.
    ''' </summary>
    Private Sub btnAdicionar_Click(sender As System.Object, e As System.EventArgs) Handles btnAdicionar.Click
        Dim mensagem As String = ""

        If VerificarCamposEventos(mensagem) = False Then
            MsgBox(mensagem, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        'salvando

        AddEvento(txtCodigoColaborador.Text)
        If Not eventoSalvo Then Exit Sub

        MsgBox("Evento salvo com sucesso.", MsgBoxStyle.Information, "Folha.Net")

        Dim i As New ListViewItem

        i = lv.Items.Add(Microsoft.VisualBasic.Strings.Format(Convert.ToDouble(txtCodigoEvento.Text), "00000"))
        i.SubItems.Add(txtEvento.Text)
        i.SubItems.Add(Microsoft.VisualBasic.Strings.Format(Convert.ToDouble(txtQuantEvento.Text), "Standard"))
        i.SubItems.Add(Microsoft.VisualBasic.Strings.Format(Convert.ToDouble(txtValor.Text), "Standard"))
        i.SubItems.Add(lblTipo.Text)
        i.SubItems.Add(lblTipoOperacao.Text)

        limparEvento()
    End Sub

    ''' <summary>
    ''' Checks every field instead of stopping at the first problem, and appends each message so the
    ''' user sees them all. Quantity and value are compared with 0 as numbers through implicit
    ''' conversion.
    ''' </summary>
    Private Function VerificarCamposEventos(ByRef mensagem As String) As Boolean
        VerificarCamposEventos = True

        If txtCodigoColaborador.Text.Length <= 0 Then
            VerificarCamposEventos = False
            mensagem &= "Código do colaborador é obrigatório." & vbCrLf
        End If

        If txtCodigoEvento.Text.Length <= 0 Then
            VerificarCamposEventos = False
            mensagem &= "Código do evento é obrigatório." & vbCrLf
        End If

        If txtQuantEvento.Text.Length <= 0 Then
            VerificarCamposEventos = False
            mensagem &= "Quantidade é obrigatória." & vbCrLf
        Else
            If txtQuantEvento.Text = 0 Then
                VerificarCamposEventos = False
                mensagem &= "Quantidade não pode ser zero(0)." & vbCrLf
            End If
        End If

        If txtValor.Text.Length <= 0 Then
            VerificarCamposEventos = False
            mensagem &= "Valor é obrigatório." & vbCrLf
        Else
            If txtValor.Text = 0 Then
                VerificarCamposEventos = False
                mensagem &= "Valor não pode ser zero(0)." & vbCrLf
            End If
        End If
    End Function

    ''' <summary>
    ''' NumeroSql converts both amounts before any SQL is built, so text it cannot parse stops the
    ''' save with eventoSalvo still False.
    ''' </summary>
    Private Sub AddEvento(ByVal id_colaborador As Integer)
        eventoSalvo = False
        Dim quantidade As String = Nothing
        Dim valor As String = Nothing
        If Not NumeroSql(txtQuantEvento.Text, quantidade) OrElse Not NumeroSql(txtValor.Text, valor) Then
            MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If

        Dim sql As String = "insert into rescisao_evento set "
        sql &= "id_colaborador=" & id_colaborador & ","
        sql &= "id_evento=" & CLng(txtCodigoEvento.Text) & ","
        sql &= "descricao='" & Replace(txtEvento.Text, "'", "''") & "',"
        sql &= "quantidade=" & quantidade & ","
        sql &= "valor=" & valor & ","
        ' tipo, base_calculo and tipo_calculo are copied from the evento row through subqueries,
        ' so the rescission row keeps the event's settings as they were when it was saved.
        sql &= "tipo=(select `tipo` from `evento` where `id`=" & CLng(txtCodigoEvento.Text) & "),"
        sql &= "base_calculo=(select `base_calculo` from `evento` where `id`=" & CLng(txtCodigoEvento.Text) & "),"
        sql &= "tipo_calculo=(select `tipo_calculo` from `evento` where `id`=" & CLng(txtCodigoEvento.Text) & ")"

        If classMySQL.Executar(sql, True, True, 0) = False Then
            MsgBox("Problemas ao salvar o Evento.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Exit Sub
        End If
        eventoSalvo = True
    End Sub

    ''' <summary>
    ''' Turns a comma-decimal amount into SQL number text. Dots are removed as thousand separators
    ''' and the comma becomes the decimal point. For example, "1.234,56" becomes "1234.56", and the
    ''' "R" format with the invariant culture always writes a dot. Empty or non-numeric text returns
    ''' False.
    ''' </summary>
    Private Function NumeroSql(ByVal texto As String, ByRef resultado As String) As Boolean
        Dim numero As Double
        Dim normalizado As String = Replace(Replace(texto, ".", ""), ",", ".")
        If Not Double.TryParse(normalizado, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, numero) Then
            Return False
        End If
        resultado = numero.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        Return True
    End Function

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        classPrincipal.SomenteDouble(e.KeyChar, txtValor, False)
    End Sub

    Private Sub txtCodigoEvento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigoEvento.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, txtCodigoEvento, False)
    End Sub

    ''' <summary>
    ''' Enter on an empty code clears the event. Enter on a numeric code looks it up and suppresses
    ''' the key. F3 opens the search form.
    ''' </summary>
    Private Sub txtCodigoEvento_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigoEvento.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCodigoEvento.Text.Trim = "" Then
                btLimparEvento.PerformClick()
            ElseIf IsNumeric(txtCodigoEvento.Text) Then
                e.SuppressKeyPress = True
                LocalizarEvento(txtCodigoEvento.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            PesquisaSimplesEvento()
        End If
    End Sub

    ''' <summary>
    ''' An empty selection is ignored. Any other change calls the parameterless
    ''' calcularTempoServico, not the three-argument overload in this file.
    ''' </summary>
    Private Sub cmb_tipo_aviso_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_tipo_aviso.SelectedIndexChanged
        If cmb_tipo_aviso.Text = "" Then
            Exit Sub
        End If
        Call calcularTempoServico()
    End Sub

    ''' <summary>
    ''' The abono is one percent of the base per full year of service, so 2000 with 5 years gives
    ''' 100.00 and a quantity of 5. Periculosidade is set to 30% of the base, 600.00 for 2000, when
    ''' any row of that event exists in the year up to mes. Otherwise the argument is left as the
    ''' caller passed it.
    ''' </summary>
    Private Sub BuscarVantagens(id_colaborador As Double, ano As Integer, mes As String, ByRef vantagemPericulosidade As Double, ByRef vantagemAbono As Double, salario_base As Double, _
                                                         ByRef quantidadeAbono As Double)

        Dim rsAuxFolha As New Recordset
        Dim sql As String
        Dim tempoServico As Integer

        Dim ano_mes_inicio As String = ano & "01"
        Dim ano_mes_final As String = ano & mes

        calcularTempoServico(id_colaborador, tempoServico, txtDataDemissao.Text)

        vantagemAbono = salario_base * tempoServico / 100
        vantagemAbono = Math.Round(vantagemAbono, 2)
        quantidadeAbono = tempoServico

        sql = "SELECT * FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador
        sql &= " AND `ano_mes` >=  " & ano_mes_inicio & " AND `ano_mes` <= " & ano_mes_final
        sql &= " AND `id_evento` = " & modEventos.PERICULOSIDADE

        If classMySQL.Consultar(sql, rsAuxFolha, True, True) Then
            If rsAuxFolha.RecordCount > 0 Then
                vantagemPericulosidade = salario_base * 30 / 100
                vantagemPericulosidade = Math.Round(vantagemPericulosidade, 2)
            End If
            rsAuxFolha.Close()
        End If

    End Sub

    ''' <summary>
    ''' Counts full years between admission and the given end date as total days divided by 365,
    ''' truncated, so 1900 days gives 5. Math.Abs makes the order of the two dates irrelevant. A
    ''' collaborator not found, or a failed query, leaves total at 0 and returns 0 years.
    ''' </summary>
    Private Sub calcularTempoServico(id_colaborador As Integer, ByRef tempoServico As Integer, dataFimMes As String)

        Dim rsAuxFolha As New Recordset
        Dim sql As String
        Dim dataAdmissao, dataFimCalculo As DateTime
        Dim diff As TimeSpan
        Dim total As Double


        ' The end date is converted from the text the caller passes, so it must be in a format
        ' that converts to a date.
        dataFimCalculo = dataFimMes

        sql = "Select `data_admissao` FROM `colaborador` WHERE `id` =" & id_colaborador


        tempoServico = 0

        If classMySQL.Consultar(sql, rsAuxFolha, True, True) Then
            If rsAuxFolha.RecordCount > 0 Then
                dataAdmissao = rsAuxFolha.Fields("data_admissao").Value

                diff = dataFimCalculo - dataAdmissao
                total = Math.Abs((diff.TotalDays) / 365)
            End If
            rsAuxFolha.Close()
        End If


        tempoServico = Int(total)

    End Sub
End Class
