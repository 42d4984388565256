' Turns an event code picked on the form into eSocial events by finding the records that need the
' event and calling the matching Gerar routine for each one. Most branches build a SQL query
' against the database named in classPrincipal.mySqlDataBase and run it through
' classMySQL.Consultar into one shared ADO recordset. They then walk the rows in order, pass each
' id to the generator, and close the recordset. Periods are either a yyyyMM string or the first
' and last day of the current month. Radio buttons on the form pick monthly or yearly sources, the
' date column to match, or the code passed on.
Imports System.Linq
Imports GemBox.Spreadsheet
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Picks the branch by event code. Every branch takes its period from the system clock at run
    ''' time, so all output targets the current month or year. A code with no matching branch does
    ''' nothing. An exception from any query or generator stops the remaining rows and is reported
    ''' by the Catch below, and output already produced stays.
    ''' </summary>
    Private Sub GeradorArquivo(ByVal arquivo As String)

        ' One recordset serves whichever branch runs. Each query branch closes it after its loop,
        ' and the Catch closes it only when it is still open.
        Dim myRS As New ADODB.Recordset

        Try

            ' Declared without types, so these are Object. xData holds a yyyyMM string in some
            ' branches and a Date in others, and calls such as xData.AddMonths are bound at run
            ' time.
            Dim xId, xData, xData2

            ' Starts empty so a branch may append from its first clause; the S2230 branch begins
            ' with &= and relies on this.
            Dim xSQL As String = String.Empty


            ' The code is compared as exact text. S1000, S1005 and S1020 need no per-row loop and
            ' call their generator once with fixed arguments.
            If arquivo = "S1000" Then
                GerarS1000(0, "", 1)

            ElseIf arquivo = "S1005" Then
                GerarS1005(0, False, "", 1)

            ElseIf arquivo = "S1010" Then

                ' Only Evento rows with a nonzero codigo_tabela03 are sent. Coalesce turns a null
                ' into 0, so rows with a null are left out as well.
                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`Evento` "
                xSQL &= "Where Coalesce(codigo_tabela03,0)<>0 "
                xSQL &= "Order By id "
                ' If Consultar returns False, the loop is skipped and nothing is generated for
                ' this code, but the close below still runs.
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS1010(0, xId, "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S1020" Then
                GerarS1020(0, "", 1)

            ElseIf arquivo = "S1030" Then
                ' One S1030 per cbo row, in id order. S1030 and S1050 pass 1 as the first
                ' argument, where S1000, S1005 and S1010 pass 0.
                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`cbo`"
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS1030(1, xId, "")

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()


            ElseIf arquivo = "S1050" Then

                ' Same pattern for horario: every row, in id order, becomes one S1050 call.
                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`horario` "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS1050(1, xId, "")

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S1200" Then

                ' Builds the period as a four-digit year plus a two-digit month. In March 2024,
                ' Year gives "2024" and Month gives "3", padded to "03", so xData = "202403".
                xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                ' The monthly radio picks folha_det rows for the exact yyyyMM. Otherwise
                ' decimoterceiro_det rows are matched for the whole year through Mid(xData, 1, 4),
                ' e.g. "2024".
                If rbMensal1200.Checked Then
                    xSQL = "Select Distinct id_colaborador As ID "
                    xSQL &= "From " & classPrincipal.mySqlDataBase & ".`folha_det` "
                    xSQL &= "Where ano_mes = '" & xData & "' "
                    ' Ifnull treats a missing valor as 0, so only employees with a positive amount
                    ' in the period are selected. Distinct gives each of them one row, however
                    ' many detail lines they have.
                    xSQL &= "And Ifnull(valor, 0) > 0 "
                    xSQL &= "Order By id "
                Else
                    xSQL = "Select Distinct id_colaborador As ID "
                    xSQL &= "From " & classPrincipal.mySqlDataBase & ".`decimoterceiro_det` "
                    xSQL &= "Where ano = '" & Mid(xData, 1, 4) & "' "
                    xSQL &= "And Ifnull(valor, 0) > 0 "
                    xSQL &= "Order By id "
                End If
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        ' The third argument follows the same radio: 0 for monthly payroll and 1
                        ' for the 13th salary. The full yyyyMM string is passed in both cases.
                        If rbMensal1200.Checked Then
                            GerarS1200(0, xId, 0, xData, "", "", 1)
                        Else
                            GerarS1200(0, xId, 1, xData, "", "", 1)
                        End If

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S1210" Then


                ' Three sources are possible: monthly remuneration from folha_det, 13th-salary
                ' remuneration from decimoterceiro_det by year, or terminations dated in the
                ' current month.
                If rbRenumeracao1210.Checked Then

                    If rbMensal1210.Checked Then

                        xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                        xSQL = "Select Distinct id_colaborador As ID "
                        xSQL &= "From " & classPrincipal.mySqlDataBase & ".`folha_det` "
                        xSQL &= "Where ano_mes = '" & xData & "' "
                        xSQL &= "And Ifnull(valor, 0) > 0 "
                        xSQL &= "Order By id "
                        If classMySQL.Consultar(xSQL, myRS, True, True) Then
                            While Not myRS.EOF
                                xId = myRS.Fields!id.Value

                                ' 1 selects payroll, 13th salary or vacation (2 is the termination pay); the third
                                ' argument separates the monthly payroll (0) from the 13th salary (1).
                                GerarS1210(1, xId, 0, xData, "", "", "", 1)

                                myRS.MoveNext()
                            End While
                        End If
                        If Not myRS Is Nothing Then myRS.Close()

                    Else

                        ' Same period string as the monthly path, but only its first four
                        ' characters reach the query, so any decimoterceiro_det row for the year
                        ' qualifies.
                        xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                        xSQL = "Select Distinct id_colaborador As ID "
                        xSQL &= "From " & classPrincipal.mySqlDataBase & ".`decimoterceiro_det` "
                        xSQL &= "Where ano = '" & Mid(xData, 1, 4) & "' "
                        xSQL &= "And Ifnull(valor, 0) > 0 "
                        xSQL &= "Order By id "
                        If classMySQL.Consultar(xSQL, myRS, True, True) Then
                            While Not myRS.EOF
                                xId = myRS.Fields!id.Value

                                GerarS1210(1, xId, 1, xData, "", "", "", 1)

                                myRS.MoveNext()
                            End While
                        End If
                        If Not myRS Is Nothing Then myRS.Close()

                    End If

                Else

                    ' The string names day 01 of the current month. Read day-first, xData is that
                    ' date, and xData2 steps a month ahead and a day back to the month's last day,
                    ' e.g. 01/02/2024 gives 29/02/2024.
                    xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                    xData2 = xData.AddMonths(1).AddDays(-1)

                    xSQL = "Select Distinct id_colaborador As ID "
                    xSQL &= "From " & classPrincipal.mySqlDataBase & ".`rescisao` "
                    ' Between is inclusive at both ends and both dates are formatted yyyy-MM-dd,
                    ' so a date-only demission on the last day of the month is selected.
                    xSQL &= "Where data_demissao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                    xSQL &= "Order By id_colaborador "
                    If classMySQL.Consultar(xSQL, myRS, True, True) Then
                        While Not myRS.EOF
                            xId = myRS.Fields!id.Value

                            ' The period goes as yyyyMM, as in the two branches before this one.
                            GerarS1210(2, xId, 0, Format(xData, "yyyyMM"), "", "", "", 1)

                            myRS.MoveNext()
                        End While
                    End If
                    If Not myRS Is Nothing Then myRS.Close()

                End If

            ElseIf arquivo = "S1270" Then

                ' S1270 runs once for the whole current period rather than once per employee.
                xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                GerarS1270(xData, "", "", 1)

            ElseIf arquivo = "S1280" Then

                xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                ' The first argument is 0 for monthly and 1 otherwise; the same yyyyMM period goes
                ' in both cases.
                If rbMensal1280.Checked Then
                    GerarS1280(0, xData, "", "", 1)
                Else
                    GerarS1280(1, xData, "", "", 1)
                End If

            ElseIf arquivo = "S1298" Then


                ' S1298 and S1299 follow the same rule as S1280: the radio alone sets the first
                ' argument, and the period is always the current yyyyMM.
                xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                If rbMensal1298.Checked Then
                    GerarS1298(0, xData, "")
                Else
                    GerarS1298(1, xData, "")
                End If


            ElseIf arquivo = "S1299" Then

                xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                If rbMensal1299.Checked Then
                    GerarS1299(0, xData, "")
                Else
                    GerarS1299(1, xData, "")
                End If


            ElseIf arquivo = "S1300" Then

                ' Each sindicato row gets its own S1300 with the current period; the row id is the
                ' third argument, after the period.
                xData = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`sindicato` "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS1300(0, xData, xId, "")

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2190" Then

                ' S2190 and S2200 run the same query: employees whose data_admissao falls inside
                ' the current month, one call each in id order.
                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`Colaborador` c "
                xSQL &= "Where data_admissao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2190(0, xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2200" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`Colaborador` c "
                xSQL &= "Where data_admissao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2200(0, xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2205" Then

                ' Changes are found by dtAlteracao inside the current month. S2205 and S2206
                ' select the same employees and differ only in the generator called.
                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`Colaborador` c "
                xSQL &= "Where dtAlteracao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2205(0, xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2206" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`colaborador`"
                xSQL &= "Where dtAlteracao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2206(0, xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2210" Then


                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' Joining afastamento to colaborador keeps only leaves that belong to an existing
                ' employee. The date filter sits in the ON condition. Distinct yields one S2210
                ' call per employee even with several leaves in the month.
                xSQL = "Select Distinct a.id_colaborador As Id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`afastamento` a "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON a.id_colaborador = c.id "
                xSQL &= "And dataAfastamento Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By a.id_colaborador "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2210(0, xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2220" Then


                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' The outer query lists each employee with at least one monitoramento_saude row
                ' whose dtAso falls in the current month.
                xSQL = "Select Distinct ms.id_colaborador As Id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`monitoramento_saude` ms "
                xSQL &= "ON c.id = ms.id_colaborador "
                xSQL &= "Where dtAso Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By ms.id_colaborador "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        ' One S-2220 for each of the employee's health records of the month.
                        Dim rsMonitoramento As New ADODB.Recordset
                        ' @p0 to @p2 take xId, xData and xData2 in that order. Repeating the outer
                        ' month window keeps records from other months out, and each record's id
                        ' reaches GerarS2220 as its second argument.
                        If classMySQL.ConsultarParametros("Select id From monitoramento_saude Where id_colaborador = @p0 And dtAso Between @p1 And @p2 Order By id", rsMonitoramento, xId, xData, xData2) Then
                            Do While Not rsMonitoramento.EOF
                                GerarS2220(xId, rsMonitoramento.Fields("id").Value, "", "", 1)
                                rsMonitoramento.MoveNext()
                            Loop
                        End If

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2230" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' Unlike the other branches, rows here are leaves, not employees. a.id is selected
                ' as Id, so xId below is the afastamento id, and an employee with two matching
                ' leaves gets two calls.
                xSQL &= "Select Distinct a.id As Id, a.id_colaborador "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`afastamento` a ON c.id = a.id_colaborador "
                ' The radio picks both the date column and the code passed to GerarS2230:
                ' dataAfastamento goes with 1 and dataRetorno goes with 2. The two checks below
                ' must stay in step with this one.
                If rbAfastamento2230.Checked Then
                    xSQL &= "Where a.dataAfastamento Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                Else
                    xSQL &= "Where a.dataRetorno Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                End If
                xSQL &= "Order By a.id_colaborador "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        If rbAfastamento2230.Checked Then
                            GerarS2230(xId, 1, "", "", "", "", 1)
                        Else
                            GerarS2230(xId, 2, "", "", "", "", 1)
                        End If

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()


            ElseIf arquivo = "S2240" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' Employees with a colaborador_agente_nocivo row whose dtIniCondicao is in the
                ' month. Distinct means one S2240 per employee, however many such rows they have.
                xSQL = "Select Distinct an.id_colaborador As Id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador_agente_nocivo` an ON c.id = an.id_colaborador "
                xSQL &= "Where an.dtIniCondicao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By an.id_colaborador "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        Call GerarS2240(xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2250" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' One S2250 per employee with a rescisao whose data_demissao is in the current
                ' month.
                xSQL = "Select Distinct r.id_colaborador As Id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao` r ON c.id = r.id_colaborador "
                xSQL &= "Where r.data_demissao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By r.id_colaborador "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        Call GerarS2250(xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2299" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' Same selection as S2250, except the extra join to rescisao_det requires at least
                ' one detail row for the employee. The join multiplies rows, and Distinct
                ' collapses them back to one per employee.
                xSQL = "Select Distinct r.id_colaborador As Id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao` r ON c.id = r.id_colaborador "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao_det` rd ON r.id_colaborador = rd.id_colaborador "
                xSQL &= "Where r.data_demissao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By r.id_colaborador "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2299(xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2300" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))
                xData2 = xData.AddMonths(1).AddDays(-1)

                ' Admissions in the month, restricted to employees whose ColaboradorSemVinculo is
                ' 0 or null. S2306 and S2399 select the value 1 instead.
                xSQL = "Select Distinct c.id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
                xSQL &= "Where c.data_admissao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "And IfNull(ColaboradorSemVinculo,0) = 0 "
                xSQL &= "Order By c.id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2300(xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2306" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))
                xData2 = xData.AddMonths(1).AddDays(-1)

                ' Employees changed this month (dtAlteracao) with ColaboradorSemVinculo = 1.
                ' Coalesce makes a null flag count as 0, so those employees are excluded.
                xSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`colaborador`"
                xSQL &= "Where dtAlteracao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "And Coalesce(ColaboradorSemVinculo, 0) = 1 "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2306(xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S2399" Then

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' The date here comes from colaborador.data_demissao rather than rescisao. The
                ' join only requires the employee to have some rescisao row.
                xSQL = "Select Distinct c.id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao` r ON c.id = r.id_colaborador "
                xSQL &= "Where c.data_demissao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "And Coalesce(c.ColaboradorSemVinculo, 0) = 1 "
                xSQL &= "Order By c.id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        GerarS2399(xId, "", "", 1)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()


            ElseIf arquivo = "S3000" Then

                ' xEvento stays empty unless the prefix below matches. xData3 will carry the
                ' yyyyMM period passed to GerarS3000.
                Dim xEvento As String = String.Empty
                Dim xExclusao As String = "0"
                Dim xData3 As String = String.Empty


                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                xData3 = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                ' The first two characters of vArquivoS3000 pick the event code. rbPeriodicoS3000
                ' decides whether they index the periodic list (01 to 05) or the non-periodic list
                ' (01 to 13). So "02" means S-1210 in one list and S-2200 in the other.
                If rbPeriodicoS3000.Checked Then

                    If Mid(vArquivoS3000, 1, 2) = "01" Then
                        xEvento = "S-1200"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "02" Then
                        xEvento = "S-1210"
                        xExclusao = "1"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "03" Then
                        xEvento = "S-1270"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "04" Then
                        xEvento = "S-1280"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "05" Then
                        xEvento = "S-1300"
                    End If

                Else

                    ' A prefix outside 01 to 13 leaves xEvento empty, and GerarS3000 below is
                    ' still called with that empty code.
                    If Mid(vArquivoS3000, 1, 2) = "01" Then
                        xEvento = "S-2190"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "02" Then
                        xEvento = "S-2200"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "03" Then
                        xEvento = "S-2205"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "04" Then
                        xEvento = "S-2206"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "05" Then
                        xEvento = "S-2210"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "06" Then
                        xEvento = "S-2220"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "07" Then
                        xEvento = "S-2230"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "08" Then
                        xEvento = "S-2240"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "09" Then
                        xEvento = "S-2250"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "10" Then
                        xEvento = "S-2299"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "11" Then
                        xEvento = "S-2300"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "12" Then
                        xEvento = "S-2306"
                    ElseIf Mid(vArquivoS3000, 1, 2) = "13" Then
                        xEvento = "S-2399"
                    End If

                End If




                ' Whichever event was picked, the rows come from colaborador changed in the
                ' current month. The event code does not change which employees are selected.
                xSQL = "Select * "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`colaborador` "
                xSQL &= "Where dtAlteracao Between '" & Format(xData, "yyyy-MM-dd") & "' And '" & Format(xData2, "yyyy-MM-dd") & "' "
                xSQL &= "Order By id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        ' Each call gets the event code, the protocol currently typed in
                        ' txtProtocoloS3000, the employee id and the yyyyMM period; the protocol
                        ' is read again for every row.
                        GerarS3000(xEvento, txtProtocoloS3000.Text, "", xId, xData3)

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S5002" Then

                Dim xAnoMes As String = String.Empty

                xData = CDate("01/" & System.DateTime.Now.Month.ToString.PadLeft(2, "0") & "/" & System.DateTime.Now.Year.ToString.PadLeft(4, "0"))

                xData2 = xData.AddMonths(1).AddDays(-1)

                ' yyyyMM for the current month, e.g. "202403"; the yearly option uses only its
                ' first four characters.
                xAnoMes = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                ' No Where clause follows the join here. The period and IRPF conditions are
                ' appended with And, so they become part of the ON condition, which still limits
                ' the rows the inner join returns.
                xSQL = "Select Distinct f.id_colaborador As Id "
                If rbMensal5002.Checked Then
                    xSQL &= "From " & classPrincipal.mySqlDataBase & ".`folha` f "
                    xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`folha_det` fo ON f.id_colaborador = fo.id_colaborador  "
                Else
                    xSQL &= "From " & classPrincipal.mySqlDataBase & ".`decimoterceiro` f "
                    xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`decimoterceiro_det` fo ON f.id_colaborador = fo.id_colaborador  "
                End If
                ' The radio must match the tables chosen just above: ano_mes exists in folha_det
                ' and ano in decimoterceiro_det, so each test picks its column together with its
                ' table.
                If rbMensal5002.Checked Then
                    xSQL &= "And fo.ano_mes = '" & xAnoMes & "' "
                Else
                    xSQL &= "And fo.ano = '" & Mid(xAnoMes, 1, 4) & "' "
                End If
                ' LTRIM and RTRIM make the match ignore spaces around descricao, so " IRPF "
                ' counts. The S5003 branch compares 'FGTS' without trimming.
                xSQL &= "And LTRIM(RTRIM(fo.descricao)) = 'IRPF' "
                xSQL &= "Order By f.id_colaborador "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        ' 0 or 1 follows the monthly radio. The yyyyMM string is passed in both
                        ' cases, and the last two arguments are fixed.
                        If rbMensal5002.Checked Then
                            GerarS5002(xId, xAnoMes, 0, 0, 1210)
                        Else
                            GerarS5002(xId, xAnoMes, 1, 0, 1210)
                        End If

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()

            ElseIf arquivo = "S5003" Then

                Dim xAnoMes As String = String.Empty

                xAnoMes = System.DateTime.Now.Year.ToString.PadLeft(4, "0") & System.DateTime.Now.Month.ToString.PadLeft(2, "0")

                ' Always reads folha and folha_det, even for the yearly option. The yearly option
                ' widens the match to every month of the year through Left(ano_mes, 4), so '2024'
                ' matches "202401" through "202412".
                xSQL = "Select Distinct c.id "
                xSQL &= "From " & classPrincipal.mySqlDataBase & ".`folha` f "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`folha_det` fo ON f.id_colaborador = fo.id_colaborador  "
                xSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON f.id_colaborador = c.id "
                If rbMensal5003.Checked Then
                    xSQL &= "Where fo.ano_mes = '" & xAnoMes & "' "
                Else
                    xSQL &= "Where Left(fo.ano_mes, 4) = '" & Mid(xAnoMes, 1, 4) & "' "
                End If

                ' Only exact 'FGTS' descriptions select an employee. Distinct then gives one S5003
                ' per employee, whatever the number of matching months.
                xSQL &= "And fo.descricao = 'FGTS' "
                xSQL &= "Order By c.id "
                If classMySQL.Consultar(xSQL, myRS, True, True) Then
                    While Not myRS.EOF
                        xId = myRS.Fields!id.Value

                        ' Same argument pattern as S5002, with 1200 instead of 1210 as the last
                        ' value.
                        If rbMensal5003.Checked Then
                            GerarS5003(xId, xAnoMes, 0, 0, 1200)
                        Else
                            GerarS5003(xId, xAnoMes, 1, 0, 1200)
                        End If

                        myRS.MoveNext()
                    End While
                End If
                If Not myRS Is Nothing Then myRS.Close()


            End If

        Catch ex As Exception
            ' State is tested as a bit mask because Close on an ADO recordset that is not open
            ' raises its own error, which would replace the original exception. The message shown
            ' is then the first failure's.
            If Not myRS Is Nothing AndAlso (myRS.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then myRS.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
