' Each of the four functions loads one stored event row by its id, joins it to the worker table
' and to one detail table, and reports through its Boolean result whether a row was read. They all
' follow the same steps: build a MySQL query whose tables are prefixed with
' classPrincipal.mySqlDataBase, run it through classMySQL.Consultar, copy the current row's
' columns into local strings with NULLs turned into empty text, then close the recordset. The
' functions share no state and can be called in any order; each needs only the event id.
Imports Modulos

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result is True only when the query ran and gave at least one row, because the function
    ''' name is set to True just before leaving that branch. Every other path (query not run, no
    ''' row, exception) ends with the Boolean default False.
    ''' </summary>
    Public Function MostrarEvento2220(ByVal vIdEvento As Long) As Boolean
        Try
            Dim cSQL As String = String.Empty
            ' A new recordset is created on each call and passed to classMySQL.Consultar to be
            ' filled; it is closed on both branches reached after Consultar returns True.
            Dim rsTemp As New ADODB.Recordset

            Dim vCpfFunc As String = String.Empty
            Dim vNis As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vTpExameOcup As String = String.Empty
            Dim vDtAso As String = String.Empty
            Dim vResAso As String = String.Empty
            Dim vDtExm As String = String.Empty
            Dim vProcRealizado As String = String.Empty
            Dim vObsProc As String = String.Empty
            Dim vOrdExame As String = String.Empty
            Dim vIndResult As String = String.Empty
            Dim vNmMed As String = String.Empty
            Dim vNrCRM As String = String.Empty
            Dim vUfCRM As String = String.Empty
            Dim vEstabelecimento As String = String.Empty

            ' Worker identifiers come from colaborador, the registration and exam date from the
            ' event row, and the exam details from monitoramento_saude.
            cSQL = "Select "
            cSQL &= "c.cpf As cpfTrab, "
            cSQL &= "c.pis_pasep As nisTrab, "
            cSQL &= "ev.matricula, "
            cSQL &= "ms.tpExameOcup, "
            cSQL &= "ev.data_aso, "
            cSQL &= "ms.resAso, "
            cSQL &= "ms.dtExame As dtExm, "
            cSQL &= "ms.procRealizado, "
            cSQL &= "ms.obsProc, "
            cSQL &= "ms.ordExame, "
            cSQL &= "ms.indResult, "
            cSQL &= "ms.nmMed, "
            cSQL &= "ms.nrCRM, "
            cSQL &= "ms.ufCRM, "
            ' This scalar subquery attaches one cnpj from empresa to every result row; if empresa
            ' is empty it yields NULL, which becomes an empty string further down.
            cSQL &= "(Select cnpj From " & classPrincipal.mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            cSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2220` ev "
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' Both joins are inner, so a row comes back only if the worker exists and a
            ' monitoramento_saude row has the same worker and a dtAso equal to the event's
            ' data_aso. Otherwise the result is empty and the function returns False. Two
            ' monitoring rows with the same worker and date give two result rows.
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`monitoramento_saude` ms ON ev.matricula = ms.id_colaborador and ev.data_aso =  ms.dtAso "
            ' The Long id is written between quotes, so id 15 becomes Where ev.id = '15', and
            ' MySQL converts that text when comparing it with the id column.
            cSQL &= "Where ev.id = '" & vIdEvento & "' "
            If classMySQL.Consultar(cSQL, rsTemp, True, True) Then
                ' Only the row the recordset is positioned on is read; further rows produced by
                ' duplicate join matches are not visited.
                If rsTemp.RecordCount > 0 Then
                    ' IsDBNull turns a NULL into an empty string. IIf evaluates both branches, and
                    ' reading Value on a NULL column returns DBNull without raising. Dates and
                    ' numbers are converted to text when assigned to the string.
                    vCpfFunc = IIf(IsDBNull(rsTemp.Fields("cpfTrab").Value), "", rsTemp.Fields("cpfTrab").Value)
                    vNis = IIf(IsDBNull(rsTemp.Fields("nisTrab").Value), "", rsTemp.Fields("nisTrab").Value)
                    vMatricula = IIf(IsDBNull(rsTemp.Fields("matricula").Value), "", rsTemp.Fields("matricula").Value)
                    vTpExameOcup = IIf(IsDBNull(rsTemp.Fields("tpExameOcup").Value), "", rsTemp.Fields("tpExameOcup").Value)
                    vDtAso = IIf(IsDBNull(rsTemp.Fields("data_aso").Value), "", rsTemp.Fields("data_aso").Value)
                    vResAso = IIf(IsDBNull(rsTemp.Fields("resAso").Value), "", rsTemp.Fields("resAso").Value)
                    vDtExm = IIf(IsDBNull(rsTemp.Fields("dtExm").Value), "", rsTemp.Fields("dtExm").Value)
                    vProcRealizado = IIf(IsDBNull(rsTemp.Fields("procRealizado").Value), "", rsTemp.Fields("procRealizado").Value)
                    vObsProc = IIf(IsDBNull(rsTemp.Fields("obsProc").Value), "", rsTemp.Fields("obsProc").Value)
                    vOrdExame = IIf(IsDBNull(rsTemp.Fields("ordExame").Value), "", rsTemp.Fields("ordExame").Value)
                    vIndResult = IIf(IsDBNull(rsTemp.Fields("indResult").Value), "", rsTemp.Fields("indResult").Value)
                    vNmMed = IIf(IsDBNull(rsTemp.Fields("nmMed").Value), "", rsTemp.Fields("nmMed").Value)
                    vNrCRM = IIf(IsDBNull(rsTemp.Fields("nrCRM").Value), "", rsTemp.Fields("nrCRM").Value)
                    vUfCRM = IIf(IsDBNull(rsTemp.Fields("ufCRM").Value), "", rsTemp.Fields("ufCRM").Value)
                    vEstabelecimento = IIf(IsDBNull(rsTemp.Fields("estabelecimento").Value), "", rsTemp.Fields("estabelecimento").Value)
                    rsTemp.Close()
                    MostrarEvento2220 = True
                Else
                    rsTemp.Close()
                    ' Exit Try jumps past End Try, so the function returns False when no row
                    ' matched.
                    Exit Try
                End If
            Else
                Exit Try
            End If

        Catch ex As Exception
            ' Any exception from building, running or reading the query is shown in a critical
            ' message box and then swallowed. Callers only see False and cannot tell it apart from
            ' a missing row.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

    ''' <summary>
    ''' Same flow as MostrarEvento2220, but for leave events, with the detail row taken from
    ''' afastamento.
    ''' </summary>
    Public Function MostrarEvento2230(ByVal vIdEvento As Long) As Boolean
        Try
            Dim cSQL As String = String.Empty
            Dim rsTemp As New ADODB.Recordset

            Dim vCpfFunc As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vNis As String = String.Empty
            Dim vTpEvento As String = String.Empty
            Dim vIniAfastamento As String = String.Empty
            Dim vCodMotivoAfast As String = String.Empty
            Dim vEstabelecimento As String = String.Empty

            cSQL = "Select "
            cSQL &= "c.cpf As cpfTrab, "
            cSQL &= "ev.matricula, "
            cSQL &= "c.pis_pasep as nisTrab, "
            ' tipo_arquivo is only read into vTpEvento; the query does not filter on it, so the
            ' same join runs whatever its value is.
            cSQL &= "ev.tipo_arquivo, "
            cSQL &= "ev.data_afastamento_retorno, "
            cSQL &= "a.id_motivo As codMotAfast, "
            cSQL &= "(Select cnpj From " & classPrincipal.mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            cSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2230` ev "
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' The event's data_afastamento_retorno is compared only with
            ' afastamento.dataAfastamento. A row is returned only when that date equals a leave
            ' start stored for the same worker.
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`afastamento` a ON ev.matricula = a.id_colaborador and ev.data_afastamento_retorno =  a.dataAfastamento "
            cSQL &= "Where ev.id = '" & vIdEvento & "' "
            If classMySQL.Consultar(cSQL, rsTemp, True, True) Then
                If rsTemp.RecordCount > 0 Then
                    vCpfFunc = IIf(IsDBNull(rsTemp.Fields("cpfTrab").Value), "", rsTemp.Fields("cpfTrab").Value)
                    vMatricula = IIf(IsDBNull(rsTemp.Fields("matricula").Value), "", rsTemp.Fields("matricula").Value)
                    vNis = IIf(IsDBNull(rsTemp.Fields("nisTrab").Value), "", rsTemp.Fields("nisTrab").Value)
                    vTpEvento = IIf(IsDBNull(rsTemp.Fields("tipo_arquivo").Value), "", rsTemp.Fields("tipo_arquivo").Value)
                    vIniAfastamento = IIf(IsDBNull(rsTemp.Fields("data_afastamento_retorno").Value), "", rsTemp.Fields("data_afastamento_retorno").Value)
                    ' codMotAfast holds afastamento.id_motivo, which is copied as text like every
                    ' other column.
                    vCodMotivoAfast = IIf(IsDBNull(rsTemp.Fields("codMotAfast").Value), "", rsTemp.Fields("codMotAfast").Value)
                    vEstabelecimento = IIf(IsDBNull(rsTemp.Fields("estabelecimento").Value), "", rsTemp.Fields("estabelecimento").Value)
                    rsTemp.Close()
                    MostrarEvento2230 = True
                Else
                    ' The recordset is closed before leaving, so an empty result does not keep it
                    ' open.
                    rsTemp.Close()
                    Exit Try
                End If
            Else
                Exit Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

    ''' <summary>
    ''' Same flow as MostrarEvento2220, but for exposure events, with the detail row taken from
    ''' colaborador_agente_nocivo.
    ''' </summary>
    Public Function MostrarEvento2240(ByVal vIdEvento As Long) As Boolean
        Try
            Dim cSQL As String = String.Empty
            Dim rsTemp As New ADODB.Recordset

            Dim vCpfFunc As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vDscSetor As String = String.Empty
            Dim vIniExposicao As String = String.Empty
            Dim vDscAtivDes As String = String.Empty
            Dim vCodAgNoc As String = String.Empty
            Dim vDscAgNoc As String = String.Empty
            Dim vUtilizEPC As String = String.Empty
            Dim vEfiEPC As String = String.Empty
            Dim vUtilizEPI As String = String.Empty
            Dim vCpfResp As String = String.Empty
            Dim vIdeOC As String = String.Empty
            Dim vNrOC As String = String.Empty
            Dim ufOC As String = String.Empty
            Dim vEstabelecimento As String = String.Empty

            cSQL = "Select "
            cSQL &= "c.cpf As cpfTrab, "
            cSQL &= "ev.matricula, "
            ' The sector description comes from the worker's own descricao_departamento column,
            ' not from the agent table.
            cSQL &= "c.descricao_departamento As dscSetor, "
            cSQL &= "ev.data_inicio_condicao, "
            cSQL &= "an.dscAtivDes, "
            cSQL &= "an.codAgNoc, "
            cSQL &= "an.dscAgNoc, "
            cSQL &= "an.utilizEPC, "
            cSQL &= "an.eficEpc, "
            cSQL &= "an.utilizEPI, "
            ' The responsible person's CPF is read from cpfRespFormatado, so it keeps whatever
            ' formatting is stored in that column.
            cSQL &= "an.cpfRespFormatado As cpfResp, "
            cSQL &= "an.ideOC, "
            cSQL &= "an.nrOC, "
            cSQL &= "an.ufOC, "
            cSQL &= "(Select cnpj From " & classPrincipal.mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            cSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2240` ev "
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' The match is on worker and on data_inicio_condicao = dtIniCondicao. A worker with
            ' several agents sharing that start date gives one row per agent, and only the current
            ' row is read below.
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador_agente_nocivo` an ON ev.matricula = an.id_colaborador and ev.data_inicio_condicao = an.dtIniCondicao "
            cSQL &= "Where ev.id = '" & vIdEvento & "' "
            If classMySQL.Consultar(cSQL, rsTemp, True, True) Then
                If rsTemp.RecordCount > 0 Then
                    vCpfFunc = IIf(IsDBNull(rsTemp.Fields("cpfTrab").Value), "", rsTemp.Fields("cpfTrab").Value)
                    vMatricula = IIf(IsDBNull(rsTemp.Fields("matricula").Value), "", rsTemp.Fields("matricula").Value)
                    vDscSetor = IIf(IsDBNull(rsTemp.Fields("dscSetor").Value), "", rsTemp.Fields("dscSetor").Value)
                    vIniExposicao = IIf(IsDBNull(rsTemp.Fields("data_inicio_condicao").Value), "", rsTemp.Fields("data_inicio_condicao").Value)
                    vDscAtivDes = IIf(IsDBNull(rsTemp.Fields("dscAtivDes").Value), "", rsTemp.Fields("dscAtivDes").Value)
                    vCodAgNoc = IIf(IsDBNull(rsTemp.Fields("codAgNoc").Value), "", rsTemp.Fields("codAgNoc").Value)
                    vDscAgNoc = IIf(IsDBNull(rsTemp.Fields("dscAgNoc").Value), "", rsTemp.Fields("dscAgNoc").Value)
                    vUtilizEPC = IIf(IsDBNull(rsTemp.Fields("utilizEPC").Value), "", rsTemp.Fields("utilizEPC").Value)
                    ' Fields are looked up by the name the SELECT produces, so this lookup must
                    ' use eficEpc exactly as written in the query, even though the local is named
                    ' vEfiEPC.
                    vEfiEPC = IIf(IsDBNull(rsTemp.Fields("eficEpc").Value), "", rsTemp.Fields("eficEpc").Value)
                    vUtilizEPI = IIf(IsDBNull(rsTemp.Fields("utilizEPI").Value), "", rsTemp.Fields("utilizEPI").Value)
                    vCpfResp = IIf(IsDBNull(rsTemp.Fields("cpfResp").Value), "", rsTemp.Fields("cpfResp").Value)
                    vIdeOC = IIf(IsDBNull(rsTemp.Fields("ideOC").Value), "", rsTemp.Fields("ideOC").Value)
                    vNrOC = IIf(IsDBNull(rsTemp.Fields("nrOC").Value), "", rsTemp.Fields("nrOC").Value)
                    ufOC = IIf(IsDBNull(rsTemp.Fields("ufOC").Value), "", rsTemp.Fields("ufOC").Value)
                    vEstabelecimento = IIf(IsDBNull(rsTemp.Fields("estabelecimento").Value), "", rsTemp.Fields("estabelecimento").Value)
                    rsTemp.Close()
                    MostrarEvento2240 = True
                Else
                    ' As in the other functions, an empty result closes the recordset and leaves
                    ' the result False.
                    rsTemp.Close()
                    Exit Try
                End If
            Else
                Exit Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

    ''' <summary>
    ''' Same flow as MostrarEvento2220, but for termination events, with the detail row taken from
    ''' rescisao.
    ''' </summary>
    Public Function MostrarEvento2250(ByVal vIdEvento As Long) As Boolean
        Try
            Dim cSQL As String = String.Empty
            Dim rsTemp As New ADODB.Recordset

            Dim vCpfFunc As String = String.Empty
            Dim vDtDemissao As String = String.Empty
            Dim vAvisoPrevEmpregador As String = String.Empty
            Dim vNis As String = String.Empty
            Dim vMatricula As String = String.Empty
            Dim vEstabelecimento As String = String.Empty

            ' Unlike the other three queries, cpf and pis_pasep have no aliases here, so the
            ' Fields lookups below use these bare column names.
            cSQL = "Select "
            cSQL &= "c.cpf, "
            cSQL &= "ev.data_demissao, "
            cSQL &= "r.aviso_previo_empregador, "
            cSQL &= "c.pis_pasep, "
            cSQL &= "ev.matricula, "
            cSQL &= "(Select cnpj From " & classPrincipal.mySqlDataBase & ".`empresa` Limit 1) As estabelecimento "
            cSQL &= "From " & classPrincipal.mySqlDataBase & ".`arquivo_esocial_s_2250` ev "
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON ev.matricula = c.id "
            ' The termination is matched on the worker and on ev.data_demissao equal to
            ' r.data_demissao.
            cSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao` r ON ev.matricula = r.id_colaborador and ev.data_demissao = r.data_demissao "
            cSQL &= "Where ev.id = '" & vIdEvento & "' "
            If classMySQL.Consultar(cSQL, rsTemp, True, True) Then
                If rsTemp.RecordCount > 0 Then
                    vCpfFunc = IIf(IsDBNull(rsTemp.Fields("cpf").Value), "", rsTemp.Fields("cpf").Value)
                    vDtDemissao = IIf(IsDBNull(rsTemp.Fields("data_demissao").Value), "", rsTemp.Fields("data_demissao").Value)
                    ' aviso_previo_empregador is the only value read from rescisao; a NULL there
                    ' becomes an empty string like the rest.
                    vAvisoPrevEmpregador = IIf(IsDBNull(rsTemp.Fields("aviso_previo_empregador").Value), "", rsTemp.Fields("aviso_previo_empregador").Value)
                    vNis = IIf(IsDBNull(rsTemp.Fields("pis_pasep").Value), "", rsTemp.Fields("pis_pasep").Value)
                    vMatricula = IIf(IsDBNull(rsTemp.Fields("matricula").Value), "", rsTemp.Fields("matricula").Value)
                    vEstabelecimento = IIf(IsDBNull(rsTemp.Fields("estabelecimento").Value), "", rsTemp.Fields("estabelecimento").Value)
                    rsTemp.Close()
                    MostrarEvento2250 = True
                Else
                    ' No matching termination row, including one whose data_demissao differs from
                    ' the event's, ends here with False.
                    rsTemp.Close()
                    Exit Try
                End If
            Else
                Exit Try
            End If

        Catch ex As Exception
            ' Errors are shown and swallowed as in the other functions, so the result stays False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Function

End Class
