' Loads a vacation record's detail lines into a list view with running totals, prints the vacation
' receipt through a Crystal report, and writes supporting rows for that receipt and for the
' provision table rel_provisao_ferias. abreFerias reads ferias_det and passes each row to addList
' for display and to Soma for the totals. salvaInfoEmpresa reads the company row, builds the
' place-and-date text and the amount in words, then hands them to AddFeriasEmpresa, which inserts
' them in its own transaction. The provision helpers AddRelProvissaoFerias and
' UpdateRelProvissaoFerias send ROLLBACK when a write fails but never COMMIT, so their writes are
' committed only by an enclosing transaction such as the one salvaProvisaoFerias opens. All text
' values go into SQL through TextoSql, and decimals are converted from comma to dot by string
' replacement.
Imports Modulos
Imports ADODB
Imports Apoio.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports folha.NET.modPrincipal
Imports System.IO

Partial Public Class frmFerias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refills the demonstrative for one employee and one vacation record, resetting the three
    ''' totals before the rows are added so that Soma starts from zero.
    ''' </summary>
    Private Sub abreFerias(ByVal id_colaborador As Double, ByVal id_ferias As Double)
        Dim objAguarde = New Apoio.UI.frmAguarde
        Me.Enabled = False
        objAguarde.Show(Me)

        Dim sql As String
        sql = "SELECT * FROM `ferias_det` WHERE `id_colaborador`=" & id_colaborador
        sql &= " AND `id_ferias`=" & id_ferias
        Dim rs As New ADODB.Recordset

        ' Clearing first keeps repeated opens from appending duplicate rows, and the totals must
        ' be reset because Soma adds onto whatever text the boxes already hold.
        lvDemonstrativo.Items.Clear()
        txtTotalDescontos.Text = "0,00"
        txtTotalLiquido.Text = "0,00"
        txtTotalProventos.Text = "0,00"
        ' Consultar reports success as a Boolean, and the recordset is closed only on that path;
        ' when no rows match, the list and totals stay empty and zeroed.
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                Do Until rs.EOF
                    ' Each row goes to addList and then to Soma with the same valor and tipo, so
                    ' the list and the totals always reflect the same set of rows.
                    addList(rs.Fields("id_evento").Value, rs.Fields("descricao").Value, rs.Fields("tipo").Value,
                            rs.Fields("quantidade").Value, rs.Fields("valor").Value)
                    Soma(rs.Fields("valor").Value, rs.Fields("tipo").Value)
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
        End If
        objAguarde.Close()
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Adds one list row: the event id is zero-padded to five digits (42 becomes "00042"), and
    ''' quantity and value use the "Standard" format with two decimals. Type D is shown in red and N
    ''' in green, while P and any other type keep the default color.
    ''' </summary>
    Private Sub addList(ByVal id_evento As Double, ByVal descricao As String, ByVal tipo As String,
                        ByVal quantidade As Double, ByVal valor As Double)
        Dim Lista As New ListViewItem
        Lista = lvDemonstrativo.Items.Add(Format(id_evento, "00000"))
        Lista.SubItems.Add(descricao)
        Lista.SubItems.Add(tipo)
        Lista.SubItems.Add(Format(quantidade, "Standard"))
        Lista.SubItems.Add(Format(valor, "Standard"))
        If tipo = "D" Then
            Lista.ForeColor = Color.Red
        ElseIf tipo = "N" Then
            Lista.ForeColor = Color.Green
        End If
    End Sub
    ''' <summary>
    ''' Keeps the totals only in the text boxes: each call parses the current text, adds the value
    ''' and formats it again, so the text must convert back under the current culture. For example,
    ''' proventos of 1.000,00 plus a P row of 250 gives 1.250,00. The liquid total is recomputed on
    ''' every call as proventos minus descontos, so a row of type N changes neither total.
    ''' </summary>
    Private Sub Soma(ByVal valor As Double, ByVal tipo As String)
        If tipo = "P" Then
            txtTotalProventos.Text = Format(Convert.ToDouble(txtTotalProventos.Text) + valor, "Standard")
        ElseIf tipo = "D" Then
            txtTotalDescontos.Text = Format(Convert.ToDouble(txtTotalDescontos.Text) + valor, "Standard")
        End If
        txtTotalLiquido.Text = Format(Convert.ToDouble(txtTotalProventos.Text) - Convert.ToDouble(txtTotalDescontos.Text), "Standard")
    End Sub
    ''' <summary>
    ''' Both the new-record and clear-event buttons wipe every control through LimparForm, after
    ''' which the absence field is set back to 0.
    ''' </summary>
    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click, btLimparEvento.Click
        classPrincipal.LimparForm(Me)
        txtFalta.Text = 0
    End Sub
    ''' <summary>
    ''' Printing needs a loaded vacation id. The query joins the vacation header (c), its detail
    ''' lines (d) and the stored company data (e). Within each ano_mes, ordering by tipo descending
    ''' places P rows first, then N, then D, sorted by event id.
    ''' </summary>
    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        If txtIdFerias.Text <> "" Then
            Dim cryRpt As New ReportDocument
            Dim sql As String = ""
            Dim rs As New ADODB.Recordset
            Dim arquivo As String = ""

            sql = "SELECT DISTINCT c.id, c.id_colaborador, c.periodo_aquisitivo_inicial, c.periodo_aquisitivo_final, "
            sql &= " c.periodo_ferias_inicial, c.periodo_ferias_final, c.faltas, c.dias, c.nome, d.quantidade, "
            sql &= " d.valor, d.tipo, d.id_evento, d.id_ferias, d.descricao, d.base_inss, d.base_irpf, "
            sql &= " e.valorTotal, e.valorExtenso, e.empresa, c.serie, c.abono, c.periodo_abono_inicial, "
            sql &= " e.numero, e.cidade, e.endereco, e.dataExtenso, c.carteira_trabalho, c.periodo_abono_final, "
            sql &= " c.base_calculo, c.salario_base, d.periodoTexto, d.ano_mes, c.valor_media "
            sql &= " FROM ferias as c "
            sql &= " LEFT JOIN ferias_det as d ON (c.id = d.id_ferias) "
            sql &= " LEFT JOIN ferias_empresa as e ON (c.id = e.id_ferias) "
            sql &= " WHERE c.id_colaborador = " & Val(txtCodigoColaborador.Text)
            sql &= " AND d.id_ferias = " & Val(txtIdFerias.Text) & " "
            sql &= " ORDER BY d.ano_mes, d.tipo desc, d.id_evento"

            ' The flag chooses between two report layouts, both loaded from the rel folder under
            ' the application directory.
            If tem_ferias_para_efetivar Then
                arquivo = "\rel\feriasProvisoria.rpt"
            Else
                arquivo = "\rel\ferias.rpt"
            End If
            If classMySQL.Consultar(sql, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    ' When the query succeeds but the layout file is absent, no report is opened
                    ' and no message is shown.
                    If File.Exists(My.Application.Info.DirectoryPath & arquivo) Then
                        cryRpt.Load(My.Application.Info.DirectoryPath & arquivo)

                        ' The recordset is the main report's data source, and the standard header
                        ' subreport gets its own source built by GetCabecalhoRelatorio from fixed
                        ' title texts.
                        cryRpt.SetDataSource(rs)

                        cryRpt.Subreports.Item("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                        ' The report viewer receives the loaded document and opens as a non-modal
                        ' window owned by this form.
                        Dim tela = New Apoio.UI.frmRelatorio

                        tela.cryRpt = cryRpt
                        tela.Show(Me)
                    End If
                End If
                rs.Close()
            End If
        Else
            MsgBox("Não tem férias para impressão.", MsgBoxStyle.Exclamation, "Processo cancelado")
        End If
    End Sub
    ''' <summary>
    ''' Builds the texts for the receipt's company block and passes them to AddFeriasEmpresa. The
    ''' month name comes from dataPagamento, and the place line takes the form "city, day de MONTH
    ''' de year"; for instance, day 5 of month 3 gives "…, 5 de MARÇO de …". If the empresa table
    ''' has no rows, nothing is saved.
    ''' </summary>
    Private Sub salvaInfoEmpresa(ByVal id_ferias As Double, ByVal valorFerias As Double)
        Dim sql As String
        Dim rs As New ADODB.Recordset
        Dim nomeEmpresa As String
        Dim enderecoEmpresa As String
        Dim numeroEmpresa As String
        Dim cidadeEmpresa As String
        Dim valorExtenso As String
        Dim dataExtenso As String

        Dim extensoMes As String = ""

        ' Month always returns 1 to 12, so one branch always sets extensoMes.
        If Month(dataPagamento.Value) = 1 Then
            extensoMes = "JANEIRO"
        ElseIf Month(dataPagamento.Value) = 2 Then
            extensoMes = "FEVEREIRO"
        ElseIf Month(dataPagamento.Value) = 3 Then
            extensoMes = "MARÇO"
        ElseIf Month(dataPagamento.Value) = 4 Then
            extensoMes = "ABRIL"
        ElseIf Month(dataPagamento.Value) = 5 Then
            extensoMes = "MAIO"
        ElseIf Month(dataPagamento.Value) = 6 Then
            extensoMes = "JUNHO"
        ElseIf Month(dataPagamento.Value) = 7 Then
            extensoMes = "JULHO"
        ElseIf Month(dataPagamento.Value) = 8 Then
            extensoMes = "AGOSTO"
        ElseIf Month(dataPagamento.Value) = 9 Then
            extensoMes = "SETEMBRO"
        ElseIf Month(dataPagamento.Value) = 10 Then
            extensoMes = "OUTUBRO"
        ElseIf Month(dataPagamento.Value) = 11 Then
            extensoMes = "NOVEMBRO"
        ElseIf Month(dataPagamento.Value) = 12 Then
            extensoMes = "DEZEMBRO"
        End If

        ' Only the first row of the empresa table is read; any further rows are ignored.
        sql = "SELECT * FROM `empresa`"
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                nomeEmpresa = rs.Fields("razao_social").Value
                enderecoEmpresa = rs.Fields("descricao_logradouro").Value
                numeroEmpresa = rs.Fields("numero").Value
                cidadeEmpresa = rs.Fields("descricao_municipio").Value

                dataExtenso = cidadeEmpresa & ", " & Microsoft.VisualBasic.DateAndTime.Day(dataPagamento.Value) & " de " & extensoMes & " de " & Year(dataPagamento.Value)

                ' The amount is converted to Decimal for NumeroToExtenso, and the Double itself is
                ' still passed on for the numeric valorTotal column.
                valorExtenso = NumeroToExtenso(CDec(valorFerias))

                AddFeriasEmpresa(id_ferias, nomeEmpresa, enderecoEmpresa, numeroEmpresa,
                                 cidadeEmpresa, valorExtenso, valorFerias, dataExtenso)
            End If
            rs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Prepares text for a single-quoted MySQL literal by doubling each backslash and then each
    ''' single quote, so "a'b" becomes "a''b" and "x\y" becomes "x\\y".
    ''' </summary>
    Private Function TextoSql(ByVal texto As String) As String
        Return Replace(Replace(texto, "\", "\\"), "'", "''")
    End Function
    ''' <summary>
    ''' Inserts one ferias_empresa row inside its own transaction, committing when the insert
    ''' succeeds and rolling back with a warning when it fails.
    ''' </summary>
    Private Sub AddFeriasEmpresa(ByVal id_ferias As Double, ByVal nomeEmpresa As String, ByVal enderecoEmpresa As String,
                                 ByVal numeroEmpresa As String, ByVal cidadeEmpresa As String, ByVal valorExtenso As String,
                                 ByVal valorFerias As Double, ByVal dataExtenso As String)

        Dim sql As String
        Dim rs As Boolean
        Dim retorno As Integer

        Call classMySQL.Executar("START TRANSACTION;", True, True, retorno)

        sql = "insert into ferias_empresa set "
        sql &= "`id_ferias`=" & id_ferias & ","
        ' Converts the Double to text, removes dots and turns the comma into a dot for SQL; under
        ' a comma-decimal culture, 1234.5 becomes "1234,5" and then "1234.5".
        sql &= "`valorTotal`=" & Replace(Replace(valorFerias, ".", ""), ",", ".") & ","
        sql &= "`empresa`='" & TextoSql(nomeEmpresa) & "',"
        sql &= "`numero`='" & TextoSql(numeroEmpresa) & "',"
        sql &= "`cidade`='" & TextoSql(cidadeEmpresa) & "',"
        sql &= "`dataExtenso`='" & TextoSql(dataExtenso) & "',"
        sql &= "`endereco`='" & TextoSql(enderecoEmpresa) & "',"
        sql &= "`valorExtenso`='" & TextoSql(valorExtenso) & "'"
        rs = classMySQL.Executar(sql, True, True, retorno)

        If Not rs Then
            MsgBox("Problemas ao processar os Eventos Internos das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Call classMySQL.Executar("ROLLBACK", True, True, retorno)
        Else
            Call classMySQL.Executar("COMMIT;", True, True, retorno)
        End If
    End Sub
    ''' <summary>
    ''' Opens a transaction around BuscaProvissaoFeriasAnual, passing the employee code and
    ''' valor_dias_ferias converted to Integer, and then issues COMMIT unconditionally.
    ''' </summary>
    Private Sub salvaProvisaoFerias()
        Dim retorno As Integer

        Call classMySQL.Executar("START TRANSACTION;", True, True, retorno)

        BuscaProvissaoFeriasAnual(CDbl(txtCodigoColaborador.Text), CInt(valor_dias_ferias))

        Call classMySQL.Executar("COMMIT;", True, True, retorno)

    End Sub
    ''' <summary>
    ''' Inserts one provision row whose amounts are scaled by the vacation day count. The scaled
    ''' results are kept in the form's novoValor fields, so they remain readable after the call. No
    ''' COMMIT is issued here; a failure sends ROLLBACK.
    ''' </summary>
    Private Sub AddRelProvissaoFerias(ByVal ano_mes As Double, ByVal mes_ano_formatado As String, ByVal valorProvisao As Double,
                                ByVal valorProvisaoINSS As Double, ByVal valorFGTS As Double, ByVal valorPIS As Double,
                                ByVal valorProvisaoFerias As Double, ByVal mes As Integer, ByVal ano As Integer, ByVal diasFerias As Integer)

        Dim sql As String
        Dim rs As Boolean
        Dim retorno As Integer

        ' The day count picks the share of each amount stored. 15 days halves it (1500 becomes
        ' 750) and 10 days takes a third (1500 becomes 500). 20 days divides by 3 and multiplies
        ' by 2, taking two thirds (1500 becomes 1000). Any other count stores the amounts unchanged.
        If diasFerias = 15 Then
            novoValorProvisao = valorProvisao / 2
            novoValorINSS = valorProvisaoINSS / 2
            novoValorFGTS = valorFGTS / 2
            novoValorPIS = valorPIS / 2
            novoValorFerias = valorProvisaoFerias / 2
        ElseIf diasFerias = 10 Then
            novoValorProvisao = valorProvisao / 3
            novoValorINSS = valorProvisaoINSS / 3
            novoValorFGTS = valorFGTS / 3
            novoValorPIS = valorPIS / 3
            novoValorFerias = valorProvisaoFerias / 3
        ElseIf diasFerias = 20 Then
            novoValorProvisao = valorProvisao / 3
            novoValorINSS = valorProvisaoINSS / 3
            novoValorFGTS = valorFGTS / 3
            novoValorPIS = valorPIS / 3
            novoValorFerias = valorProvisaoFerias / 3

            novoValorProvisao *= 2
            novoValorINSS *= 2
            novoValorFGTS *= 2
            novoValorPIS *= 2
            novoValorFerias *= 2
        Else
            novoValorProvisao = valorProvisao
            novoValorINSS = valorProvisaoINSS
            novoValorFGTS = valorFGTS
            novoValorPIS = valorPIS
            novoValorFerias = valorProvisaoFerias
        End If

        ' The amounts are written into the anterior columns, with the vacation provision going to
        ' anterior_13, and each comma is replaced by a dot for SQL.
        sql = "insert into rel_provisao_ferias set "
        ' The row is stored with id_colaborador 0, and the name is looked up by subquery from the
        ' employee code in txtCodigoColaborador. BuscaUltimaProvissaoFerias filters on
        ' id_colaborador, so it finds rows written here only when given 0.
        sql &= "`id_colaborador`=0,"
        sql &= "`nome`=(select `nome` from `colaborador` where `id`=" & Val(txtCodigoColaborador.Text) & "),"
        sql &= "`mes_ano_formatado`='" & TextoSql(mes_ano_formatado) & "',"
        sql &= "`anterior_provissao`=" & Replace(novoValorProvisao, ",", ".") & ","
        sql &= "`anterior_inss`=" & Replace(novoValorINSS, ",", ".") & ","
        sql &= "`anterior_fgts`=" & Replace(novoValorFGTS, ",", ".") & ","
        sql &= "`anterior_pis`=" & Replace(novoValorPIS, ",", ".") & ","
        sql &= "`anterior_13`=" & Replace(novoValorFerias, ",", ".") & ","
        sql &= "`mes`=" & mes & ","
        sql &= "`ano`=" & ano & ","
        sql &= "`ano_mes`=" & ano_mes
        rs = classMySQL.Executar(sql, True, True, retorno)

        If Not rs Then
            MsgBox("Problemas ao processar os Eventos Internos.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Call classMySQL.Executar("ROLLBACK", True, True, retorno)
        End If
    End Sub
    ''' <summary>
    ''' Takes the employee's newest provision row and writes it back with adjusted values through
    ''' UpdateRelProvissaoFerias. vc drops by 1, with a floor of 0. contadorAdicional drops by 12
    ''' and somaAdicional by somaContador, while the acumulada columns are rewritten unchanged. Each
    ''' anterior column is reduced by the matching acumulada argument, and each provisionar becomes
    ''' that new anterior minus the old provisionar. For example, anterior 900 with an argument of
    ''' 300 gives 600, and an old provisionar of 200 then gives 400.
    ''' </summary>
    Private Sub BuscaUltimaProvissaoFerias(ByVal id_colaborador As Double, ByVal acumuladaProvisao As Double,
                                           ByVal acumuladaINSS As Double, ByVal acumuladaFGTS As Double,
                                           ByVal acumuladaPIS As Double, ByVal acumulada13 As Double, ByVal somaContador As Double)
        Dim sql As String
        Dim ultimaAcumuladaProvisao, ultimaAcumuladaINSS, ultimaAcumuladaFGTS, ultimaAcumuladaPIS, ultimaAcumulada13 As Double
        Dim ultimaAnteriorProvisao, ultimaAnteriorINSS, ultimaAnteriorFGTS, ultimaAnteriorPIS, ultimaAnterior13 As Double
        Dim ultimaProvisaoProvisao, ultimaProvisaoINSS, ultimaProvisaoFGTS, ultimaProvisaoPIS, ultimaProvisao13 As Double
        Dim ultimaValorVC As Integer
        Dim ultimaValorContador, id_feriasAnterior As Integer
        Dim ultimaValorSomaContador As Double
        Dim rs As New ADODB.Recordset

        ' Descending ano_mes makes the first record the latest month; when rows tie on ano_mes,
        ' which one comes first is not defined.
        sql = "select * from rel_provisao_ferias where id_colaborador=" & id_colaborador & " Order By ano_mes desc"
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                id_feriasAnterior = rs.Fields("id").Value
                ultimaValorVC = rs.Fields("vc").Value - 1
                ultimaValorContador = rs.Fields("contadorAdicional").Value - 12
                ultimaValorSomaContador = rs.Fields("somaAdicional").Value - somaContador
                ultimaAcumuladaProvisao = rs.Fields("acumulada_provissao").Value
                ultimaAcumuladaINSS = rs.Fields("acumulada_inss").Value
                ultimaAcumuladaFGTS = rs.Fields("acumulada_fgts").Value
                ultimaAcumuladaPIS = rs.Fields("acumulada_pis").Value
                ultimaAcumulada13 = rs.Fields("acumulada_13").Value
                ultimaAnteriorProvisao = rs.Fields("anterior_provissao").Value - acumuladaProvisao
                ultimaAnteriorINSS = rs.Fields("anterior_inss").Value - acumuladaINSS
                ultimaAnteriorFGTS = rs.Fields("anterior_fgts").Value - acumuladaFGTS
                ultimaAnteriorPIS = rs.Fields("anterior_pis").Value - acumuladaPIS
                ultimaAnterior13 = rs.Fields("anterior_13").Value - acumulada13
                ultimaProvisaoProvisao = ultimaAnteriorProvisao - rs.Fields("provisionar_provissao").Value
                ultimaProvisaoINSS = ultimaAnteriorINSS - rs.Fields("provisionar_inss").Value
                ultimaProvisaoFGTS = ultimaAnteriorFGTS - rs.Fields("provisionar_fgts").Value
                ultimaProvisaoPIS = ultimaAnteriorPIS - rs.Fields("provisionar_pis").Value
                ultimaProvisao13 = ultimaAnterior13 - rs.Fields("provisionar_13").Value

                ' Only vc is clamped, so a stored 0 ends as 0 rather than -1; contadorAdicional,
                ' somaAdicional and the amounts may still go negative.
                If ultimaValorVC < 0 Then
                    ultimaValorVC = 0
                End If

                UpdateRelProvissaoFerias(id_feriasAnterior, ultimaValorVC, ultimaValorContador, ultimaValorSomaContador,
                                         ultimaAcumuladaProvisao, ultimaAcumuladaINSS, ultimaAcumuladaFGTS,
                                         ultimaAcumuladaPIS, ultimaAcumulada13, ultimaAnteriorProvisao, ultimaAnteriorINSS,
                                         ultimaAnteriorFGTS, ultimaAnteriorPIS, ultimaAnterior13, ultimaProvisaoProvisao,
                                         ultimaProvisaoINSS, ultimaProvisaoFGTS, ultimaProvisaoPIS, ultimaProvisao13)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Overwrites every acumulada, anterior and provisionar column plus vc, somaAdicional and
    ''' contadorAdicional on the rel_provisao_ferias row whose id is given, despite the parameter's
    ''' name. Decimals are written with dots, and a failure sends ROLLBACK without any COMMIT.
    ''' </summary>
    Private Sub UpdateRelProvissaoFerias(ByVal id_ferias As Double,
                                        ByVal valorVC As Integer, ByVal valorContador As Integer,
                                        ByVal ultimaValorSomaContador As Double, ByVal ultimaAcumuladaProvisao As Double,
                                        ByVal ultimaAcumuladaINSS As Double, ByVal ultimaAcumuladaFGTS As Double,
                                        ByVal ultimaAcumuladaPIS As Double, ByVal ultimaAcumulada13 As Double,
                                        ByVal ultimaAnteriorProvisao As Double, ByVal ultimaAnteriorINSS As Double,
                                        ByVal ultimaAnteriorFGTS As Double, ByVal ultimaAnteriorPIS As Double,
                                        ByVal ultimaAnterior13 As Double, ByVal ultimaProvisaoProvisao As Double,
                                        ByVal ultimaProvisaoINSS As Double, ByVal ultimaProvisaoFGTS As Double,
                                        ByVal ultimaProvisaoPIS As Double, ByVal ultimaProvisao13 As Double)

        Dim sql As String
        Dim rs As Boolean
        Dim retorno As Integer

        sql = "update rel_provisao_ferias set "
        sql &= "`acumulada_provissao`=" & Replace(ultimaAcumuladaProvisao, ",", ".") & ","
        sql &= "`acumulada_inss`=" & Replace(ultimaAcumuladaINSS, ",", ".") & ","
        sql &= "`acumulada_fgts`=" & Replace(ultimaAcumuladaFGTS, ",", ".") & ","
        sql &= "`acumulada_pis`=" & Replace(ultimaAcumuladaPIS, ",", ".") & ","
        sql &= "`acumulada_13`=" & Replace(ultimaAcumulada13, ",", ".") & ","
        sql &= "`anterior_provissao`=" & Replace(ultimaAnteriorProvisao, ",", ".") & ","
        sql &= "`anterior_inss`=" & Replace(ultimaAnteriorINSS, ",", ".") & ","
        sql &= "`anterior_fgts`=" & Replace(ultimaAnteriorFGTS, ",", ".") & ","
        sql &= "`anterior_pis`=" & Replace(ultimaAnteriorPIS, ",", ".") & ","
        sql &= "`anterior_13`=" & Replace(ultimaAnterior13, ",", ".") & ","
        sql &= "`provisionar_provissao`=" & Replace(ultimaProvisaoProvisao, ",", ".") & ","
        sql &= "`provisionar_inss`=" & Replace(ultimaProvisaoINSS, ",", ".") & ","
        sql &= "`provisionar_fgts`=" & Replace(ultimaProvisaoFGTS, ",", ".") & ","
        sql &= "`provisionar_pis`=" & Replace(ultimaProvisaoPIS, ",", ".") & ","
        sql &= "`provisionar_13`=" & Replace(ultimaProvisao13, ",", ".") & ","
        sql &= "`vc`=" & valorVC & ","
        sql &= "`somaAdicional`=" & Replace(ultimaValorSomaContador, ",", ".") & ","
        sql &= "`contadorAdicional`=" & valorContador & " "
        ' The filter is the row id read by BuscaUltimaProvissaoFerias, so only that single row
        ' changes.
        sql &= " where `id`=" & id_ferias
        rs = classMySQL.Executar(sql, True, True, retorno)

        If Not rs Then
            MsgBox("Problemas ao processar os Eventos Internos.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Call classMySQL.Executar("ROLLBACK", True, True, retorno)
        End If
    End Sub

End Class
