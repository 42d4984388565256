' Handles the send menu action for the event list. It reads the selected row's id and loads that
' row from eventosEsocial only while it is still pending. It then dispatches on the row's
' four-digit event code to the matching Gerar method of a new frmGeracaoArquivoESocial. A
' generator call that returns True is followed by an update that marks every row with the same
' pkey as 'Enviado', while a False return leaves the row pending. Some codes first query a related
' table for a collaborator id or a return protocol, and TextoSqlSeguro escapes the text values
' spliced into those queries and updates.
Imports System.Windows.Forms
Imports Modulos
Imports Modulos.UI
Imports Modulos.MSG
Imports Util.Text

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

#Region "Fichas"

    ''' <summary>
    ''' Escapes text for use inside a single-quoted SQL literal by doubling each backslash and each
    ''' single quote, so it's becomes it''s and a\b becomes a\\b. Nothing yields an empty string
    ''' instead of an exception.
    ''' </summary>
    Private Shared Function TextoSqlSeguro(valor As String) As String
        If valor Is Nothing Then Return String.Empty
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Works on one event per click. When several list items are selected, only the last one's id
    ''' is used, and each branch below ends with Exit Sub, so at most one generator call runs.
    ''' </summary>
    Private Sub mnEnviar_Click(sender As Object, e As EventArgs) Handles mnEnviar.Click

        ' Any exception below ends the handler with an error message. This
        ' includes a CInt or CDate that cannot convert an empty or non-numeric value.
        Try

            Dim sqlString As String = String.Empty
            ' One recordset object serves every query in this handler, and it is closed after each
            ' read before it is reused.
            Dim oRs As New ADODB.Recordset
            Dim id As Long = 0
            Dim evento As String = String.Empty
            Dim pkey As String = String.Empty
            Dim info_complementar As String = String.Empty
            ' Its meaning depends on the code: a numeric key passed to most generators, or the id
            ' of a related row for 2210 and 2220.
            Dim identificador As String = String.Empty
            Dim data As String = String.Empty
            Dim id_arquivo_esocial As String = String.Empty
            ' Declared as String, so the 0 or 1 assigned below is stored as text and converted
            ' back with CInt when passed on.
            Dim tipo_evento As String = String.Empty
            Dim id_colaborador As String = String.Empty
            ' Stays empty when no matching file-table row is found, and is then passed on empty.
            Dim protocolo_retorno As String = String.Empty

            ' The first subitem holds the row id, and its text is implicitly converted to Long, so
            ' text that is not a number throws into the outer Catch. With nothing selected, id
            ' stays 0 and the query still runs with that value.
            For Each itemSelected As ListViewItem In lvEventos.SelectedItems
                id = itemSelected.SubItems(0).Text
            Next

            ' SUBSTRING is 1-based and takes four characters from position 3, so a stored code
            ' such as 'S-1200' yields '1200', the form the branches below compare against.
            sqlString = "SELECT SUBSTRING(evento,3,4) As evento, pkey, info_complementar, identificador, data, id_arquivo_esocial "
            sqlString = sqlString & "FROM eventosEsocial "
            sqlString = sqlString & "WHERE id = " & id & " "
            ' Only rows still waiting to be sent qualify. IFNULL turns a NULL status into '', so
            ' those rows are excluded too, and a row already marked 'Enviado' is not picked up
            ' again here.
            sqlString = sqlString & "AND Ifnull(status,'') = 'PendenteEnvio' "

            ' Fields are read only when the query succeeds and returns a row. Otherwise every
            ' variable keeps its empty default and the check below ends the handler.
            If classMySQL.Consultar(sqlString, oRs, True, True) Then
                If oRs.RecordCount > 0 Then
                    ' Nullable columns map DBNull to an empty string so later checks can compare
                    ' against String.Empty.
                    evento = IIf(IsDBNull(oRs.Fields("evento").Value), "", oRs.Fields("evento").Value)
                    ' pkey has no DBNull check, but DBNull.ToString returns an empty string, so a
                    ' NULL pkey also ends the handler at the check below.
                    pkey = oRs.Fields("pkey").Value.ToString.Trim
                    info_complementar = IIf(IsDBNull(oRs.Fields("info_complementar").Value), "", oRs.Fields("info_complementar").Value)
                    identificador = IIf(IsDBNull(oRs.Fields("identificador").Value), "", oRs.Fields("identificador").Value)
                    ' Kept in its text form here. The branches that need a period parse it back
                    ' with CDate.
                    data = IIf(IsDBNull(oRs.Fields("data").Value), "", oRs.Fields("data").Value)
                    ' Used only by 5002 and 5003, as the id of a row in one of the
                    ' arquivo_esocial_s_* tables rather than an eventosEsocial id.
                    id_arquivo_esocial = IIf(IsDBNull(oRs.Fields("id_arquivo_esocial").Value), "", oRs.Fields("id_arquivo_esocial").Value)

                End If
            End If

            ' Closed before any branch reuses the same recordset for its own lookup.
            If oRs IsNot Nothing Then oRs.Close()

            ' A missing, non-pending or pkey-less row stops here without any message, and the
            ' Finally block still reloads the list.
            If evento = String.Empty Or pkey = String.Empty Then
                Exit Sub
            End If

            ' A fresh generator form is created for each click. It is not shown here; only its
            ' Gerar methods are called, and only their Boolean result is used.
            Dim frmGeracao As New frmGeracaoArquivoESocial

            ' A code with no branch below falls through to the end of the Try, so nothing is
            ' generated or updated for it.
            If evento = "1000" Then
                If frmGeracao.GerarS1000(0, pkey, 1) = True Then
                    ' The update matches by pkey, not by the id selected above, so every
                    ' eventosEsocial row sharing this pkey becomes 'Enviado' together. When the
                    ' generator returns False nothing is written and the row stays pending for
                    ' another attempt.
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1005" Then
                If frmGeracao.GerarS1005(0, False, pkey, 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1010" Then
                ' From here on most generators take identificador as an Integer, while 1298 and
                ' 1299 below pass it on as unconverted text.
                If frmGeracao.GerarS1010(1, CInt(identificador), pkey, 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1020" Then
                If frmGeracao.GerarS1020(1, pkey, 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1030" Then
                If frmGeracao.GerarS1030(1, CInt(identificador), pkey) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1200" Then
                ' Empty or 'MENSAL' selects type 0 and any other value type 1. Unlike 1210, 1280,
                ' 5002 and 5003, a numeric value counts as type 1 here, so an info of '13' gives 1
                ' in this branch but 0 in those.
                If info_complementar = String.Empty Or info_complementar = "MENSAL" Then
                    tipo_evento = 0
                Else
                    tipo_evento = 1
                End If

                If data = String.Empty Then
                    ' A missing date falls back to the current month. Otherwise the stored date is
                    ' reduced to year and month, so any day in March becomes the four-digit year
                    ' followed by 03.
                    data = Format(Date.Now, "yyyyMM")
                Else
                    data = Format(CDate(data), "yyyyMM")
                End If

                If frmGeracao.GerarS1200(1, CInt(identificador), CInt(tipo_evento), data, pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1210" Then
                If info_complementar = String.Empty Or info_complementar = "MENSAL" Or IsNumeric(info_complementar) Then
                    tipo_evento = 0
                Else
                    tipo_evento = 1
                End If

                If data = String.Empty Then
                    data = Format(Date.Now, "yyyyMM")
                Else
                    data = Format(CDate(data), "yyyyMM")
                End If

                If frmGeracao.GerarS1210(1, CInt(identificador), CInt(tipo_evento), data, pkey, "", "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1270" Then
                ' info_complementar is passed unparsed as the first argument, and no type or
                ' period is derived for this code.
                If frmGeracao.GerarS1270(info_complementar, pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1280" Then
                If info_complementar = String.Empty Or info_complementar = "MENSAL" Or IsNumeric(info_complementar) Then
                    tipo_evento = 0
                Else
                    tipo_evento = 1
                End If

                If data = String.Empty Then
                    data = Format(Date.Now, "yyyyMM")
                Else
                    data = Format(CDate(data), "yyyyMM")
                End If

                ' Only the type and period are passed, and identificador is not used by this
                ' branch.
                If frmGeracao.GerarS1280(CInt(tipo_evento), data, pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1298" Then
                ' identificador goes in as text without CInt, and the first argument is 0 instead
                ' of the 1 most other branches pass.
                If frmGeracao.GerarS1298(0, identificador, pkey) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "1299" Then
                If frmGeracao.GerarS1299(0, identificador, pkey) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2190" Then
                If frmGeracao.GerarS2190(1, CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2200" Then
                If frmGeracao.GerarS2200(1, CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2205" Then
                ' 2205 and 2206 end with two 1 arguments instead of an empty string followed by 1.
                If frmGeracao.GerarS2205(1, CInt(identificador), pkey, 1, 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2206" Then
                If frmGeracao.GerarS2206(1, CInt(identificador), pkey, 1, 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2210" Then
                ' For 2210, identificador holds an afastamento row id, and this lookup replaces it
                ' with the first ten characters of that row's id_colaborador. If no row is found,
                ' the afastamento id itself is passed to the generator.
                sqlString = "Select * From afastamento Where id = '" & TextoSqlSeguro(identificador) & "' "

                classMySQL.Consultar(sqlString, oRs, True, True)

                If oRs.RecordCount > 0 Then
                    Try
                        ' Strings.Left cannot take a NULL column value. That failure is reported
                        ' here with its own message and ends the handler, and the Finally block
                        ' still runs.
                        identificador = Strings.Left(oRs.Fields("id_colaborador").Value, 10)
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If

                If oRs IsNot Nothing Then oRs.Close()

                If frmGeracao.GerarS2210(1, CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2220" Then
                ' For 2220, identificador stays the monitoramento_saude row id and is passed
                ' alongside the collaborator read from that row. With no row, id_colaborador stays
                ' empty and its conversion fails into the outer Catch.
                sqlString = "Select * From monitoramento_saude Where id = '" & TextoSqlSeguro(identificador) & "' "

                classMySQL.Consultar(sqlString, oRs, True, True)

                If oRs.RecordCount > 0 Then
                    Try
                        id_colaborador = Strings.Left(oRs.Fields("id_colaborador").Value, 10)
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If

                If oRs IsNot Nothing Then oRs.Close()

                ' The collaborator id comes first and the monitoramento_saude row id second.
                If frmGeracao.GerarS2220(CInt(id_colaborador), CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2230" Then
                ' 'FERIAS' selects mode 2 and every other value mode 1. info_complementar itself
                ' is passed in both cases.
                If info_complementar = "FERIAS" Then
                    If frmGeracao.GerarS2230(CInt(identificador), 2, pkey, info_complementar, "", "", 1) = True Then
                        sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                        classMySQL.Executar(sqlString, True, True, 0)
                    End If
                Else
                    If frmGeracao.GerarS2230(CInt(identificador), 1, pkey, info_complementar, "", "", 1) = True Then
                        sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                        classMySQL.Executar(sqlString, True, True, 0)
                    End If
                End If
                Exit Sub
            ElseIf evento = "2240" Then
                If frmGeracao.GerarS2240(CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2250" Then
                If frmGeracao.GerarS2250(CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2299" Then
                If frmGeracao.GerarS2299(CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2300" Then
                If frmGeracao.GerarS2300(CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2306" Then
                If frmGeracao.GerarS2306(CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "2399" Then
                If frmGeracao.GerarS2399(CInt(identificador), pkey, "", 1) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "3000" Then
                ' The full code is rebuilt with its 'S-' prefix, and info_complementar is passed
                ' as the second argument. This call has no trailing 1.
                If frmGeracao.GerarS3000("S-" & evento, info_complementar, pkey, "", "") = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "5002" Then
                ' Same classification as 1210 and 1280: empty, 'MENSAL' or numeric gives type 0.
                If info_complementar = String.Empty Or info_complementar = "MENSAL" Or IsNumeric(info_complementar) Then
                    tipo_evento = 0
                Else
                    tipo_evento = 1
                End If

                If data = String.Empty Then
                    data = Format(Date.Now, "yyyyMM")
                Else
                    data = Format(CDate(data), "yyyyMM")
                End If

                ' The return protocol for 5002 comes from the S-1210 file record that
                ' id_arquivo_esocial points to, and is passed whole.
                sqlString = "Select * From arquivo_esocial_s_1210 Where id = '" & TextoSqlSeguro(id_arquivo_esocial) & "' "

                classMySQL.Consultar(sqlString, oRs, True, True)

                If oRs.RecordCount > 0 Then
                    Try
                        ' A NULL protocol makes this assignment throw, which is reported and ends
                        ' the handler. With no row the protocol stays empty and generation still
                        ' goes ahead.
                        protocolo_retorno = oRs.Fields("protocolo_retorno").Value
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do recibo de retorno.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If

                If oRs IsNot Nothing Then oRs.Close()

                ' tipo_evento is passed twice, and the last argument is 2 where most other
                ' branches pass 1.
                If frmGeracao.GerarS5002(CInt(identificador), data, CInt(tipo_evento), protocolo_retorno, CInt(tipo_evento), pkey, 2) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            ElseIf evento = "5003" Then
                If info_complementar = String.Empty Or info_complementar = "MENSAL" Or IsNumeric(info_complementar) Then
                    tipo_evento = 0
                Else
                    tipo_evento = 1
                End If

                If data = String.Empty Then
                    data = Format(Date.Now, "yyyyMM")
                Else
                    data = Format(CDate(data), "yyyyMM")
                End If

                ' For 5003 the same id_arquivo_esocial is tried against the S-1200, S-2299 and
                ' S-2399 file tables in that order, and the first table with a matching row
                ' supplies the protocol. An id found only in arquivo_esocial_s_2299 takes its
                ' protocol from there.
                sqlString = "Select * From arquivo_esocial_s_1200 Where id = '" & TextoSqlSeguro(id_arquivo_esocial) & "' "

                classMySQL.Consultar(sqlString, oRs, True, True)

                If oRs.RecordCount > 0 Then
                    Try
                        protocolo_retorno = oRs.Fields("protocolo_retorno").Value
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do recibo de retorno.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                Else
                    ' Reached only when the S-1200 table has no row with this id.
                    sqlString = "Select * From arquivo_esocial_s_2299 Where id = '" & TextoSqlSeguro(id_arquivo_esocial) & "' "

                    classMySQL.Consultar(sqlString, oRs, True, True)

                    If oRs.RecordCount > 0 Then
                        Try
                            protocolo_retorno = oRs.Fields("protocolo_retorno").Value
                        Catch ex As Exception
                            MsgBox("Erro na obtenção do recibo de retorno.", MsgBoxStyle.Critical, "Folha.Net")
                            Exit Sub
                        End Try
                    Else
                        ' This is the last fallback. If it also finds nothing, the protocol stays
                        ' empty and is passed on that way.
                        sqlString = "Select * From arquivo_esocial_s_2399 Where id = '" & TextoSqlSeguro(id_arquivo_esocial) & "' "

                        classMySQL.Consultar(sqlString, oRs, True, True)

                        If oRs.RecordCount > 0 Then
                            Try
                                protocolo_retorno = oRs.Fields("protocolo_retorno").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção do recibo de retorno.", MsgBoxStyle.Critical, "Folha.Net")
                                Exit Sub
                            End Try
                        End If
                    End If
                End If

                ' Closed once, after whichever of the three lookups ran last.
                If oRs IsNot Nothing Then oRs.Close()

                If frmGeracao.GerarS5003(CInt(identificador), data, CInt(tipo_evento), protocolo_retorno, CInt(tipo_evento), pkey, 2) = True Then
                    sqlString = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & TextoSqlSeguro(pkey) & "' "
                    classMySQL.Executar(sqlString, True, True, 0)
                End If
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception raised in the Try, including one from a generator call, is shown with
            ' its message text.
            MsgBox("Erro ao enviar o evento: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        Finally
            ' Runs whichever branch ends the handler, so the list is reloaded after each send.
            CarregarEventos()
        End Try

    End Sub
#End Region

End Class
