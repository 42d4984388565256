' Builds a list of daily time-clock entries, typed by hand for one looked-up worker or loaded from
' an .xlsx sheet, and writes them into the relogio_horarios table. Every list row uses the same
' ten-column layout (date, name, morning in, morning out, morning hours, afternoon in, afternoon
' out, afternoon hours, total, worker code), and the constants below name the columns that
' efetivarInformacoes reads back. Hand entry goes through VerificarCampos and Calcular, while
' import goes through carregaInfoRelogio. Saving opens one transaction; for each row it makes sure
' the month's day rows exist, checks that all four times are present, and updates that day. Any
' failure issues ROLLBACK; otherwise it commits and writes a trace record.
Imports Modulos
Imports Apoio.UI


Public Class FrmRelogioManual

    ''' <summary>
    ''' Column indexes into each lsTratamento row. Columns 1, 4, 7 and 8 (name and computed hours)
    ''' are never read back when saving.
    ''' </summary>
    Private Const data As Integer = 0
    Private Const entrada As Integer = 2
    Private Const saidaAlmoco As Integer = 3
    Private Const retornoAlmoco As Integer = 5
    Private Const saida As Integer = 6
    Private Const codColaborador As Integer = 9

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

#Region "Inserir estes código em todos OCX e Forms"

        Private Sub txtCodigoColaborador_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoColaborador.KeyPress
            classPrincipal.SomenteInteger(e.KeyChar, txtCodigoColaborador, False)
        End Sub

    ''' <summary>
    ''' Enter on a blank code clears the form through the clear button. Enter on numeric text looks
    ''' the worker up, and SuppressKeyPress keeps the Enter key from being processed further. F3
    ''' opens the search window.
    ''' </summary>
    Private Sub txtCodigoColaborador_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCodigoColaborador.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCodigoColaborador.Text.Trim = "" Then
                btLimparColaborador.PerformClick()
            ElseIf IsNumeric(txtCodigoColaborador.Text) Then
                e.SuppressKeyPress = True
                Call Localizar(txtCodigoColaborador.Text)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            Call PesquisaSimples()
        End If
    End Sub

    Private Sub btLimparColaborador_Click(sender As Object, e As EventArgs) Handles btLimparColaborador.Click
        classPrincipal.LimparForm(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Opens the search window without making it modal. p2MetodoOrigem carries the name of the
    ''' public Localizar method as plain text, so that method and this string are tied only by name.
    ''' </summary>
    Private Sub PesquisaSimples()
        Dim frm = New frmPesquisaSimples()
        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "Localizar"
        frm.p5OrdemListagem = "`id`,`nome`"

        ' The table and column sets follow the same radio-button choice that Localizar uses, so a
        ' search and a lookup always hit the same table.
        If rbColaborador.Checked = True Then
            frm.p3Tabela = "colaborador"
            frm.p6Colunas = colaboradorPesqP6
            frm.p7ColunasLista = colaboradorPesqP7
            frm.p8ColunasFiltro = colaboradorPesqP8
        Else
            frm.p3Tabela = "autonomo"
            frm.p6Colunas = autonomoPesqP6
            frm.p7ColunasLista = autonomoPesqP7
            frm.p8ColunasFiltro = autonomoPesqP8
        End If

        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Text from the code box is converted to Double when passed in. When a row is found, the
    ''' fields are overwritten with the stored values: typing 0012 finds id 12 and the box then
    ''' shows 12. When no row is found or the query fails, both fields are left unchanged.
    ''' </summary>
    Public Sub Localizar(id As Double)
        Dim query_string = ""
        Dim rs As New ADODB.Recordset

        If rbColaborador.Checked = True Then
            query_string = "SELECT id, nome FROM colaborador WHERE id = " & id & " "
        Else
            query_string = "SELECT id, nome FROM autonomo WHERE id = " & id & " "
        End If
        If classMySQL.Consultar(query_string, rs, True, True) = True Then
            If rs.RecordCount > 0 Then
                txtNome.Text = rs.Fields("nome").Value.ToString
                txtCodigoColaborador.Text = rs.Fields("id").Value.ToString
            End If

        End If
    End Sub

    Private Sub btPesqColaborador_Click(sender As Object, e As EventArgs) Handles btPesqColaborador.Click
        PesquisaSimples()
    End Sub

    ''' <summary>
    ''' Adds one hand-typed day after validation. Each four-digit time such as 0730 is split by Mid
    ''' into 07:30 before it is stored and measured.
    ''' </summary>
    Private Sub btnAdicionar_Click(sender As Object, e As EventArgs) Handles btnAdicionar.Click
        Dim msgCriticas As String = ""
        Dim item As New ListViewItem

        If Not VerificarCampos(msgCriticas) Then
            MsgBox(msgCriticas, vbExclamation, "Informação requerida")
            Exit Sub
        End If

        Dim horasManha As String
        Dim horasTarde As String
        Dim time3 As TimeSpan
        Dim ret_Total As String
        Dim entradaManha As String
        Dim saidaManha As String
        Dim entradaTarde As String
        Dim saidaTarde As String

        entradaManha = Mid(txtManhaEntrada.Text, 1, 2) & ":" & Mid(txtManhaEntrada.Text, 3, 2)
        saidaManha = Mid(txtManhaSaida.Text, 1, 2) & ":" & Mid(txtManhaSaida.Text, 3, 2)
        entradaTarde = Mid(txtTardeEntrada.Text, 1, 2) & ":" & Mid(txtTardeEntrada.Text, 3, 2)
        saidaTarde = Mid(txtTardeSaida.Text, 1, 2) & ":" & Mid(txtTardeSaida.Text, 3, 2)

        ' Columns are added in the order the index constants expect. The item created at the
        ' declaration is replaced by the one that Items.Add returns.
        item = lsTratamento.Items.Add(dataCadastro.Text)
        item.SubItems.Add(txtNome.Text)

        item.SubItems.Add(entradaManha)
        item.SubItems.Add(saidaManha)
        ' Calcular returns H:MM, for example 07:30 to 12:00 gives 4:30. TimeSpan.Parse reads that
        ' as hours and minutes.
        horasManha = Calcular(entradaManha, saidaManha)
        item.SubItems.Add(horasManha)

        item.SubItems.Add(entradaTarde)
        item.SubItems.Add(saidaTarde)
        horasTarde = Calcular(entradaTarde, saidaTarde)
        item.SubItems.Add(horasTarde)

        Dim time1 As TimeSpan = TimeSpan.Parse(horasManha)
        Dim time2 As TimeSpan = TimeSpan.Parse(horasTarde)
        ' The sum is shown in TimeSpan form: 4:30 plus 4:00 gives 08:30:00.
        time3 = time1 + time2
        ret_Total = time3.ToString
        item.SubItems.Add(ret_Total)

        item.SubItems.Add(txtCodigoColaborador.Text)

        ' Only the four time boxes are cleared. The worker and date stay filled in, so further
        ' days can be added for the same person.
        txtManhaEntrada.Text = ""
        txtManhaSaida.Text = ""

        txtTardeEntrada.Text = ""
        txtTardeSaida.Text = ""
    End Sub
    ''' <summary>
    ''' Collects one message per failed check into mensagem, which is passed by reference, and
    ''' returns False if any check failed.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        Dim ret As Boolean = True

        If txtCodigoColaborador.Text.Length > 0 Then
            If txtNome.Text.Length <= 0 Then
                ret = False
                mensagem = mensagem & "O Campo nome do colaborador é obrigátorio" & vbNewLine
            End If

        Else
            ret = False
            mensagem = mensagem & "O Campo colaborador é obrigátorio" & vbNewLine
        End If
        ' The time boxes are treated as HHMM digit strings, so anything shorter than four
        ' characters counts as missing.
        If txtManhaEntrada.Text.Length < 4 Then
            mensagem = mensagem & "O Campo Entrada manhã é obrigátoria" & vbNewLine
            ret = False
        End If

        If txtManhaSaida.Text.Length < 4 Then
            ret = False
            mensagem = mensagem & "O Campo Saída manhã é obrigátoria" & vbNewLine
        End If

        If txtTardeEntrada.Text.Length < 4 Then
            ret = False
            mensagem = mensagem & "O Campo Entrada tarde é obrigátoria" & vbNewLine
        End If

        If txtTardeSaida.Text.Length < 4 Then
            ret = False
            mensagem = mensagem & "O Campo Saída tarde é obrigátoria" & vbNewLine
        End If

        ' Order checks run only when every field passed, because CLng needs all four texts. Times
        ' are compared as integers, for example 0730 becomes 730 and 1200 becomes 1200, which
        ' keeps clock order for zero-padded HHMM.
        If ret Then
            If CLng(txtManhaEntrada.Text) > CLng(txtManhaSaida.Text) Then
                ret = False
                mensagem = mensagem & "O Horário de entrada está manior que o Horário de saída (manhã)" & vbNewLine
            End If
            If CLng(txtTardeEntrada.Text) > CLng(txtTardeSaida.Text) Then
                ret = False
                mensagem = mensagem & "O Horário de entrada está manior que o Horário de saída (tarde)" & vbNewLine
            End If

            If CLng(txtTardeEntrada.Text) < CLng(txtManhaSaida.Text) Then
                ret = False
                mensagem = mensagem & "O Horário de saída da manhã está manior que o Horário de entrada da tarde" & vbNewLine
            End If
        End If

        ' A worker may have only one list row per date. Column 9 holds the code and column 0 holds
        ' the date text, matched exactly against dataCadastro.Text. This message replaces mensagem
        ' rather than appending to it.
        If ret Then
            For i As Integer = 0 To lsTratamento.Items.Count - 1
                If Trim(lsTratamento.Items.Item(i).SubItems(9).Text) = Trim(txtCodigoColaborador.Text) And Trim(lsTratamento.Items.Item(i).SubItems(0).Text) = dataCadastro.Text Then
                    ret = False
                    mensagem = "Existe um lançamento para essa data deste colaborador na lista" & vbNewLine
                    Exit For
                End If
            Next
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Both times get the same fixed date prefix, so CDate parses them as the same day and DateDiff
    ''' with "N" returns whole minutes between them.
    ''' </summary>
    Public Function Calcular(entrada As String, saida As String) As String
        Dim Total As Double
        Dim horas As Double
        Dim minutos As Double
        Dim minutos_ponto As String
        Dim dataEntrada As String
        Dim dataSaida As String

        dataEntrada = "05/10/2010 " & entrada
        dataSaida = "05/10/2010 " & saida
        Total = DateDiff("N", CDate(dataEntrada), CDate(dataSaida))
        ' Int rounds down, so the minutes are the remainder after whole hours: 13:00 to 17:45 is
        ' 285 minutes, which gives 4 hours and 45 minutes.
        horas = Int(Total / 60)
        minutos = Total - (horas * 60)
        If minutos < 0 Then
            minutos = minutos * (-1)
        End If
        ' The Double becomes text, and a single digit is padded so that 5 minutes prints as 4:05.
        ' Hours are never padded.
        minutos_ponto = minutos
        If minutos_ponto.Length = 1 Then
            minutos_ponto = "0" & minutos
        End If
        Return horas & ":" & minutos_ponto
    End Function

    Private Sub btnRemover_Click(sender As Object, e As EventArgs) Handles btnRemover.Click
        If lsTratamento.SelectedItems.Count > 0 Then
            If MsgBox("Deseja excluir o lançamento selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excluir lançamento") = MsgBoxResult.No Then Exit Sub
            ' Only the list is changed; relogio_horarios is written by Efetivar.
            For Each item As ListViewItem In lsTratamento.SelectedItems
                item.Remove()
            Next
        Else
            MsgBox("Selecione o lançamento para remover.", MsgBoxStyle.Exclamation, "Folha.Net")
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        efetivarInformacoes()
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted MySQL literal by doubling each backslash and each
    ''' quote, so O'B\ becomes O''B\\.
    ''' </summary>
    Private Function TextoSql(valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Disables the form behind a wait window and wraps every row's writes in one transaction
    ''' opened with START TRANSACTION. Each exit path re-enables the form and closes the wait
    ''' window.
    ''' </summary>
    Private Sub efetivarInformacoes()
        Dim frm = New Apoio.UI.frmAguarde
        Me.Enabled = False
        frm.Show(Me)
        Dim sqlRelogio As String
        Dim rs As New ADODB.Recordset
        Dim ano As String
        Dim mes As String
        Dim dia As String
        Dim dataPonto As String
        Dim sqlAperturaRelogio As String
        Dim sqlFechamentoRelogio As String
        Dim mesCalculo As Integer
        Dim validaHoras As String
        Dim registroSalvoOK As Boolean
        Dim contReg As Integer

        sqlAperturaRelogio = ""
        sqlFechamentoRelogio = ""
        validaHoras = ""

        registroSalvoOK = True
        contReg = 0
        Dim sql1 As String
        sql1 = "START TRANSACTION;"
        classMySQL.Executar(sql1, True, True, 0)

        Try

        For cont = 0 To lsTratamento.Items.Count - 1
            ' The date text in column 0 is parsed by CDate, then rebuilt as zero-padded
            ' year-month-day for the WHERE clause: month 3 becomes 03 and day 7 becomes 07.
            ano = Year(CDate(lsTratamento.Items.Item(cont).SubItems(data).Text))
            mes = Month(CDate(lsTratamento.Items.Item(cont).SubItems(data).Text))
            If Len(mes) = 1 Then
                mes = "0" & mes
            End If
            dia = DateAndTime.Day(CDate(lsTratamento.Items.Item(cont).SubItems(data).Text))
            If Len(dia) = 1 Then
                dia = "0" & dia
            End If
            dataPonto = ano & "-" & mes & "-" & dia
            ' These two month labels are overwritten on each pass, so the trace record at the end
            ' carries the month of the last row only.
            sqlAperturaRelogio = ano & mes
            sqlFechamentoRelogio = mes & "/" & ano
            mesCalculo = DateTime.DaysInMonth(ano, mes)

            ' The day rows must exist before the update, because the UPDATE below only changes
            ' rows that are already there and would otherwise match nothing. salvarDiasRelogio
            ' issues its own ROLLBACK before reporting failure, so none is sent here.
            salvarDiasRelogio(mesCalculo, mes, ano, Trim(lsTratamento.Items.Item(cont).SubItems(codColaborador).Text), registroSalvoOK)
            If registroSalvoOK = False Then
                MsgBox("Problemas ao processar a efetivação do relógio.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                Me.Enabled = True
                frm.Close()
                Exit Sub
            End If

            ' Reads the four stored times from the list, and any blank one cancels the whole
            ' batch.
            verificarHoras(Trim(lsTratamento.Items.Item(cont).SubItems(entrada).Text), Trim(lsTratamento.Items.Item(cont).SubItems(saidaAlmoco).Text), Trim(lsTratamento.Items.Item(cont).SubItems(retornoAlmoco).Text), Trim(lsTratamento.Items.Item(cont).SubItems(saida).Text), validaHoras)
            If validaHoras = "N" Then
                MsgBox("Problemas ao processar a efetivação do relógio, está faltando horário.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                Dim sql4 As String
                sql4 = "ROLLBACK;"
                classMySQL.Executar(sql4, True, True, 0)
                Me.Enabled = True
                frm.Close()
                Exit Sub
            End If

            ' Overwrites the day with the four list times and clears the extra punch slots, the
            ' occurrence and the observation. The row is matched by worker id and the zero-padded
            ' date.
            sqlRelogio = "update relogio_horarios set "
            sqlRelogio = (sqlRelogio & "ponto1='" & TextoSql(Trim(lsTratamento.Items.Item(cont).SubItems(entrada).Text)) & "',")
            sqlRelogio = (sqlRelogio & "ponto2='" & TextoSql(Trim(lsTratamento.Items.Item(cont).SubItems(saidaAlmoco).Text)) & "',")
            sqlRelogio = (sqlRelogio & "ponto3='" & TextoSql(Trim(lsTratamento.Items.Item(cont).SubItems(retornoAlmoco).Text)) & "',")
            sqlRelogio = (sqlRelogio & "ponto4='" & TextoSql(Trim(lsTratamento.Items.Item(cont).SubItems(saida).Text)) & "',")
            sqlRelogio = sqlRelogio & "ponto5='',"
            sqlRelogio = sqlRelogio & "ponto6='',"
            sqlRelogio = sqlRelogio & "ponto7='',"
            sqlRelogio = sqlRelogio & "ponto8='',"
            sqlRelogio = sqlRelogio & "ponto9='',"
            sqlRelogio = sqlRelogio & "ponto10='',"
            sqlRelogio = sqlRelogio & "id_ocorrencia=0,"
            sqlRelogio = sqlRelogio & "descricao_ocorrencia='',"
            sqlRelogio = sqlRelogio & "observacao=''"
            sqlRelogio = (sqlRelogio & " where id_colaborador =" & CInt(Trim(lsTratamento.Items.Item(cont).SubItems(codColaborador).Text)) & " and data = '" & dataPonto & "'")

            If classMySQL.Executar(sqlRelogio, True, True, 0) = False Then
                MsgBox("Problemas ao processar a efetivação do relógio.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                Dim sql2 As String
                sql2 = "ROLLBACK;"
                classMySQL.Executar(sql2, True, True, 0)
                Me.Enabled = True
                frm.Close()
                Exit Sub
            End If

            ' Counts the rows updated, for the trace message.
            contReg = contReg + 1
        Next
        Catch ex As Exception
            classMySQL.Executar("ROLLBACK;", True, True, 0)
            Me.Enabled = True
            frm.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")
            Exit Sub
        End Try

        ' With an empty list the transaction still opens and commits, and the trace reports 0 rows
        ' with empty month labels.
        Dim sql3 As String
        sql3 = "COMMIT;"
        classMySQL.Executar(sql3, True, True, 0)
        MsgBox("Efetivação finalizada com sucesso.", vbExclamation, "Folha")
        Call GravaRastreamentoPonto("Importação Manual - " & contReg & " Registros Atualizados. ", sqlAperturaRelogio, sqlFechamentoRelogio)

        Me.Enabled = True
        frm.Close()
    End Sub

    Private Sub btImportar_Click(sender As Object, e As EventArgs) Handles btImportar.Click
        exportar()
    End Sub

    ''' <summary>
    ''' Loads rows from the "Horario" sheet of an .xlsx file into the list, replacing what was
    ''' there. If the dialog is cancelled, FileName is empty and File.Exists fails, so the list is
    ''' left as it was.
    ''' </summary>
    Private Sub exportar()
        Dim frm = New Apoio.UI.frmAguarde
        Try
            ofd.Title = "Abir arquivo texto de exportação do ponto"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"
            ofd.FileName = ""
            ofd.ShowDialog(Me)
            Dim nome_arquivo_dados = ofd.FileName
            frm.Show(Me)
            Me.Enabled = False
            If IO.File.Exists(nome_arquivo_dados) Then
                Dim item As New ListViewItem
                Dim excelOBJ As New GemBox.Spreadsheet.ExcelFile
                ' These strings are column letters. They are joined to the row number to make cell
                ' references such as C5.
                Dim cod_funcionario As Integer = 0,
                    codFuncionario As String = "A",
                    DataE As String = "B",
                    HorarioE As String = "C",
                    LocalOrigemE As String = "D",
                    LocalDestinoE As String = "E",
                    HorarioF As String = "F"
                lsTratamento.Items.Clear()
                excelOBJ.LoadXlsx(nome_arquivo_dados, GemBox.Spreadsheet.XlsxOptions.None)
                Dim codigo As String,
                    datado As String,
                    Ent As String,
                    Said_Almoco As String,
                    RetAlmoco As String,
                    Sai As String
                ' Row 1 is skipped. Reading stops at the first row whose code cell is empty, so
                ' everything after a blank code is ignored.
                For i = 2 To excelOBJ.Worksheets("Horario").Rows.Count
                    codigo = excelOBJ.Worksheets("Horario").Cells(codFuncionario + i.ToString).Value
                    datado = excelOBJ.Worksheets("Horario").Cells(DataE + i.ToString).Value
                    Ent = excelOBJ.Worksheets("Horario").Cells(HorarioE + i.ToString).Value
                    Said_Almoco = excelOBJ.Worksheets("Horario").Cells(LocalOrigemE + i.ToString).Value
                    RetAlmoco = excelOBJ.Worksheets("Horario").Cells(LocalDestinoE + i.ToString).Value
                    Sai = excelOBJ.Worksheets("Horario").Cells(HorarioF + i.ToString).Value
                    If codigo = "" Then
                        Me.Enabled = True
                        frm.Close()
                        Exit Sub
                    Else
                        ' Cell values are converted to String on assignment. The times are passed
                        ' on exactly as the sheet holds them.
                        carregaInfoRelogio(codigo, datado, Ent, Said_Almoco, RetAlmoco, Sai)
                    End If
                Next

            End If
            Me.Enabled = True
            frm.Close()
        Catch ex As Exception
            Me.Enabled = True
            frm.Close()
            MsgBox(ex.Message, vbExclamation, "Atenção")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a row with the same layout as hand entry, except that column 1 gets an empty text
    ''' instead of a name. No validation or duplicate check runs here. The times must already be in
    ''' H:MM form, or Calcular or TimeSpan.Parse throws, and that exception ends the import through
    ''' the handler in exportar.
    ''' </summary>
    Private Sub carregaInfoRelogio(codFuncionario As String, Data As String, entrada As String, saidaAlmoco As String, retornoAlmoco As String, saida As String)
        Dim item As New ListViewItem
        Dim observacao As String
        Dim saidaHT1 As String
        Dim saidaHT2 As String

        observacao = ""

        item = lsTratamento.Items.Add(Data)
        item.SubItems.Add(observacao)
        item.SubItems.Add(entrada)
        item.SubItems.Add(saidaAlmoco)
        saidaHT1 = Calcular(entrada, saidaAlmoco)
        item.SubItems.Add(saidaHT1)

        item.SubItems.Add(retornoAlmoco)
        item.SubItems.Add(saida)
        saidaHT2 = Calcular(retornoAlmoco, saida)
        item.SubItems.Add(saidaHT2)

        Dim time1 As TimeSpan
        Dim time2 As TimeSpan
        Dim time3 As TimeSpan
        Dim ret_Total As String

        time1 = TimeSpan.Parse(saidaHT1)
        time2 = TimeSpan.Parse(saidaHT2)
        time3 = time1 + time2
        ret_Total = time3.ToString

        item.SubItems.Add(ret_Total)

        item.SubItems.Add(codFuncionario)
    End Sub

    ''' <summary>
    ''' Creates one relogio_horarios row per day of the month for the worker, but only when no row
    ''' exists yet for that worker and year-month. A month that is already partly present is never
    ''' filled in. registroSalvoOK is set to True only when the method reaches its end.
    ''' </summary>
    Private Sub salvarDiasRelogio(diasDoMes As Integer, dataMes As String, dataAno As String, cod_colaborador As Integer, ByRef registroSalvoOK As Boolean)
        Dim sql As String
        Dim rs As New ADODB.Recordset
        Dim diaSemana As Integer
        Dim nomeDiaSemana As String
        Dim mesMysql As String
        mesMysql = dataAno & dataMes

        ' mesMysql is the year followed by the two-digit month, the same form as
        ' sqlAperturaRelogio.
        sql = "select * from relogio_horarios where ano_mes = " & mesMysql & " AND id_colaborador = " & cod_colaborador
        If classMySQL.Consultar(sql, rs, True, True) = True Then
            If rs.RecordCount <= 0 Then
                Dim dataM As DateTime
                Dim data As String

                For cont = 1 To diasDoMes
                    ' The day number is not zero-padded in the stored date text, so day 5 ends in
                    ' -5.
                    data = CStr(dataAno & "-" & dataMes & "-" & cont)
                    dataM = CDate(cont & "/" & dataMes & "/" & dataAno)

                    ' DayOfWeek counts from 0 for Sunday to 6 for Saturday. The day name uses the
                    ' current culture's full weekday name.
                    diaSemana = CInt(dataM.DayOfWeek)
                    nomeDiaSemana = String.Format("{0:dddd}", dataM)

                    sql = "insert into relogio_horarios set "
                    sql = (sql & "id_colaborador=" & cod_colaborador & ",")
                    sql = (sql & "data='" & data & "',")
                    sql = (sql & "id_diaSemana=" & diaSemana & ",")
                    sql = sql & "id_ocorrencia=0,"
                    sql = (sql & "nome_diaSemana='" & nomeDiaSemana & "',")
                    sql = (sql & "ano_mes='" & mesMysql & "' ")
                    ' On a failed insert, rows inserted so far are rolled back together with the
                    ' caller's transaction.
                    If classMySQL.Executar(sql, True, True, 0) = False Then
                        registroSalvoOK = False
                        MsgBox("Problemas ao processar as ocorrências do relógio.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Processo cancelado")
                        Dim sql9 As String
                        sql9 = "ROLLBACK;"
                        classMySQL.Executar(sql9, True, True, 0)
                        Exit Sub
                    End If

                Next
            End If
            rs.Close()
        Else
            registroSalvoOK = False
            classMySQL.Executar("ROLLBACK;", True, True, 0)
            Exit Sub
        End If

        registroSalvoOK = True

    End Sub

    ''' <summary>
    ''' Sets horas_ok to S, or to N when any of the four times is an empty string. The caller trims
    ''' the values first.
    ''' </summary>
    Private Sub verificarHoras(horaEntrada As String, horaSaidaAlmoco As String, horaEntradaAlmoco As String, horaSaida As String, ByRef horas_ok As String)
        horas_ok = "S"
        If horaEntrada = "" Then
            horas_ok = "N"
        Else
            If horaSaidaAlmoco = "" Then
                horas_ok = "N"
            Else
                If horaEntradaAlmoco = "" Then
                    horas_ok = "N"
                Else
                    If horaSaida = "" Then
                        horas_ok = "N"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching between the two tables clears the code and name, so a code looked up in one table
    ''' is never kept while the other is selected.
    ''' </summary>
    Private Sub rbColaborador_Click(sender As Object, e As EventArgs) Handles rbColaborador.Click
        If rbColaborador.Checked = True Then
            txtCodigoColaborador.Text = ""
            txtNome.Text = ""
        End If
    End Sub

    Private Sub rbAutonomo_CheckedChanged(sender As Object, e As EventArgs) Handles rbAutonomo.CheckedChanged
        If rbAutonomo.Checked = True Then
            txtCodigoColaborador.Text = ""
            txtNome.Text = ""
        End If
    End Sub

    Private Sub FrmRelogioManual_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
