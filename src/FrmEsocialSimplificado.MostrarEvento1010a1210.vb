' Loads single eSocial event rows by id from MySQL tables through ADODB recordsets, using the
' Consultar and Executar helpers, and reports success as a Boolean. Each loader builds its SQL by
' string concatenation against the mySqlDataBase schema, reads at most one record, and maps
' database NULLs to empty strings. MostrarEvento1200 works in stages: it creates a per-user work
' table, fills it with payroll lines, stamps a dependents list on every row, and then drops the
' table. MostrarEvento1210 first reads the event's complementary info and uses it to choose
' between a vacation source and a payroll source. Errors surface as message boxes, and the
' function then returns False.
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the single S-1010 pay item row with this id into locals. When the query fails or no
    ''' row matches, it returns without loading anything. Exceptions are shown in a message box
    ''' before the function returns False.
    ''' </summary>
    Public Function MostrarEvento1010(ByVal vIdEvento As Long) As Boolean
        Try
            Dim sSql As String = String.Empty
            Dim rsEvento As New Recordset

            Dim vCodigo As String = String.Empty
            Dim vRubrica As String = String.Empty
            Dim vNatureza As String = String.Empty
            Dim vTipo As String = String.Empty
            Dim vIrrf As String = String.Empty
            Dim vFgts As String = String.Empty
            Dim vInss As String = String.Empty

            sSql = "Select "
            sSql &= "ev.codigo_rubrica, "
            sSql &= "ev.descricao_rubrica, "
            sSql &= "ev.natureza_rubrica, "
            sSql &= "ev.tipo_rubrica, "
            sSql &= "ev.incide_irrf, "
            sSql &= "ev.incide_fgts, "
            sSql &= "ev.incide_inss "
            sSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_1010` ev "
            ' The Long id is written inside quotes, so an id of 42 yields "Where ev.id = '42' "
            ' and MySQL converts the string when it compares it with the id column.
            sSql &= "Where ev.id = '" & vIdEvento & "' "
            ' The function result is only set to True on the success branch. Every early Exit
            ' Function, and the Catch, therefore return the Boolean default of False.
            If Consultar(sSql, rsEvento, True, True) Then
                If rsEvento.RecordCount > 0 Then
                    ' IIf turns a NULL column into "". Any other value is implicitly converted to
                    ' String, so a numeric code such as 5 becomes "5".
                    vCodigo = IIf(IsDBNull(rsEvento("codigo_rubrica").Value), "", rsEvento("codigo_rubrica").Value)
                    vRubrica = IIf(IsDBNull(rsEvento("descricao_rubrica").Value), "", rsEvento("descricao_rubrica").Value)
                    vNatureza = IIf(IsDBNull(rsEvento("natureza_rubrica").Value), "", rsEvento("natureza_rubrica").Value)
                    vTipo = IIf(IsDBNull(rsEvento("tipo_rubrica").Value), "", rsEvento("tipo_rubrica").Value)
                    vIrrf = IIf(IsDBNull(rsEvento("incide_irrf").Value), "", rsEvento("incide_irrf").Value)
                    vFgts = IIf(IsDBNull(rsEvento("incide_fgts").Value), "", rsEvento("incide_fgts").Value)
                    vInss = IIf(IsDBNull(rsEvento("incide_inss").Value), "", rsEvento("incide_inss").Value)
                    rsEvento.Close()
                    MostrarEvento1010 = True
                Else
                    rsEvento.Close()
                    Exit Function
                End If
            Else
                ' A failed query gives no message here and simply returns False. Only exceptions
                ' reach the message box below.
                Exit Function
            End If
        Catch ex As Exception
            MsgBox("Erro ao carregar o evento S-1010: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

    ''' <summary>
    ''' Loads one S-1020 workplace row (lotação code, FPAS, third-party code and type) together with
    ''' the employer inscription, and returns True only when a row matches vIdEvento.
    ''' </summary>
    Public Function MostrarEvento1020(ByVal vIdEvento As Long) As Boolean
        Try
            Dim sSql As String = String.Empty
            Dim rsEvento As New Recordset

            Dim vLocal As String = String.Empty
            Dim vFpas As String = String.Empty
            Dim vTerceiros As String = String.Empty
            Dim vTipo As String = String.Empty
            Dim vInscricao As String = String.Empty

            sSql = "Select "
            sSql &= "ev.codigo_lotacao, "
            sSql &= "ev.fpas, "
            sSql &= "ev.codigo_terceiros, "
            sSql &= "ev.tipo, "
            ' The inscription is not stored on the event. It comes from a scalar subquery that
            ' takes cnpj_formatado from one empresa row via Limit 1, so every S-1020 event shows
            ' the same value.
            sSql &= "(Select cnpj_formatado From " & mySqlDataBase & ".`empresa` Limit 1) as inscricao "
            sSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_1020` ev "
            sSql &= "Where ev.id = '" & vIdEvento & "' "
            If Consultar(sSql, rsEvento, True, True) Then
                If rsEvento.RecordCount > 0 Then
                    vLocal = IIf(IsDBNull(rsEvento("codigo_lotacao").Value), "", rsEvento("codigo_lotacao").Value)
                    vFpas = IIf(IsDBNull(rsEvento("fpas").Value), "", rsEvento("fpas").Value)
                    vTerceiros = IIf(IsDBNull(rsEvento("codigo_terceiros").Value), "", rsEvento("codigo_terceiros").Value)
                    vTipo = IIf(IsDBNull(rsEvento("tipo").Value), "", rsEvento("tipo").Value)
                    vInscricao = IIf(IsDBNull(rsEvento("inscricao").Value), "", rsEvento("inscricao").Value)
                    rsEvento.Close()
                    MostrarEvento1020 = True
                Else
                    rsEvento.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox("Erro ao carregar o evento S-1020: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

    ''' <summary>
    ''' Loads one S-1030 job position row (code, description and CBO) by id, following the same
    ''' query, NULL-to-empty and return pattern as the other single-row loaders.
    ''' </summary>
    Public Function MostrarEvento1030(ByVal vIdEvento As Long) As Boolean
        Try
            Dim sSql As String = String.Empty
            Dim rsEvento As New Recordset

            Dim vCodigo As String = String.Empty
            Dim vDescricao As String = String.Empty
            Dim vCBO As String = String.Empty

            sSql = "Select "
            sSql &= "ev.codigo_cargo, "
            sSql &= "ev.descricao_cargo, "
            sSql &= "ev.cbo "
            sSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_1030` ev "
            sSql &= "Where ev.id = '" & vIdEvento & "' "
            If Consultar(sSql, rsEvento, True, True) Then
                If rsEvento.RecordCount > 0 Then
                    vCodigo = IIf(IsDBNull(rsEvento("codigo_cargo").Value), "", rsEvento("codigo_cargo").Value)
                    vDescricao = IIf(IsDBNull(rsEvento("descricao_cargo").Value), "", rsEvento("descricao_cargo").Value)
                    vCBO = IIf(IsDBNull(rsEvento("cbo").Value), "", rsEvento("cbo").Value)
                    rsEvento.Close()
                    MostrarEvento1030 = True
                Else
                    rsEvento.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox("Erro ao carregar o evento S-1030: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

    ''' <summary>
    ''' Loads one S-1050 work schedule row by id. This covers the entry, exit and duration times,
    ''' the flexible flag and the interval times, each read as a string and with NULL mapped to "".
    ''' </summary>
    Public Function MostrarEvento1050(ByVal vIdEvento As Long) As Boolean
        Try
            Dim sSql As String = String.Empty
            Dim rsEvento As New Recordset

            Dim vHorario As String = String.Empty
            Dim vValidade As String = String.Empty
            Dim vEntrada As String = String.Empty
            Dim vSaida As String = String.Empty
            Dim vDuracao As String = String.Empty
            Dim vFlexivel As String = String.Empty
            Dim vSaidaIntervalo As String = String.Empty
            Dim vRetornoIntervalo As String = String.Empty
            Dim vDuracaoIntervalo As String = String.Empty

            sSql = "Select "
            sSql &= "ev.codigo_horario, "
            sSql &= "ev.inicio_validade, "
            sSql &= "ev.hora_entrada, "
            sSql &= "ev.hora_saida, "
            sSql &= "ev.duracao, "
            sSql &= "ev.horario_flexivel, "
            sSql &= "ev.saida_intervalo, "
            sSql &= "ev.retorno_intervalo, "
            sSql &= "ev.duracao_intervalo "
            sSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_1050` ev "
            sSql &= "Where ev.id = '" & vIdEvento & "' "
            If Consultar(sSql, rsEvento, True, True) Then
                If rsEvento.RecordCount > 0 Then
                    vHorario = IIf(IsDBNull(rsEvento("codigo_horario").Value), "", rsEvento("codigo_horario").Value)
                    vValidade = IIf(IsDBNull(rsEvento("inicio_validade").Value), "", rsEvento("inicio_validade").Value)
                    vEntrada = IIf(IsDBNull(rsEvento("hora_entrada").Value), "", rsEvento("hora_entrada").Value)
                    vSaida = IIf(IsDBNull(rsEvento("hora_saida").Value), "", rsEvento("hora_saida").Value)
                    vDuracao = IIf(IsDBNull(rsEvento("duracao").Value), "", rsEvento("duracao").Value)
                    vFlexivel = IIf(IsDBNull(rsEvento("horario_flexivel").Value), "", rsEvento("horario_flexivel").Value)
                    vSaidaIntervalo = IIf(IsDBNull(rsEvento("saida_intervalo").Value), "", rsEvento("saida_intervalo").Value)
                    vRetornoIntervalo = IIf(IsDBNull(rsEvento("retorno_intervalo").Value), "", rsEvento("retorno_intervalo").Value)
                    vDuracaoIntervalo = IIf(IsDBNull(rsEvento("duracao_intervalo").Value), "", rsEvento("duracao_intervalo").Value)
                    rsEvento.Close()
                    MostrarEvento1050 = True
                Else
                    rsEvento.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox("Erro ao carregar o evento S-1050: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

    ''' <summary>
    ''' Builds a temporary copy of the payroll lines behind one S-1200 event, joined with the
    ''' employee name and the pay date. It then appends the employee's dependents to every copied
    ''' row and drops the table before returning True. Each failure path tries to drop the table and
    ''' returns False.
    ''' </summary>
    Public Function MostrarEvento1200(ByVal vIdEvento As Long) As Boolean
        ' Declared outside the Try so the Catch block can still see the name and drop a table that
        ' was already created.
        Dim tabelaTemp As String = String.Empty
        Try
            Dim sSql As String = String.Empty
            Dim rsEvento As New Recordset
            ' The name combines the current user's id with a 17-digit timestamp down to
            ' milliseconds. This keeps concurrent users, and repeated calls by the same user, from
            ' sharing one table.
            tabelaTemp = "Evento1200_Temp_" & Modulos.classPrincipal.usuario.id & "_" & Now.ToString("yyyyMMddHHmmssfff")
            Dim vDependentes As String = String.Empty
            Dim numero As Integer = 0

            ' A table left over with the same name is dropped first, so CriarTabelaEvento1200
            ' always starts from a fresh table.
            If ExisteTabela(tabelaTemp) Then
                ExcluirTabela(tabelaTemp)
            End If

            If CriarTabelaEvento1200(tabelaTemp) = False Then
                MsgBox("Erro na criação da tabela temporária.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Function
            End If

            ' Insert...Select copies one row per folha_det line of the employee's payroll for the
            ' event's competence. The inner joins mean an event with no matching employee, payroll
            ' or payroll lines inserts nothing, and the function still succeeds.
            sSql = "Insert INTO " & mySqlDataBase & "." & tabelaTemp & " ("
            sSql &= "matricula_colaborador, "
            sSql &= "nome, "
            sSql &= "competencia, "
            sSql &= "dtPagto, "
            sSql &= "salario_base, "
            sSql &= "id_evento, "
            sSql &= "descricao, "
            sSql &= "valor, "
            sSql &= "Tipo, "
            sSql &= "dependentes) "
            sSql &= "Select "
            sSql &= "ev.matricula_colaborador, "
            sSql &= "c.nome, "
            sSql &= "ev.competencia, "
            sSql &= "f.dtPagto, "
            sSql &= "c.salario_base, "
            sSql &= "fdet.id_evento, "
            sSql &= "fdet.descricao, "
            sSql &= "fdet.valor, "
            sSql &= "fdet.tipo, "
            ' dependentes is inserted as NULL and is only filled later by the Update, once the
            ' full list has been built.
            sSql &= "NULL "
            sSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_1200` ev "
            sSql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON ev.matricula_colaborador = c.id "
            sSql &= "Inner Join " & mySqlDataBase & ".`folha` f ON ev.matricula_colaborador = f.id_colaborador And ev.competencia = f.ano_mes "
            sSql &= "Inner Join " & mySqlDataBase & ".`folha_det` fdet ON f.id = fdet.id_folha "
            sSql &= "Where ev.id = '" & vIdEvento & "' "
            ' The table is dropped and the cursor reset here. Without this, a failed insert would
            ' leave the table behind and the wait cursor showing.
            If Not Executar(sSql, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela temporária do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                If ExisteTabela(tabelaTemp) Then ExcluirTabela(tabelaTemp)
                Me.Cursor = Cursors.Default
                MostrarEvento1200 = False
                Exit Function
            End If

            ' Each dependent is rendered as the two-character parentesco code plus the name, for
            ' example "03 Ana". Distinct over the table ensures each employee's dependents are
            ' listed once, even though the table has many rows per employee.
            sSql = "Select concat(substring(cc.parentesco,1,2), ' ', cc.nome) As dependente "
            sSql &= "From (Select Distinct matricula_colaborador From " & mySqlDataBase & "." & tabelaTemp & ") temp "
            sSql &= "Inner Join " & mySqlDataBase & ".`colaborador_convenio` cc ON temp.matricula_colaborador = cc.id_colaborador "
            ' Code '01' is excluded from the list. Ordering by the code groups dependents of the
            ' same relationship together.
            sSql &= "Where substring(cc.parentesco,1,2) <> '01' "
            sSql &= "Order By substring(cc.parentesco,1,2) "
            If Consultar(sSql, rsEvento, True, True) Then
                If rsEvento.RecordCount > 0 Then
                    numero = 0
                    Do While rsEvento.EOF = False
                        ' numero works as a first-item flag, so the separator is only written
                        ' between entries. Rows "03 Ana" and "04 Rui" give "03 Ana, 04 Rui".
                        If numero = 0 Then
                            vDependentes = IIf(IsDBNull(rsEvento("dependente").Value), "", rsEvento("dependente").Value)
                        Else
                            ' A NULL dependent still adds its separator followed by "", which
                            ' leaves a trailing ", " at that point in the list.
                            vDependentes &= ", " & IIf(IsDBNull(rsEvento("dependente").Value), "", rsEvento("dependente").Value)
                        End If
                        numero = 1
                        rsEvento.MoveNext()
                    Loop
                End If
                rsEvento.Close()
            End If

            ' When the dependents query fails or returns no rows, the list stays empty, the Update
            ' is skipped and the rows keep NULL.
            If vDependentes <> String.Empty Then
                sSql = "Update " & mySqlDataBase & "." & tabelaTemp & " "
                ' Single quotes are doubled so a name such as D'Avila becomes D''Avila inside the
                ' SQL literal. The Update has no Where clause because every row in the table
                ' belongs to this one event.
                sSql &= "SET dependentes = '" & Replace(vDependentes, "'", "''") & "' "
                If Not Executar(sSql, True, True, 0) Then
                    MsgBox("Erro ao salvar os dependentes na tabela temporária do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                    If ExisteTabela(tabelaTemp) Then ExcluirTabela(tabelaTemp)
                    Me.Cursor = Cursors.Default
                    MostrarEvento1200 = False
                    Exit Function
                End If
            End If

            ' The table is dropped on success as well, so it exists only while this method runs.
            If ExisteTabela(tabelaTemp) Then
                ExcluirTabela(tabelaTemp)
            End If
            MostrarEvento1200 = True
        Catch ex As Exception
            MsgBox("Erro ao carregar o evento S-1200: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
            ' The empty-name check covers an exception thrown before the table name was assigned.
            If tabelaTemp <> String.Empty AndAlso ExisteTabela(tabelaTemp) Then ExcluirTabela(tabelaTemp)
        End Try
    End Function

    ''' <summary>
    ''' Loads one S-1210 payment. vIdEvento selects the row for the info_complementar lookup and for
    ''' both the vacation and the payroll queries.
    ''' </summary>
    Public Function MostrarEvento1210(ByVal vEvento As Long, ByVal vIdEvento As Long) As Boolean
        Try
            Dim sSql As String = String.Empty
            Dim rsEvento As New Recordset
            Dim vCodigo As String = String.Empty
            Dim vColaborador As String = String.Empty
            Dim vCompetencia As String = String.Empty
            Dim vApuracao As String = String.Empty
            Dim vPagto As String = String.Empty
            Dim vValor As String = String.Empty
            Dim vInfo As String = String.Empty

            ' The info_complementar lookup joins eventosesocial to the S-1210 row. If several
            ' eventosesocial rows match, only the first record's value is used.
            sSql = "Select "
            sSql &= "e.info_complementar "
            sSql &= "From " & mySqlDataBase & ".`eventosesocial` e "
            sSql &= "Inner Join " & mySqlDataBase & ".`arquivo_esocial_s_1210` ev ON e.id_arquivo_esocial = ev.id "
            sSql &= "Where ev.id = '" & vIdEvento & "' "
            If Consultar(sSql, rsEvento, True, True) Then
                If rsEvento.RecordCount > 0 Then
                    vInfo = IIf(IsDBNull(rsEvento("info_complementar").Value), "", rsEvento("info_complementar").Value)
                End If
            End If
            If rsEvento IsNot Nothing Then rsEvento.Close()

            ' Only the exact text "FERIAS" selects the vacation query. Any other value, including
            ' "" when no row was found, falls back to the payroll query.
            If vInfo = "FERIAS" Then
                sSql = "Select "
                sSql &= "ev.matricula_colaborador, "
                sSql &= "f.nome, "
                sSql &= "ev.competencia, "
                sSql &= "ev.tipo_calculo, "
                ' The aliases dtPagto and valor make both queries return the same column names, so
                ' the single reading block below works for either source.
                sSql &= "f.pagamento as dtPagto, "
                sSql &= "f.valorSalarioReceber as valor "
                sSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_1210` ev "
                sSql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON ev.matricula_colaborador = c.id "
                ' The vacation record is matched by comparing the competence with the first seven
                ' characters of periodo_ferias_inicial, which is its year-month prefix when the
                ' value is stored as yyyy-MM-dd. The name comes from ferias, not colaborador.
                sSql &= "Inner Join " & mySqlDataBase & ".`ferias` f ON ev.matricula_colaborador = f.id_colaborador And ev.competencia = substring(f.periodo_ferias_inicial,1,7) "
                sSql &= "Where ev.id = '" & vIdEvento & "' "
            Else
                ' The payroll source can return one row per folha_det line. Only the first record
                ' is read, so vValor holds the value of that line alone.
                sSql = "Select "
                sSql &= "ev.matricula_colaborador, "
                sSql &= "c.nome, "
                sSql &= "ev.competencia, "
                sSql &= "ev.tipo_calculo, "
                sSql &= "f.dtPagto, "
                sSql &= "fdet.valor "
                sSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_1210` ev "
                sSql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON ev.matricula_colaborador = c.id "
                sSql &= "Inner Join " & mySqlDataBase & ".`folha` f ON ev.matricula_colaborador = f.id_colaborador And ev.competencia = f.ano_mes "
                sSql &= "Inner Join " & mySqlDataBase & ".`folha_det` fdet ON f.id = fdet.id_folha "
                sSql &= "Where ev.id = '" & vIdEvento & "' "
            End If
            ' rsEvento is reused after the Close above, and Consultar fills it again with the
            ' query chosen by the info check.
            If Consultar(sSql, rsEvento, True, True) Then
                If rsEvento.RecordCount > 0 Then
                    vCodigo = IIf(IsDBNull(rsEvento("matricula_colaborador").Value), "", rsEvento("matricula_colaborador").Value)
                    vColaborador = IIf(IsDBNull(rsEvento("nome").Value), "", rsEvento("nome").Value)
                    vCompetencia = IIf(IsDBNull(rsEvento("competencia").Value), "", rsEvento("competencia").Value)
                    vApuracao = IIf(IsDBNull(rsEvento("tipo_calculo").Value), "", rsEvento("tipo_calculo").Value)
                    vPagto = IIf(IsDBNull(rsEvento("dtPagto").Value), "", rsEvento("dtPagto").Value)
                    vValor = IIf(IsDBNull(rsEvento("valor").Value), "", rsEvento("valor").Value)
                    rsEvento.Close()
                    MostrarEvento1210 = True
                Else
                    rsEvento.Close()
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox("Erro ao carregar o evento S-1210: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

End Class
