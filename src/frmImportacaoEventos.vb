' Imports payroll event values for the open period from an .xlsx spreadsheet into
' colaborador_evento. On load, the form reads the open month/year from fechamento_competencia into
' txtMesAno. The events button reads the sheet "EVENTOS" row by row, and prepararLista turns each
' filled event cell into one row of lvEventos. The confirm button then walks lvEventos inside one
' transaction: it checks the numeric columns, deletes any existing row for the same employee,
' period and event, and inserts the new one. lvEventos is the only state shared between loading
' and saving, and salvarEventos reads its columns by position, so the column order set in
' prepararLista must stay in step with it.
Imports ADODB
Imports System.IO
Imports Modulos.classMySQL
Imports Apoio.UI
Imports GemBox.Spreadsheet

''' <summary>
''' Form state lives in its controls: txtMesAno holds the period, ofd picks the file, and lvEventos
''' holds one row per employee event waiting to be saved.
''' </summary>
Public Class FrmImportacaoEventos

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub FrmImportacaoEventos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        carregarAnoMesAberto()
    End Sub

    ''' <summary>
    ''' Fills txtMesAno from the first row of fechamento_competencia whose fechado is null or 0. If
    ''' the query fails or finds no open row, it shows the same warning and leaves txtMesAno empty,
    ''' and btEfetivar_Click then refuses to save.
    ''' </summary>
    Private Sub carregarAnoMesAberto()
        Try

            'pego a data do sistema - mês e ano

            Dim hoje As Date

            hoje = Date.Now

            Dim strSQL As String = String.Empty
            Dim rsFechamento As New ADODB.Recordset
            Dim strMes As String = String.Empty
            Dim strAno As String = String.Empty

            'pego o ano e mes da competência aberta

            strSQL = "Select * from fechamento_competencia where ifnull(fechado,0)=0 "

            ' All three failure branches show the same message, so the user cannot tell a failed
            ' query from a missing open period.
            If Consultar(strSQL, rsFechamento, True, True) Then
                If rsFechamento.RecordCount > 0 Then
                    If rsFechamento.EOF = False Then
                        ' IIf evaluates both arguments, so Value is read in both cases. A null mes
                        ' or ano becomes an empty string, which shortens the text that
                        ' salvarEventos later slices by position.
                        strMes = IIf(IsDBNull(rsFechamento.Fields("mes").Value), "", rsFechamento.Fields("mes").Value)
                        strAno = IIf(IsDBNull(rsFechamento.Fields("ano").Value), "", rsFechamento.Fields("ano").Value)
                        ' Month and year are joined with no separator. salvarEventos assumes a
                        ' two-character month followed by a four-character year, so a one-digit
                        ' month stored as "3" would shift every character it slices.
                        txtMesAno.Text = strMes & strAno
                    Else
                        MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                        Exit Sub
                    End If
                Else
                    MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                    Exit Sub
                End If
            Else
                MsgBox("Erro na obtenção da competência, não existe competência aberta para prosseguir.", MsgBoxStyle.Exclamation, "ERRO")
                Exit Sub

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Starts the spreadsheet load into lvEventos, replacing whatever the list held before.
    ''' </summary>
    Private Sub btEventos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEventos.Click
        exportarEventos()
    End Sub

    ''' <summary>
    ''' Only emptiness is checked here; the MMAAAA layout itself is checked nowhere before CInt in
    ''' salvarEventos.
    ''' </summary>
    Private Sub btEfetivar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEfetivar.Click
        If txtMesAno.Text.Length <= 0 Then
            MsgBox("Campo mês/ano é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If

        salvarEventos()
    End Sub

    ''' <summary>
    ''' Despite its name, this reads the chosen .xlsx file into lvEventos. Each exit path re-enables
    ''' the form and closes the wait window: a blank employee code, the end of the rows, a missing
    ''' file or an exception.
    ''' </summary>
    Private Sub exportarEventos()

        Dim quadroAviso As frmAguarde

        quadroAviso = New frmAguarde

        Try

            Dim caminho As String

            ofd.Title = "Abir arquivo texto de importação dos eventos"
            ofd.Filter = "Arquivos Excel (*.xlsx)|*.xlsx"

            ' The dialog result is not checked; whether anything loads depends only on File.Exists
            ' for the current FileName.
            ofd.ShowDialog(Me)

            caminho = ofd.FileName

            ' The form is disabled while loading, so it must be re-enabled on every path out of
            ' this method, as the later branches do.
            quadroAviso.Show(Me)
            Me.Enabled = False

            If File.Exists(caminho) Then

                Dim v_itens As ListViewItem = New ListViewItem
                Dim xls As ExcelFile = New ExcelFile
                Dim v_espacos As Integer = 0
                Dim v_colunaCodigoFuncionario, _
                    v_colunaNome, _
                    v_colunaHorasExtra70, _
                    v_colunaHorasExtra100, _
                    v_colunaHorasAdicionalNot, _
                    v_colunaPlanoSaude, _
                    v_colunaDrogaria, _
                    v_colunaAtrasos, _
                    v_colunaFaltas, _
                    v_colunaFerias, _
                    v_colunaAjudaCusto, _
                    v_colunaAbono, _
                    v_colunaProdutividade, _
                    v_colunaNatal, _
                    v_colunaAuxOculos, _
                    v_colunaMultas As String

                ' The sheet layout is fixed: A holds the employee code, B the name, and C through
                ' P the fourteen event columns, in the same order as prepararLista's parameters.
                ' Moving a column in the spreadsheet means changing its letter here.
                v_colunaCodigoFuncionario = "A"
                v_colunaNome = "B"
                v_colunaHorasExtra70 = "C"
                v_colunaHorasExtra100 = "D"
                v_colunaHorasAdicionalNot = "E"
                v_colunaPlanoSaude = "F"
                v_colunaDrogaria = "G"
                v_colunaAtrasos = "H"
                v_colunaFaltas = "I"
                v_colunaFerias = "J"
                v_colunaAjudaCusto = "K"
                v_colunaAbono = "L"
                v_colunaProdutividade = "M"
                v_colunaNatal = "N"
                v_colunaAuxOculos = "O"
                v_colunaMultas = "P"

                xls.LoadXlsx(caminho, XlsxOptions.None)

                ' The list is cleared first, so loading a second file replaces the first rather
                ' than appending to it.
                lvEventos.Items.Clear()

                Dim v_codigoFuncionario, _
                    v_nome, _
                    v_horaExtra70, _
                    v_horaExtra100, _
                    v_adicionalNoturno, _
                    v_convenioMedico, _
                    v_drogaria, _
                    v_atrasos, _
                    v_faltas, _
                    v_valorFerias, _
                    v_valorAjudaCusto, _
                    v_valorAbono, _
                    v_valorProdutividade, _
                    v_premioNatalino, _
                    v_auxiliorOculos, _
                    v_multas As String

                Dim v_qtdeLinhas As Integer

                ' Row 1 is treated as a header, so the loop starts at row 2 and ends at the
                ' sheet's row count. Cell addresses are built by joining letter and row, for
                ' example "C" & 5 gives "C5".
                v_qtdeLinhas = xls.Worksheets("EVENTOS").Rows.Count

                For i = 2 To v_qtdeLinhas

                    ' Cell values are assigned to String variables by implicit conversion; an
                    ' empty cell gives Nothing, which VB treats as equal to "" in the checks that
                    ' follow.
                    v_codigoFuncionario = xls.Worksheets("EVENTOS").Cells(v_colunaCodigoFuncionario & i).Value
                    v_nome = xls.Worksheets("EVENTOS").Cells(v_colunaNome & i).Value
                    v_horaExtra70 = xls.Worksheets("EVENTOS").Cells(v_colunaHorasExtra70 & i).Value
                    v_horaExtra100 = xls.Worksheets("EVENTOS").Cells(v_colunaHorasExtra100 & i).Value
                    v_adicionalNoturno = xls.Worksheets("EVENTOS").Cells(v_colunaHorasAdicionalNot & i).Value
                    v_convenioMedico = xls.Worksheets("EVENTOS").Cells(v_colunaPlanoSaude & i).Value
                    v_drogaria = xls.Worksheets("EVENTOS").Cells(v_colunaDrogaria & i).Value
                    v_atrasos = xls.Worksheets("EVENTOS").Cells(v_colunaAtrasos & i).Value
                    v_faltas = xls.Worksheets("EVENTOS").Cells(v_colunaFaltas & i).Value
                    v_valorFerias = xls.Worksheets("EVENTOS").Cells(v_colunaFerias & i).Value
                    v_valorAjudaCusto = xls.Worksheets("EVENTOS").Cells(v_colunaAjudaCusto & i).Value
                    v_valorAbono = xls.Worksheets("EVENTOS").Cells(v_colunaAbono & i).Value
                    v_valorProdutividade = xls.Worksheets("EVENTOS").Cells(v_colunaProdutividade & i).Value
                    v_premioNatalino = xls.Worksheets("EVENTOS").Cells(v_colunaNatal & i).Value
                    v_auxiliorOculos = xls.Worksheets("EVENTOS").Cells(v_colunaAuxOculos & i).Value
                    v_multas = xls.Worksheets("EVENTOS").Cells(v_colunaMultas & i).Value

                    ' The first row with a blank employee code ends the load, and any rows below
                    ' it are ignored even if they are filled. The early exit needs its own cleanup
                    ' because it skips the cleanup after the loop.
                    If v_codigoFuncionario = "" Then
                        Me.Enabled = True
                        quadroAviso.Close()
                        Exit Sub
                    End If

                    ' One call per sheet row; that row may add anywhere from zero to fourteen list
                    ' rows.
                    prepararLista(v_codigoFuncionario, v_nome, v_horaExtra70, v_horaExtra100, _
                                  v_adicionalNoturno, v_convenioMedico, v_drogaria, _
                                  v_atrasos, v_faltas, v_valorFerias, v_valorAjudaCusto, _
                                  v_valorAbono, v_valorProdutividade, v_premioNatalino, v_auxiliorOculos, v_multas)


                Next

            End If

            Me.Enabled = True
            quadroAviso.Close()

        Catch ex As Exception

            Me.Enabled = True
            quadroAviso.Close()

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Atenção")

        End Try

    End Sub

    ''' <summary>
    ''' For each event value that is not empty, appends one lvEventos row with nine columns. The
    ''' columns are: 0 employee code, 1 name, 2 event id, 3 description, 4 quantity, 5 value, 6
    ''' calculation type, 7 nature and 8 base. For example, a sheet row with only C and F filled
    ''' yields two list rows, one Hora Extra 70% and one Convênio Médico. Rows are never merged or
    ''' de-duplicated here.
    ''' </summary>
    Private Sub prepararLista(ByVal codigoFuncionario As String,
                              ByVal nome As String,
                              ByVal horaExtra70 As String,
                              ByVal horaExtra100 As String,
                              ByVal adicionalNoturno As String,
                              ByVal convenioMedico As String,
                              ByVal drogaria As String,
                              ByVal atrasos As String,
                              ByVal faltas As String,
                              ByVal valorFerias As String,
                              ByVal ajudaCusto As String,
                              ByVal valorAbono As String,
                              ByVal valorProdutividade As String,
                              ByVal premioNatalino As String,
                              ByVal auxOculos As String,
                              ByVal multas As String)


        ' For strings, <> Nothing is the same as <> "", so both a missing value and an empty
        ' string skip the event.
        If horaExtra70 <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            ' In the hour-based events (70%, 100% and night work), the sheet value goes into the
            ' quantity column and the percentage into the value column, with calculation type
            ' Percentual. salvarEventos turns that type into tipo_calculo 'P'.
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(HORA_EXTRA_70)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Hora Extra 70%")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(horaExtra70)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("70")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Percentual")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Horas")
        End If

        If horaExtra100 <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(HORA_EXTRA_100)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Hora Extra 100%")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(horaExtra100)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("100")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Percentual")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Horas")
        End If

        If adicionalNoturno <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(ADICIONAL_NOTURNO_20)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Adicional Noturno 20%")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(adicionalNoturno)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("20")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Percentual")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Horas")
        End If

        If convenioMedico <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            ' For value-based events, the quantity is fixed at 1 and the sheet amount goes into
            ' the value column, so a sheet cell of 150 saves quantidade=1 and valor=150.
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(CONVENIO_MEDICO)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Convênio Médico")
            ' The Integer 1 becomes the subitem text "1", the same as the quoted "1" used by the
            ' later events.
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(1)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(convenioMedico)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Desconto")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If drogaria <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(FARMACIA)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Farmácia")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(1)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(drogaria)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Desconto")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If atrasos <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            ' Atrasos and Falta put the sheet number in quantity and "0" in value, yet are marked
            ' Valor. They are therefore saved with tipo_calculo 'V', valor=0 and quantidade taken
            ' from the sheet.
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(ATRASO)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Atrasos")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(atrasos)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("0")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Desconto")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If faltas <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(FALTA)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Falta")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(faltas)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("0")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Desconto")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If valorFerias <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            ' The vacation column is saved as an "Abono Férias" provento.
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(ABONO_FERIAS)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Abono Férias")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("1")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(valorFerias)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If ajudaCusto <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(AJUDA_CUSTO)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Ajuda de Custo")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("1")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(ajudaCusto)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If valorAbono <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(ABONO)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Bonificação p/ Tempo de Serviço")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("1")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(valorAbono)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If valorProdutividade <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(PRODUTIVIDADE)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Produtividade")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("1")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(valorProdutividade)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If premioNatalino <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(PREMIO_NATALINO)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Prêmio Natalino")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("1")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(premioNatalino)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If auxOculos <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(AUX_OCULOS)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Auxílio Óculos")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("1")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(auxOculos)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Provento")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

        If multas <> Nothing Then
            lvEventos.Items.Add(codigoFuncionario)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(nome)
            ' Multa Trânsito is one of the three Desconto events, with Convênio Médico and
            ' Farmácia; Atrasos and Falta are also marked Desconto.
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(MULTAS_TRANSITO)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Multa Trânsito")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("1")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add(multas)
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Valor")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Desconto")
            lvEventos.Items(lvEventos.Items.Count - 1).SubItems.Add("Salário Base")
        End If

    End Sub

    ''' <summary>
    ''' Writes every lvEventos row into colaborador_evento for the period in txtMesAno, all in one
    ''' transaction. Any bad row or failed insert rolls back the whole batch, including rows already
    ''' inserted in this run.
    ''' </summary>
    Private Sub salvarEventos()

        Dim strSQL As String
        Dim rsEventos As New ADODB.Recordset
        Dim strMes As String = String.Empty
        Dim strAno As String = String.Empty
        Dim anoMes As Integer

        ' Slicing assumes MMAAAA. For example, text "123456" gives strMes "12" and strAno "3456",
        ' so anoMes becomes 345612 (year first, then month). CInt here runs before the transaction
        ' starts, so non-numeric text throws before anything is written.
        strAno = Mid(txtMesAno.Text, 3, 4)
        strMes = Mid(txtMesAno.Text, 1, 2)

        anoMes = CInt(strAno & strMes)


        ' Every delete and insert below runs inside this transaction and is only made permanent by
        ' the COMMIT at the end.
        Call Executar("START TRANSACTION;", True, True, 0)

        For i = 0 To lvEventos.Items.Count - 1

            'valores numéricos vindos da planilha são conferidos antes de entrar no SQL
            If Not IsNumeric(lvEventos.Items(i).SubItems(0).Text) Or Not IsNumeric(lvEventos.Items(i).SubItems(2).Text) _
               Or Not IsNumeric(lvEventos.Items(i).SubItems(4).Text) Or Not IsNumeric(lvEventos.Items(i).SubItems(5).Text) Then
                ' Or does not short-circuit, so all four IsNumeric checks run. The employee id,
                ' event id, quantity and value are later concatenated into SQL without quotes, so
                ' a row failing any check rolls back everything written so far.
                MsgBox("Problemas ao processar os eventos.", MsgBoxStyle.Exclamation, "Processo cancelado")
                Call Executar("ROLLBACK;", True, True, 0)
                Exit Sub
            End If

            'localizo o colaborador para ver se a inscrição já foi feita

            strSQL = "SELECT * FROM colaborador_evento  "
            ' The existing row is matched on employee, period and event, the same three keys the
            ' insert below writes.
            strSQL = strSQL & " WHERE id_colaborador = " & lvEventos.Items(i).SubItems(0).Text & " "
            strSQL = strSQL & " AND ano_mes = '" & anoMes & "'"
            strSQL = strSQL & " AND id_evento =  " & lvEventos.Items(i).SubItems(2).Text & " "

            If Consultar(strSQL, rsEventos, True, True) Then

                If rsEventos.RecordCount > 0 Then
                    ' Deleting before inserting makes a re-import replace earlier values instead
                    ' of duplicating them. If the same employee appears on two sheet rows with the
                    ' same event, the later list row replaces the earlier one within this run.
                    Call Executar("DELETE FROM colaborador_evento where id_colaborador=" & _
                                  lvEventos.Items(i).SubItems(0).Text & " and ano_mes=" & anoMes & " AND id_evento =  " & _
                                  lvEventos.Items(i).SubItems(2).Text, True, True, 0)
                End If
            End If

            ' rsEventos is one object reused across iterations, so it is closed here before the
            ' next iteration's Consultar uses it again.
            rsEventos.Close()

            strSQL = "insert into colaborador_evento set "
            strSQL = strSQL & "id_colaborador=" & lvEventos.Items(i).SubItems(0).Text & ","
            strSQL = strSQL & "id_evento=" & lvEventos.Items(i).SubItems(2).Text & ","
            ' Single quotes in the text are doubled so they stay inside the SQL string literal.
            strSQL = strSQL & "descricao='" & Replace(lvEventos.Items(i).SubItems(3).Text, "'", "''") & "',"
            ' A decimal comma becomes a dot for SQL, so "12,5" is written as 12.5. Text that
            ' passed IsNumeric with a thousands separator would get a second dot.
            strSQL = strSQL & "quantidade=" & Replace(lvEventos.Items(i).SubItems(4).Text, ",", ".") & ","
            strSQL = strSQL & "valor=" & Replace(lvEventos.Items(i).SubItems(5).Text, ",", ".") & ","

            ' Only "Valor" maps to 'V'; anything else, which from prepararLista can only be
            ' "Percentual", maps to 'P'.
            If lvEventos.Items(i).SubItems(6).Text = "Valor" Then
                strSQL = strSQL & "tipo_calculo='V',"
            Else
                strSQL = strSQL & "tipo_calculo='P',"
            End If

            ' Rows written by this import always get fixo=0.
            strSQL = strSQL & "fixo=0,"

            ' In the insert, ano_mes is written as the quoted year-first number built from
            ' txtMesAno, for example '345612' from the example above.
            strSQL = strSQL & "ano_mes='" & anoMes & "',"

            ' Only "Desconto" maps to 'D'; "Provento" and any other text map to 'P'.
            If lvEventos.Items(i).SubItems(7).Text = "Desconto" Then
                strSQL = strSQL & "tipo='D',"
            Else
                strSQL = strSQL & "tipo='P',"
            End If

            strSQL = strSQL & "base_calculo='" & Replace(lvEventos.Items(i).SubItems(8).Text, "'", "''") & "'"

            ' A failed insert cancels the whole batch the same way as a failed numeric check.
            If Not Executar(strSQL, True, True, 0) Then
                MsgBox("Problemas ao processar os eventos.", MsgBoxStyle.Exclamation, "Processo cancelado")
                Call Executar("ROLLBACK;", True, True, 0)
                Exit Sub
            End If

        Next

        ' The success message is modal and appears before COMMIT, so the transaction stays open
        ' until the user dismisses it.
        MsgBox("Importação dos Eventos efetivada com sucesso.", MsgBoxStyle.Information, "Folha.NET")

        Call Executar("COMMIT;", True, True, 0)

    End Sub

End Class
