' Loads one stored eSocial event record by its id and reads its columns into local strings, for
' two event types: an employee registration change (2206) and a work accident communication
' (2210). Each function builds a MySQL query over the event table joined to the employee and
' lookup tables, runs it through classMySQL.Consultar into an ADODB recordset, and turns each
' nullable column into a string. Each returns True only when the query succeeds, yields a row and
' every field is read. Errors are shown in a message box, and the recordset is closed in Finally
' in every case. The two functions share no state beyond the mySqlDataBase schema name.
Imports Modulos
Imports Modulos.classPrincipal

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

#Region "Alteração Cadastral de Empregado"

    ''' <summary>
    ''' The function name acts as its return variable and starts as False, so it stays False when
    ''' the query fails, returns no row, or throws before the final assignment.
    ''' </summary>
    Public Function MostrarEvento2206(vIdEvento As Long) As Boolean
        Dim vRs As New ADODB.Recordset
        Try
            Dim vSql As String = ""
            Dim vDataAlteracao As String = ""
            Dim vMatricula As String = ""
            Dim vNome As String = ""
            Dim vRegimeTrabalhista As String = ""
            Dim vRegimePrevidenciario As String = ""
            Dim vRegiemJornada As String = ""
            Dim vNatureza As String = ""
            Dim vCargo As String = ""
            Dim vCategoria As String = ""
            Dim vEstabelecimento As String = ""
            Dim vSindicatoInscricao As String = ""
            Dim vSalario As String = ""
            Dim vHorario As String = ""

            ' The regime and natureza columns are fixed literals in the SELECT, so every row
            ' carries the same text whatever the employee data holds.
            vSql = "Select "
            vSql &= "ev.data_alteracao, "
            vSql &= "ev.matricula, "
            vSql &= "c.nome, "
            vSql &= "'CLT - Consolidação das Leis de Trabalho' as regime_trabalhista, "
            vSql &= "'RGPS -Regime Geral da Previdência Social' as regime_previdenciario, "
            vSql &= "'Submetidos a Horário de Trabalho (Cap. II da CLT)' as regime_jornada, "
            vSql &= "'Trabalho Urbano' as natureza, "
            vSql &= "cbo.descricao as cargo, "
            ' Joins the category id and description with one space, so id 101 and "Empregado"
            ' become "101 Empregado". MySQL Concat returns NULL if either part is NULL, and the
            ' read below turns that into "".
            vSql &= "Concat(c.id_categoria, ' ', c.descricao_categoria) as categoria, "
            ' This subquery takes whichever empresa row the server returns first, because there is
            ' no Order By.
            vSql &= "(Select razao_social From " & mySqlDataBase & ".`empresa` Limit 1) as estabelecimento, "
            vSql &= "s.cnpj_formatado as sindicato_inscricao, "
            vSql &= "c.salario_base as salario, "
            vSql &= "tj.descricao as horario "
            vSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_2206` ev "
            ' The inner joins drop the event entirely when its employee, CBO or tipojornada row is
            ' missing, so the function then returns False. The sindicato Left Join keeps the row
            ' and gives a NULL inscription instead.
            vSql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            vSql &= "Inner Join " & mySqlDataBase & ".`cbo` cbo ON c.id_cbo = cbo.id "
            vSql &= "Inner Join " & mySqlDataBase & ".`tipojornada` tj ON c.codRegimeJornada = tj.id "
            vSql &= "Left Join " & mySqlDataBase & ".`sindicato` s ON c.id_sindicato = s.id "
            ' Every table is prefixed with the mySqlDataBase schema name. The numeric id is
            ' quoted, and MySQL compares it by converting the string to a number.
            vSql &= "Where ev.id = '" & vIdEvento & "' "

            ' Fields are read only when Consultar returns True; the two True flags are passed
            ' through unchanged.
            If classMySQL.Consultar(vSql, vRs, True, True) Then
                If vRs.RecordCount > 0 Then
                    ' IIf evaluates both of its arguments and returns Object. DBNull becomes "",
                    ' and other values are converted to String implicitly, so dates and the salary
                    ' take the current culture's formatting.
                    vDataAlteracao = IIf(IsDBNull(vRs.Fields("data_alteracao").Value), "", vRs.Fields("data_alteracao").Value)
                    vMatricula = IIf(IsDBNull(vRs.Fields("matricula").Value), "", vRs.Fields("matricula").Value)
                    vNome = IIf(IsDBNull(vRs.Fields("nome").Value), "", vRs.Fields("nome").Value)
                    vRegimeTrabalhista = IIf(IsDBNull(vRs.Fields("regime_trabalhista").Value), "", vRs.Fields("regime_trabalhista").Value)
                    vRegimePrevidenciario = IIf(IsDBNull(vRs.Fields("regime_previdenciario").Value), "", vRs.Fields("regime_previdenciario").Value)
                    vRegiemJornada = IIf(IsDBNull(vRs.Fields("regime_jornada").Value), "", vRs.Fields("regime_jornada").Value)
                    vNatureza = IIf(IsDBNull(vRs.Fields("natureza").Value), "", vRs.Fields("natureza").Value)
                    vCargo = IIf(IsDBNull(vRs.Fields("cargo").Value), "", vRs.Fields("cargo").Value)
                    vCategoria = IIf(IsDBNull(vRs.Fields("categoria").Value), "", vRs.Fields("categoria").Value)
                    vEstabelecimento = IIf(IsDBNull(vRs.Fields("estabelecimento").Value), "", vRs.Fields("estabelecimento").Value)
                    vSindicatoInscricao = IIf(IsDBNull(vRs.Fields("sindicato_inscricao").Value), "", vRs.Fields("sindicato_inscricao").Value)
                    vSalario = IIf(IsDBNull(vRs.Fields("salario").Value), "", vRs.Fields("salario").Value)
                    vHorario = IIf(IsDBNull(vRs.Fields("horario").Value), "", vRs.Fields("horario").Value)
                    ' This is set only after every field is read, so an exception in any earlier
                    ' read leaves the result False.
                    MostrarEvento2206 = True
                Else

                End If
            Else

            End If

        Catch ex As Exception
            ' Exceptions are shown to the user rather than rethrown; callers only see False.
            MsgBox(ex.Message)
        Finally
            ' Closing in Finally covers success, an empty result and an exception alike. The state
            ' check avoids closing a recordset that never opened.
            If vRs.State = ADODB.ObjectStateEnum.adStateOpen Then vRs.Close()
        End Try
    End Function

#End Region

#Region "Evento 2210 - Comunicação de Acidente de Trabalho – CAT"

    ''' <summary>
    ''' Reads one S-2210 event together with the employee's CPF and the matching absence record's
    ''' accident details. It follows the same query, read and close sequence as MostrarEvento2206.
    ''' </summary>
    Public Function MostrarEvento2210(vIdEvento As Long) As Boolean
        Dim vRs As New ADODB.Recordset
        Try
            Dim vSql As String = ""
            Dim vCpf As String = ""
            Dim vMatricula As String = ""
            Dim vDataAfastamento As String = ""
            Dim vDataAcidente As String = ""
            Dim vTipoAcidente As String = ""
            Dim vHoraAcidente As String = ""
            Dim vHoraTrabalhada As String = ""
            Dim vCodigoTipoCat As String = ""
            Dim vHouveObito As String = ""
            Dim vDataObito As String = ""
            Dim vComunicadoPolicial As String = ""
            Dim vCodigoGeradoraAcidente As String = ""
            Dim vCodigoIniciativaCat As String = ""
            Dim vCodigoLocalAcidente As String = ""
            Dim vEstabelecimento As String = ""
            Dim vCodigoParteAtingida As String = ""
            Dim vCodigoLateralidadeAtingida As String = ""
            Dim vCodigoAgenteCausado As String = ""
            Dim vMedico As String = ""
            Dim vCrm As String = ""
            Dim vDescricaoUfCrm As String = ""

            vSql = "Select "
            vSql &= "c.cpf, "
            vSql &= "ev.matricula, "
            vSql &= "ev.data_afastamento, "
            vSql &= "a.data_acidente, "
            vSql &= "a.codigo_tipoAcidente, "
            vSql &= "a.hora_acidente, "
            vSql &= "a.hora_trabalhadas, "
            vSql &= "a.codigo_tipoCat, "
            ' Coalesce maps NULL to 0, so only a stored 1 yields 'S'. NULL, 0 or a value such as 2
            ' all yield 'N', and the same rule holds for comunicado_policial.
            vSql &= "Case When Coalesce(a.houve_obito,0)=1 Then 'S' Else 'N' End As houve_obito, "
            vSql &= "a.data_obito, "
            vSql &= "Case When Coalesce(a.comunicado_policial,0)=1 Then 'S' Else 'N' End As comunicado_policial, "
            vSql &= "a.codigo_geradoraAcidente, "
            vSql &= "a.codigo_iniciativaCat, "
            vSql &= "a.codigo_localAcidente, "
            ' The alias is spelled estabelecimeto and must match, letter for letter, the field
            ' name read in the assignments below. Renaming one without the other makes Fields
            ' throw, and the function then returns False.
            vSql &= "(Select cnpj From " & mySqlDataBase & ".`empresa` Limit 1) As estabelecimeto, "
            vSql &= "a.codigo_parteAtingida, "
            vSql &= "a.codigo_lateralidadeAtingida, "
            vSql &= "a.codigo_agenteCausadoro, "
            vSql &= "a.medico, "
            vSql &= "a.crm, "
            vSql &= "a.descricao_uf_crm "
            vSql &= "From " & mySqlDataBase & ".`arquivo_esocial_s_2210` ev "
            vSql &= "Inner Join " & mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' The afastamento row is matched on both the employee and the leave date. If several
            ' absences share that pair, the recordset holds several rows and only the current,
            ' first one is read.
            vSql &= "Inner Join " & mySqlDataBase & ".`afastamento` a ON ev.matricula = a.id_colaborador and ev.data_afastamento =  a.dataAfastamento "
            ' The event id is quoted here as well, so it relies on the same string-to-number
            ' comparison as the 2206 query.
            vSql &= "Where ev.id = '" & vIdEvento & "' "

            If classMySQL.Consultar(vSql, vRs, True, True) Then
                If vRs.RecordCount > 0 Then
                    vCpf = IIf(IsDBNull(vRs.Fields("cpf").Value), "", vRs.Fields("cpf").Value)
                    vMatricula = IIf(IsDBNull(vRs.Fields("matricula").Value), "", vRs.Fields("matricula").Value)
                    vDataAfastamento = IIf(IsDBNull(vRs.Fields("data_afastamento").Value), "", vRs.Fields("data_afastamento").Value)
                    vDataAcidente = IIf(IsDBNull(vRs.Fields("data_acidente").Value), "", vRs.Fields("data_acidente").Value)
                    vTipoAcidente = IIf(IsDBNull(vRs.Fields("codigo_tipoAcidente").Value), "", vRs.Fields("codigo_tipoAcidente").Value)
                    vHoraAcidente = IIf(IsDBNull(vRs.Fields("hora_acidente").Value), "", vRs.Fields("hora_acidente").Value)
                    vHoraTrabalhada = IIf(IsDBNull(vRs.Fields("hora_trabalhadas").Value), "", vRs.Fields("hora_trabalhadas").Value)
                    vCodigoTipoCat = IIf(IsDBNull(vRs.Fields("codigo_tipoCat").Value), "", vRs.Fields("codigo_tipoCat").Value)
                    ' This column already holds 'S' or 'N' from the CASE expression, so it is
                    ' never NULL and the "" branch does not apply to it.
                    vHouveObito = IIf(IsDBNull(vRs.Fields("houve_obito").Value), "", vRs.Fields("houve_obito").Value)
                    vDataObito = IIf(IsDBNull(vRs.Fields("data_obito").Value), "", vRs.Fields("data_obito").Value)
                    vComunicadoPolicial = IIf(IsDBNull(vRs.Fields("comunicado_policial").Value), "", vRs.Fields("comunicado_policial").Value)
                    vCodigoGeradoraAcidente = IIf(IsDBNull(vRs.Fields("codigo_geradoraAcidente").Value), "", vRs.Fields("codigo_geradoraAcidente").Value)
                    vCodigoIniciativaCat = IIf(IsDBNull(vRs.Fields("codigo_iniciativaCat").Value), "", vRs.Fields("codigo_iniciativaCat").Value)
                    vCodigoLocalAcidente = IIf(IsDBNull(vRs.Fields("codigo_localAcidente").Value), "", vRs.Fields("codigo_localAcidente").Value)
                    vEstabelecimento = IIf(IsDBNull(vRs.Fields("estabelecimeto").Value), "", vRs.Fields("estabelecimeto").Value)
                    vCodigoParteAtingida = IIf(IsDBNull(vRs.Fields("codigo_parteAtingida").Value), "", vRs.Fields("codigo_parteAtingida").Value)
                    vCodigoLateralidadeAtingida = IIf(IsDBNull(vRs.Fields("codigo_lateralidadeAtingida").Value), "", vRs.Fields("codigo_lateralidadeAtingida").Value)
                    vCodigoAgenteCausado = IIf(IsDBNull(vRs.Fields("codigo_agenteCausadoro").Value), "", vRs.Fields("codigo_agenteCausadoro").Value)
                    vMedico = IIf(IsDBNull(vRs.Fields("medico").Value), "", vRs.Fields("medico").Value)
                    vCrm = IIf(IsDBNull(vRs.Fields("crm").Value), "", vRs.Fields("crm").Value)
                    vDescricaoUfCrm = IIf(IsDBNull(vRs.Fields("descricao_uf_crm").Value), "", vRs.Fields("descricao_uf_crm").Value)
                    ' As in the 2206 function, this is set only after all twenty-one fields are
                    ' read.
                    MostrarEvento2210 = True
                Else

                End If
            Else

            End If

        Catch ex As Exception
            ' A failure in any field read, such as a misspelled alias, ends up here and leaves the
            ' result False.
            MsgBox(ex.Message)
        Finally
            ' The recordset is closed whether the query succeeded, returned nothing or threw.
            If vRs.State = ADODB.ObjectStateEnum.adStateOpen Then vRs.Close()
        End Try
    End Function

#End Region
End Class
