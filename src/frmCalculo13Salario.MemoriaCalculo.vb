' Builds the 13th-salary calculation memory for one collaborator and records FGTS report rows.
' abreMediasSegundaParcela reads a year of overtime, night-shift and on-call entries from
' folha_det, groups them by event and fills dvgMedias with each month's row, then a total, a
' yearly average and a value per event. abreMemoriaCalculo walks the events in lvDemonstrativo and
' gathers their stored formula lines from memoria_formula_13_salario into txtCalculo. AddRelFGTS
' inserts one rel_fgts row and sends ROLLBACK when the insert reports failure.
Imports Modulos
Imports Modulos.classMySQL
Imports folha.NET.modEventos

Partial Public Class frmCalculo13Salario
    Inherits System.Windows.Forms.Form

    Private Sub abreMediasSegundaParcela(ByVal id_colaborador As Double, ByVal ano As Double)
        Dim rs As New ADODB.Recordset
        Dim Sql As String
        Dim inicioMes, fimMes As Integer
        Dim contador As Integer = 0
        Dim qtdMedia As Double
        Dim media As Double

        ' Builds the YYYYMM range by appending text to the year. For example, ano 2023 gives
        ' 202301 to 202312, which matches the ano_mes values in folha_det.
        inicioMes = ano & "01"
        fimMes = ano & "12"

        ' Clears the grid first so that calling this again for another collaborator does not add
        ' to the old rows.
        dvgMedias.Rows.Clear()

        'buscando os valores base dos calculos das medias
        Dim Salario1 As Double
        Dim Salario2 As Double
        Dim diasLic As Double
        Dim dataAdm As Date
        BuscaSalario(id_colaborador, Salario1, Salario2, diasLic, dataAdm)
        Dim periculos As Double = 0
        Dim anuenio As Double = 0
        BuscarVantagens(id_colaborador, periculos, anuenio, Salario1)
        Dim baseNovo = Salario1 + periculos + anuenio
        Dim baseHora As Double
        ' The hourly base divides the monthly base by 7.3333 × 30 (≈ 219.999). For example, a
        ' baseNovo of 2200 gives about 10.00 per hour.
        baseHora = baseNovo / (7.3333 * 30)


        'verificando se  Na ano  calculo teve Hora extra de  50% - 100% ou adicional noturno
        Sql = "SELECT `quantidade`, `id_evento`, `ano_mes`, `descricao`, `mes_ano_formatado`, `valor` FROM `folha_det` WHERE `id_colaborador` = " & CStr(id_colaborador)
        Sql = Sql & " And `ano_mes` >=  " & CStr(inicioMes) & "  And `ano_mes` <= " & CStr(fimMes)
        Sql = Sql & " And `id_evento` In (" & CStr(HORA_EXTRA_50) & "," & CStr(HORA_EXTRA_100) & "," & CStr(ADICIONAL_NOTURNO_20) & "," & CStr(SOBREAVISO) & " )"
        ' The ordering by id_evento is required: the loop below finds each event's group by
        ' watching for a change in id_evento between consecutive rows.
        Sql = Sql & " ORDER BY `id_evento`, `ano_mes`"

        If classMySQL.Consultar(Sql, rs, True, True) Then
            'apresentando no campo das medias
            Dim aux As Double

            ' The heading rows that explain the base are added only when the query succeeds.
            dvgMedias.Rows.Add("", "", "Valor Base Calculo = (+)Salário Base " & Format(Salario1, "Standard"), "", "", "")
            dvgMedias.Rows.Add("", "", "Valor Base Calculo = (+)vantagem Periculosidade " & Format(periculos, "Standard"), "", "", "")
            dvgMedias.Rows.Add("", "", "Valor Base Calculo = (+)vantagem Anuenio " & Format(anuenio, "Standard"), "", "", "")

            dvgMedias.Rows.Add("", "", "Hora Base Calculo = Valor Base Calculo " & CStr(Format(baseNovo, "Standard")) & " / (7.3333 * 30) = " & CStr(Format(baseHora, "Standard")), "", "", "")


            While Not rs.EOF

                ' contador holds the id_evento of the previous row, and 0 marks the first row,
                ' which has no group to close.
                If contador = 0 Then

                    dvgMedias.Rows.Add(rs.Fields("mes_ano_formatado").Value, rs.Fields("id_evento").Value, rs.Fields("descricao").Value, Format(rs.Fields("quantidade").Value, "Standard"), Format(rs.Fields("valor").Value, "Standard"), rs.Fields("ano_mes").Value)
                    qtdMedia = qtdMedia + rs.Fields("quantidade").Value

                Else

                    ' A new id_evento ends the previous group, so its total, average and value are
                    ' written before the current row is shown.
                    If contador <> rs.Fields("id_evento").Value Then

                        ' The average always divides by 12, however many months had entries. For
                        ' example, 24 hours spread over 3 months gives a media of 2.
                        media = qtdMedia / 12

                        dvgMedias.Rows.Add("", "", "Total = " & Format(qtdMedia, "Standard") & "                  Média = " & Format(media, "Standard"), "", "", "")

                        ' aqui vamos calcular o valor a pagar, via media, de cada hora extra + adicional noturno
                        If contador = HORA_EXTRA_50 Then

                            ' The 50% overtime value is the hourly base × average × 1.5. For
                            ' example, 10 × 2 × 1.5 = 30.
                            aux = baseHora * media * (150 / 100)
                            dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (150 / 100) = " & Format(aux, "Standard"), "", "", "")

                        End If

                        If contador = HORA_EXTRA_100 Then

                            aux = baseHora * media * (200 / 100)
                            dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (200 / 100) = " & Format(aux, "Standard"), "", "", "")

                        End If

                        If contador = ADICIONAL_NOTURNO_20 Then

                            aux = baseHora * media * (20 / 100)
                            dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (20 / 100) = " & Format(aux, "Standard"), "", "", "")

                        End If

                        If contador = SOBREAVISO Then

                            ' The on-call value uses Salario2, not baseHora. For example, 3000 ×
                            ' 0.333333 × 2 ≈ 2000.
                            aux = Salario2 * 0.333333 * media
                            dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (33.3333 / 100) = " & Format(aux, "Standard"), "", "", "")

                        End If
                        ' Resetting here lets the new group's count start with the current row,
                        ' which is added just below.
                        qtdMedia = 0

                    End If
                    dvgMedias.Rows.Add(rs.Fields("mes_ano_formatado").Value, rs.Fields("id_evento").Value, rs.Fields("descricao").Value, Format(rs.Fields("quantidade").Value, "Standard"), Format(rs.Fields("valor").Value, "Standard"), rs.Fields("ano_mes").Value)
                    qtdMedia = qtdMedia + rs.Fields("quantidade").Value

                End If

                ' Records this row's event so that the next row can tell whether its group has
                ' changed.
                contador = rs.Fields("id_evento").Value
                rs.MoveNext()

            End While

            ' Closes the last group, which the loop never reaches because no change of event
            ' follows it. With an empty result a zero total/average row is still added, and
            ' contador stays 0.
            media = qtdMedia / 12

            dvgMedias.Rows.Add("", "", "Total = " & Format(qtdMedia, "Standard") & "                  Média = " & Format(media, "Standard"), "", "", "")

            'mostra a ultima media, caso exista.
            If contador = HORA_EXTRA_50 Then

                Dim valor = baseHora * media * (150 / 100)
                dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (150 / 100) = " & Format(valor, "Standard"), "", "", "")

            End If

            If contador = HORA_EXTRA_100 Then

                Dim valor = baseHora * media * (200 / 100)
                dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (200 / 100) = " & Format(valor, "Standard"), "", "", "")

            End If
            If contador = ADICIONAL_NOTURNO_20 Then

                Dim valor = baseHora * media * (20 / 100)
                dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (20 / 100) = " & Format(valor, "Standard"), "", "", "")

            End If

            If contador = SOBREAVISO Then

                Dim valor = Salario2 * 0.333333 * media
                dvgMedias.Rows.Add("", "", "Valor Hora = " & Format(baseHora, "Standard") & " * Média = " & Format(media, "Standard") & " * (33.3333 / 100) = " & Format(valor, "Standard"), "", "", "")

            End If

            ' The recordset is closed only on the success path.
            rs.Close()

        End If

        'edita grid
        dvgMedias.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Grid formatting is applied whether or not the query succeeded.
        dvgMedias.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dvgMedias.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dvgMedias.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dvgMedias.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    '*********************************************** ABRE MEMÓRIA DE CÁLCULO *************************************************
    ' @objetivo: abre o memória de cálculo do funcionário selecionado
    ' @parametro: id_colaborador - inteiro 
    '*************************************************************************************************************************
    Private Sub abreMemoriaCalculo(ByVal id_colaborador As Integer, ByVal parcela As Integer)

        Dim Sql As String
        Dim RSMemoria As New ADODB.Recordset
        Dim Texto As String = ""

        'lista todos os eventos do colaborador
        Dim cod_evento As Integer
        ' Runs one query per listed event. SubItems(0) holds the event code and SubItems(1) its
        ' description.
        For Each Item As ListViewItem In lvDemonstrativo.Items

            ' The code text is converted implicitly to Integer, so non-numeric text throws here.
            cod_evento = Item.SubItems(0).Text
            Texto = Texto & "Evento ( " & cod_evento & " - " & Item.SubItems(1).Text & " ) " & vbNewLine

            'inclui a memória de cálculo
            Texto = Texto & vbNewLine

            'monta comando SQL
            Sql = "SELECT * FROM memoria_formula_13_salario "
            Sql = Sql & "WHERE id_colaborador=" & id_colaborador & " "
            Sql = Sql & "AND id_evento = " & cod_evento & " "
            ' Filters by collaborator, event and parcel. Each matching row adds its formula and
            ' its result as two indented lines.
            Sql = Sql & "AND parcela = " & parcela

            'consulta
            If Consultar(Sql, RSMemoria, True, True) Then
                If RSMemoria.RecordCount > 0 Then
                    While (Not RSMemoria.EOF)
                        Texto = Texto & "    " & RSMemoria.Fields("formula").Value & " " & vbNewLine
                        Texto = Texto & "    " & RSMemoria.Fields("formula_resultado").Value & " " & vbNewLine

                        RSMemoria.MoveNext()
                    End While
                End If
                ' The same Recordset object is reused for every event, so it is closed after each
                ' successful query.
                RSMemoria.Close()
            End If

            ' A blank line separates one event's block from the next.
            Texto = Texto & vbNewLine
        Next

        'mostra na tela
        txtCalculo.Text = Texto

    End Sub

    Private Sub AddRelFGTS(perc_fgts As Double, base_fgts As Double, valor_fgts As Double, id_colaborador As Double, ano_mes As Double, descricaoTipo As String, ByVal parcela As Integer)
        Dim Sql As String
        Dim erro As Boolean
        Dim ano_mes_formatado As String

        ' Turns YYYYMM into MM/YYYY by text position. For example, 202311 becomes "11/2023".
        ano_mes_formatado = Mid(ano_mes, 5, 2) & "/" & Mid(ano_mes, 1, 4)

        Sql = "INSERT INTO `rel_fgts` SET "
        Sql = Sql & "`id_colaborador`=" & id_colaborador & ","

        ' novo código adicionado em 03/08/2012
        ' verificando parcelas anteriores
        If parcela = 1 Then
            ' Parcel 1 is stored as id_tipo 3, and any other parcel number as 4.
            Sql = Sql & "`id_tipo`=3,"
        Else
            Sql = Sql & "`id_tipo`=4,"
        End If

        ' The name is copied from colaborador through a subquery, so a missing id leaves nome
        ' NULL.
        Sql = Sql & "`nome`=(SELECT `nome` FROM `colaborador` WHERE `id`=" & id_colaborador & "),"
        ' Commas are swapped for dots because a locale-formatted number such as 1234,56 must reach
        ' SQL as 1234.56.
        Sql = Sql & "`fgts_base`=" & Replace(base_fgts, ",", ".") & ","
        Sql = Sql & "`taxa`=" & Replace(perc_fgts, ",", ".") & ","
        Sql = Sql & "`ano_mes_formatado`='" & ano_mes_formatado & "',"
        Sql = Sql & "`fgts_valor`=" & Replace(valor_fgts, ",", ".") & ","
        ' Backslashes are doubled first, then single quotes, so the description stays inside its
        ' quoted SQL literal.
        Sql = Sql & "`tipo`='" & Replace(Replace(descricaoTipo, "\", "\\"), "'", "''") & "',"
        Sql = Sql & "`ano_mes`=" & ano_mes

        ' Executar returns False on failure, so erro = False means the insert did not succeed.
        erro = Executar(Sql, True, True, 0)

        If erro = False Then
            MsgBox("Problemas ao processar os Eventos Internos das férias.", MsgBoxStyle.Exclamation, "Processo cancelado")
            Sql = "ROLLBACK"
            ' The result of the ROLLBACK is not checked.
            erro = Executar(Sql, True, True, 0)
        Else

        End If

    End Sub

End Class
