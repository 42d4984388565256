' Gathers a collaborator's figures from folha_det over a vacation reference period and passes them
' back through ByRef parameters. The figures are monthly averages of overtime, night and on-call
' quantities, fixed-rate advantages, and a sum of other values flagged as vacation-additional
' base. A separate method loads the collaborator's extra events from rescisao_evento. The three
' period methods build the same ano_mes window: the end date moves back a day to find the last
' month, and a partially covered final month is left out. The caller must initialise
' valorAdicionalFerias and the advantage outputs, because those are only added to, or set when
' matching rows exist.
Imports folha.NET.modEventos
Imports ADODB
Imports GemBox.Spreadsheet
Imports Modulos


Partial Public Class FrmCadastroRescisao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums each of the four event quantities over the window and divides by 12. The divisor is
    ''' fixed, whatever number of months the window covers. Events with no rows, or a failed query,
    ''' give 0. Example: 24 hours of HORA_EXTRA_50 in the window gives mediaExtra50 = 2.
    ''' </summary>
    Private Sub BuscarMediasFerias(ByVal id_colaborador As Double, ByVal PeriodoInicial As String, ByVal PeriodoFinal As String, ByRef mediaExtra50 As Double, ByRef mediaExtra100 As Double, ByRef mediaAdicionalNoturno As Double, ByRef mediaSobreAviso As Double)
        Dim horaExtra50 As Double = 0
        Dim horaExtra100 As Double = 0
        Dim adicionalNoturno As Double = 0
        Dim sobreAviso As Double = 0
        Dim sql As String
        Dim rs As New Recordset

        Dim AnoMesInicio As Integer
        Dim AnoMesFim As Integer

        Dim PeriodoIncial As Date
        Dim PeriodoFinal2 As Date
        Dim PeriodoFinal1 As Date
        PeriodoIncial = CDate(PeriodoInicial)
        PeriodoFinal2 = CDate(PeriodoFinal)

        ' End+1 and end-1 bracket the end date. They fall in the same month only when the end is
        ' neither the first nor the last day of its month.
        PeriodoFinal1 = PeriodoFinal2.AddDays(1)
        PeriodoFinal2 = PeriodoFinal2.AddDays(-1)

        ' Concatenating the year and the two-digit month gives a yyyymm number matching ano_mes,
        ' e.g. 2023 and 5 give 202305.
        AnoMesInicio = Year(PeriodoIncial) & Format(Month(PeriodoIncial), "00")
        AnoMesFim = Year(PeriodoFinal2) & Format(Month(PeriodoFinal2), "00")

        sql = "Select SUM(`quantidade`) quantidade, `id_evento` FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador
        sql = sql & " And `ano_mes` >=  " & AnoMesInicio
        ' Example: an end of 15/03/2024 gives 14/03 and 16/03, the same month, so ano_mes < 202403
        ' drops the partial March. An end of 31/03/2024 gives 30/03 and 01/04, so <= 202403 keeps
        ' March. An end of 01/04/2024 gives AnoMesFim 202403 and also keeps March only.
        If Format(Month(PeriodoFinal2), "00") = Format(Month(PeriodoFinal1), "00") Then
            sql = sql & " And `ano_mes` < " & AnoMesFim
        Else
            sql = sql & " And `ano_mes` <= " & AnoMesFim
        End If

        sql = sql & " And `id_evento` In (" & HORA_EXTRA_50 & "," & HORA_EXTRA_100 & "," & ADICIONAL_NOTURNO_20 & "," & SOBREAVISO & ")"
        sql = sql & " GROUP BY `id_evento`"

        If classMySQL.Consultar(sql, rs, True, True) Then
            Do While Not rs.EOF
                ' Rows with a NULL sum are skipped, so their totals stay 0.
                If Not IsDBNull(rs.Fields("quantidade").Value) Then
                    If rs.Fields("id_evento").Value = HORA_EXTRA_50 Then
                        horaExtra50 = rs.Fields("quantidade").Value
                    ElseIf rs.Fields("id_evento").Value = HORA_EXTRA_100 Then
                        horaExtra100 = rs.Fields("quantidade").Value
                    ElseIf rs.Fields("id_evento").Value = ADICIONAL_NOTURNO_20 Then
                        adicionalNoturno = rs.Fields("quantidade").Value
                    ElseIf rs.Fields("id_evento").Value = SOBREAVISO Then
                        sobreAviso = rs.Fields("quantidade").Value
                    End If
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        mediaExtra50 = horaExtra50 / 12
        mediaExtra100 = horaExtra100 / 12
        mediaAdicionalNoturno = adicionalNoturno / 12
        mediaSobreAviso = sobreAviso / 12


    End Sub

    ''' <summary>
    ''' Each output is written only when its query finds rows. Otherwise the caller's value is left
    ''' unchanged.
    ''' </summary>
    Private Sub BuscarVantagensFerias(ByVal id_colaborador As Double, ByRef vantagemPericulosidade As Double, ByRef vantagemAbono As Double, ByVal salario_base As Double, ByVal PeriodoInicial As String, ByVal PeriodoFinal As String)


        Dim sql As String
        Dim rs As New Recordset

        Dim PeriodoIncial As Date
        Dim PeriodoFinal2 As Date
        Dim PeriodoFinal1 As Date
        Dim AnoMesInicio As Integer
        Dim AnoMesFim As Integer
        Dim taxa As Integer


        PeriodoIncial = CDate(PeriodoInicial)
        PeriodoFinal2 = CDate(PeriodoFinal)
        PeriodoFinal1 = PeriodoFinal2.AddDays(1)
        PeriodoFinal2 = PeriodoFinal2.AddDays(-1)

        AnoMesInicio = Year(PeriodoIncial) & Format(Month(PeriodoIncial), "00")
        AnoMesFim = Year(PeriodoFinal2) & Format(Month(PeriodoFinal2), "00")


        sql = "Select * FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador
        sql = sql & " And `ano_mes` >=  " & AnoMesInicio
        If Format(Month(PeriodoFinal2), "00") = Format(Month(PeriodoFinal1), "00") Then
            sql = sql & " And `ano_mes` < " & AnoMesFim
        Else
            sql = sql & " And `ano_mes` <= " & AnoMesFim
        End If
        sql = sql & " And `id_evento` = 7 "

        If classMySQL.Consultar(sql, rs, True, True) Then
            ' Any row of event 7 in the window triggers the abono. calcularTempoServico supplies
            ' taxa as a percentage of salario_base, e.g. 2000 at taxa 5 gives 100.00.
            If rs.RecordCount > 0 Then
                calcularTempoServico(CInt(id_colaborador), taxa, PeriodoInicial)

                vantagemAbono = (salario_base * taxa / 100)
                vantagemAbono = Math.Round(vantagemAbono, 2)
            End If
            rs.Close()
        End If

        ' Rebuilds the same window for the second query, reusing the recordset after Close.
        sql = "Select * FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador
        sql = sql & " And `ano_mes` >=  " & AnoMesInicio
        If Format(Month(PeriodoFinal2), "00") = Format(Month(PeriodoFinal1), "00") Then
            sql = sql & " And `ano_mes` < " & AnoMesFim
        Else
            sql = sql & " And `ano_mes` <= " & AnoMesFim
        End If

        sql = sql & " And `id_evento` = " & PERICULOSIDADE
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' Periculosidade is a flat 30% of salario_base, e.g. 2000 gives 600.00.
                vantagemPericulosidade = CDbl(salario_base * 30) / 100
                vantagemPericulosidade = Math.Round(vantagemPericulosidade, 2)
            End If
            rs.Close()
        End If


    End Sub

    Private Sub BuscarOutrosAdicional(ByVal id_colaborador As Double, ByRef valorAdicionalFerias As Double, ByVal PeriodoInicial As String, ByVal PeriodoFinal As String)
        Dim rs As New Recordset

        Dim PeriodoIncial As Date
        Dim PeriodoFinal2 As Date
        Dim PeriodoFinal1 As Date

        Dim AnoMesInicio As Integer
        Dim AnoMesFim As Integer

        PeriodoIncial = CDate(PeriodoInicial)
        PeriodoFinal2 = CDate(PeriodoFinal)
        PeriodoFinal1 = PeriodoFinal2.AddDays(1)
        PeriodoFinal2 = PeriodoFinal2.AddDays(-1)

        AnoMesInicio = Year(PeriodoIncial) & Format(Month(PeriodoIncial), "00")
        AnoMesFim = Year(PeriodoFinal2) & Format(Month(PeriodoFinal2), "00")

        Dim sql As String = ""
        sql = "SELECT SUM(`valor`) valor, `id_evento` FROM `folha_det` WHERE `id_colaborador` = " & id_colaborador
        sql = sql & " AND `ano_mes` >=  " & AnoMesInicio
        If Format(Month(PeriodoFinal2), "00") = Format(Month(PeriodoFinal1), "00") Then
            sql = sql & " AND `ano_mes` < " & AnoMesFim
        Else
            sql = sql & " AND `ano_mes` <= " & AnoMesFim
        End If

        ' Excludes the four events already averaged in BuscarMediasFerias and keeps only rows
        ' flagged base_adicional_ferias, summing valor per event.
        sql = sql & " AND `id_evento` NOT IN (" & HORA_EXTRA_50 & "," & HORA_EXTRA_100 & "," & ADICIONAL_NOTURNO_20 & "," & SOBREAVISO & ")"
        sql = sql & " AND `base_adicional_ferias` = 1"
        sql = sql & " GROUP BY `id_evento`"
        If classMySQL.Consultar(sql, rs, True, True) Then
            Do While Not rs.EOF
                If Not IsDBNull(rs.Fields("valor").Value) Then
                    ' Adds onto the value passed in rather than resetting it, rounding to cents
                    ' after each event.
                    valorAdicionalFerias = valorAdicionalFerias + rs.Fields("valor").Value
                    valorAdicionalFerias = Math.Round(valorAdicionalFerias, 2)
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee's extra items from rescisao_evento, in id_evento order.
    ''' </summary>
    Private Sub AdicionarEventosAdicionais(ByVal id_colaborador As Integer)
        Dim rs As New Recordset

        Dim sql As String
        Dim Sucesso As Boolean

        sql = "SELECT * FROM `rescisao_evento` WHERE `id_colaborador` =" & id_colaborador & " ORDER BY `id_evento`"
        If classMySQL.Consultar(sql, rs, True, True) Then
            Do While Not rs.EOF
                ' Each row becomes an event on the form through AddEvento. The loop stops as soon
                ' as Sucesso comes back False, so later rows are not added.
                AddEvento(rs.Fields("id_evento").Value, rs.Fields("descricao").Value, rs.Fields("quantidade").Value, rs.Fields("valor").Value, rs.Fields("tipo").Value, id_colaborador, Sucesso)
                If Not Sucesso Then Exit Do
                rs.MoveNext()
            Loop
            rs.Close()
        End If
    End Sub

End Class
