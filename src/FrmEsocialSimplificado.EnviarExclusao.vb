' Turns the selected rows of the lvEventos grid into eSocial S-3000 deletion requests, one request
' per row. Each row's columns supply the event type, the key of the event to delete, a worker
' value, a parent record id and an origin table name. A row is first stored in eventosEsocial
' under a new numeric id and a fresh GUID, and only then handed to
' frmGeracaoArquivoESocial.GerarS3000. The same GUID is later used to mark that entry 'Enviado',
' so the insert must come before generation. One ADODB recordset serves every lookup in the loop
' and is closed after each use.
Imports System
Imports System.Xml.XPath
Imports ADODB

Imports folha.NET.ModPrincipal
Imports folha.NET.frmMensagem
Imports folha.NET.frmGeracaoArquivoESocial
Imports Modulos
Imports Modulos.classMySQL

Imports Microsoft.Win32
Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.CrystalReports.Engine

Imports System.ServiceModel

Imports System.Windows.Forms
Imports System.Data.SqlClient

Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the deletion menu for the selected event rows. For each row it stores a pending
    ''' S-3000 entry in eventosEsocial, looks up the worker or period where the event type needs it,
    ''' generates the deletion file and marks the entry 'Enviado' only if generation returns True.
    ''' Any exception is caught by the outer Try and ends the whole run with a message.
    ''' </summary>
    Private Sub mnEnviarExclusao_Click(sender As System.Object, e As System.EventArgs) Handles mnEnviarExclusao.Click

        ' The outer Try covers the whole loop, so an exception ends the run at the row where it
        ' happened. Entries written for earlier rows, or already inserted for this row, keep
        ' whatever status they had reached.
        Try

            Dim sSQL As String = String.Empty
            Dim rstEventosEsocial As New ADODB.Recordset
            Dim eventoEsocial As Integer = 0

            Dim guid As String = String.Empty
            Dim pkeyEvento As String = String.Empty
            Dim chaveEvento As String = String.Empty
            Dim statusEvento As String = String.Empty
            Dim competenciaEvento As String = String.Empty

            ' This single recordset is reused for the Max(id) query and for every parent-record
            ' lookup. It is closed after each query so the next Consultar call can open it again.
            Dim rstEventos_Esocial As New ADODB.Recordset
            ' Holds the highest id read from eventosEsocial, then that value plus one for the new
            ' entry.
            Dim id As Integer = 0

            Dim pkeyPai As String = String.Empty
            ' Starts as the column 8 text. Events 2210, 2220 and 2230 may overwrite it with a
            ' worker value found in a parent table. If no parent record matches, the column 8 text
            ' stays.
            Dim id_colaborador_Pai As String = String.Empty
            ' Parent record id from column 10. It is the lookup key for the
            ' arquivo_esocial_s_1200, _1210, _2210, _2220 and _2230 tables.
            Dim idPai As Integer = 0
            ' Origin table name from column 13. Only the 2230 branch reads it, to choose between
            ' the ferias, afastamento and arquivo_esocial_s_2230 lookups.
            Dim nome_Tabela_Origem As String = String.Empty

            ' Each selected row is handled on its own, with its own confirmation, insert and
            ' generation call. A failure in one row's insert only skips that row.
            For Each it As ListViewItem In lvEventos.SelectedItems

                ' Rows whose column 7 is blank are passed over silently, with no prompt and no
                ' database write.
                If Not it.SubItems.Item(7).Text = "" Then
                    ' The question is asked once per row. Answering No leaves the handler
                    ' entirely, so later selected rows are not processed either.
                    If MsgBox("Deseja realmente enviar o evento de exclusão, para este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Exclusão") = MsgBoxResult.No Then Exit Sub
                    ' eventoEsocial is an Integer, so each quoted code is converted to its number
                    ' on assignment. Later comparisons with quoted codes and the "S-"
                    ' concatenation rely on the same implicit conversion. For example, 1200
                    ' becomes the text "S-1200".
                    If it.SubItems.Item(11).Text.ToString.Trim = "1000" Then
                        eventoEsocial = "1000"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1005" Then
                        eventoEsocial = "1005"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1010" Then
                        eventoEsocial = "1010"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1020" Then
                        eventoEsocial = "1020"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1030" Then
                        eventoEsocial = "1030"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1050" Then
                        eventoEsocial = "1050"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1200" Then
                        eventoEsocial = "1200"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1210" Then
                        eventoEsocial = "1210"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1270" Then
                        eventoEsocial = "1270"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1280" Then
                        eventoEsocial = "1280"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1298" Then
                        eventoEsocial = "1298"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1299" Then
                        eventoEsocial = "1299"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "1300" Then
                        eventoEsocial = "1300"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2190" Then
                        eventoEsocial = "2190"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2200" Then
                        eventoEsocial = "2200"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2205" Then
                        eventoEsocial = "2205"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2206" Then
                        eventoEsocial = "2206"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2210" Then
                        eventoEsocial = "2210"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2220" Then
                        eventoEsocial = "2220"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2230" Then
                        eventoEsocial = "2230"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2240" Then
                        eventoEsocial = "2240"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2250" Then
                        eventoEsocial = "2250"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2299" Then
                        eventoEsocial = "2299"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2300" Then
                        eventoEsocial = "2300"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2306" Then
                        eventoEsocial = "2306"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "2399" Then
                        eventoEsocial = "2399"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "5002" Then
                        eventoEsocial = "5002"
                    ElseIf it.SubItems.Item(11).Text.ToString.Trim = "5003" Then
                        eventoEsocial = "5003"
                    Else
                        ' Any type code not in this list skips the row before anything is written
                        ' to eventosEsocial.
                        Continue For
                    End If

                    ' This key identifies the event being deleted. It is passed to GerarS3000 and
                    ' stored twice in the new entry: inside the evento description and in
                    ' info_complementar.
                    chaveEvento = it.SubItems.Item(16).Text.ToString.Trim
                    ' Reset for every row, so a period found for an earlier 1200, 1210 or 1300 row
                    ' is not carried into this one.
                    competenciaEvento = String.Empty

                    ' Only rows whose column 3 reads AUTORIZADO, in any letter case, go on.
                    statusEvento = it.SubItems.Item(3).Text.ToString.Trim
                    id_colaborador_Pai = it.SubItems.Item(8).Text.ToString.Trim
                    nome_Tabela_Origem = it.SubItems.Item(13).Text.ToString.Trim
                    ' CInt throws on empty or non-numeric text. The outer Try then ends the whole
                    ' run with a message, before any row is inserted.
                    idPai = CInt(it.SubItems.Item(10).Text.ToString.Trim)

                    If Not statusEvento.ToUpper = "AUTORIZADO" Then
                        MsgBox("Evento não está autorizado.", MsgBoxStyle.Critical, "Folha.Net")
                        ' Exit Sub stops the whole selection, not just this row. Rows handled
                        ' before this one keep their inserted entries.
                        Exit Sub
                    End If

                    ' Max returns a single row even on an empty table. In that case the value is
                    ' NULL, the Integer assignment throws, and the Catch sets id to 0, so the
                    ' first entry gets id 1. If the highest existing id is 41, the new entry gets
                    ' 42.
                    sSQL = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
                    classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)

                    If rstEventos_Esocial.RecordCount > 0 Then
                        Try
                            id = rstEventos_Esocial("id").Value
                        Catch ex As Exception
                            id = 0
                        End Try

                    End If

                    If Not rstEventos_Esocial Is Nothing Then
                        rstEventos_Esocial.Close()
                    End If

                    ' This inner Try guards only the insert. On any error here the row gets a
                    ' message and the loop moves to the next row without calling GerarS3000.
                    Try

                        id = id + 1

                        ' This GUID becomes the entry's pkey. It is also passed to GerarS3000 and
                        ' is the only key the later 'Enviado' Update matches on, so the same value
                        ' must reach all three.
                        guid = GetGUID()

                        ' Values are written in column order. evento is a readable description.
                        ' status starts as eSocialPendenteEnvio, so the entry stays in that state
                        ' unless generation later returns True. identificador repeats the numeric
                        ' id as text, evento_arquivo_esocial is always '3000', info_complementar
                        ' holds the key, and evento_exclusao holds the type being deleted.
                        sSQL = "insert into eventosEsocial ("
                        sSQL = sSQL & "id, evento, status, data, id_empresa, pkey, identificador, evento_arquivo_esocial, info_complementar, evento_exclusao) Values ("
                        sSQL = sSQL & id & ", "
                        ' Backslashes are doubled before quotes because MySQL reads a backslash in
                        ' a string literal as an escape. A key ending in a backslash would
                        ' otherwise swallow the closing quote. For a 1200 row with key AB'C, the
                        ' text becomes 'S-3000 - Exclusão de Eventos - 1200 - AB''C.'
                        sSQL = sSQL & "'S-3000 - Exclusão de Eventos - " & eventoEsocial & " - " & Replace(Replace(chaveEvento, "\", "\\"), "'", "''") & ".', "
                        sSQL = sSQL & "'" & eSocialPendenteEnvio & "', "
                        ' The yyyy-MM-dd HH:mm:ss pattern is the literal form MySQL accepts for a
                        ' DATETIME value, independent of the machine's regional settings.
                        sSQL = sSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                        ' getEmpresa() is written without quotes, so its result lands in the
                        ' statement as a bare value.
                        sSQL = sSQL & getEmpresa() & ", "
                        sSQL = sSQL & "'" & guid & "', "
                        sSQL = sSQL & "'" & id & "', "
                        sSQL = sSQL & "'3000', "
                        ' The key is escaped the same way as in the description, so both columns
                        ' hold identical text.
                        sSQL = sSQL & "'" & Replace(Replace(chaveEvento, "\", "\\"), "'", "''") & "', "
                        sSQL = sSQL & "'" & eventoEsocial & "') "

                        ' If the insert fails, a message is shown and the loop continues with the
                        ' next selected row.
                        If Not classMySQL.Executar(sSQL, True, True, 0) Then
                            ' The entry was not written, so no generation is attempted for this
                            ' row.
                            MsgBox("Erro ao gravar o evento de exclusão.", MsgBoxStyle.Critical, "Folha.Net")
                            Continue For
                        End If
                    Catch ex As Exception
                        ' The same message as a False return from Executar. An exception while
                        ' building or running the insert is treated as a failed write for this row
                        ' only.
                        MsgBox("Erro ao gravar o evento de exclusão.", MsgBoxStyle.Critical, "Folha.Net")
                        Continue For
                    End Try

                    ' A new form instance is created per row. Only its GerarS3000 method is used,
                    ' and the form is never shown here.
                    Dim frmGeracao As New frmGeracaoArquivoESocial

                    ' Table and period events (1000 to 1299, 5002, 5003) pass an empty worker id.
                    ' After a successful send these branches move on to the next selected row.
                    If eventoEsocial = "1000" Then
                        ' GerarS3000 receives the type as "S-" plus the code, the key, the GUID, a
                        ' worker value and a period. Table events pass an empty worker value and
                        ' the empty period set earlier for this row.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            ' The update matches on pkey (the GUID) rather than the numeric id.
                            ' This ties it to the exact entry inserted above.
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            ' The Update's return value is not checked, so a failed status change
                            ' is not reported.
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1005" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1010" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1020" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1200" Then
                        ' For 1200 and 1210, the period comes from the parent record found by
                        ' column 10. If no record is found, competenciaEvento stays empty for
                        ' this row.
                        sSQL = "Select * From arquivo_esocial_s_1200 Where id = '" & idPai & "' "
                        ' The parent record is found by the Integer idPai. Only the first matching
                        ' row's competencia is read.
                        classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)
                        If rstEventos_Esocial.RecordCount > 0 Then
                            Try
                                ' competencia is copied as stored in the parent table, without
                                ' reformatting.
                                competenciaEvento = rstEventos_Esocial.Fields("competencia").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção da competencia do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                                ' Leaving here ends the whole run. This row's entry is already
                                ' inserted and stays in its pending status.
                                Exit Sub
                            End Try
                        End If

                        If Not rstEventos_Esocial Is Nothing Then
                            rstEventos_Esocial.Close()
                        End If

                        ' Unlike table events, 1200 passes the column 8 worker value together with
                        ' the period found above. The period may be empty if no parent record
                        ' matched.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1210" Then
                        ' Same steps as 1200, but the period comes from the arquivo_esocial_s_1210
                        ' table.
                        sSQL = "Select * From arquivo_esocial_s_1210 Where id = '" & idPai & "' "
                        classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)
                        If rstEventos_Esocial.RecordCount > 0 Then
                            Try
                                competenciaEvento = rstEventos_Esocial.Fields("competencia").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção da competencia do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                                Exit Sub
                            End Try
                        End If

                        If Not rstEventos_Esocial Is Nothing Then
                            rstEventos_Esocial.Close()
                        End If

                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1270" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1280" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1298" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1299" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "2190" Then
                        ' From here on, worker events pass the worker value. These branches have
                        ' no Continue For, but nothing follows the If chain, so the loop moves on
                        ' just the same.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2200" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2205" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2206" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2210" Then
                        ' For 2210 the worker value is replaced by the parent record's matricula.
                        ' If no parent row is found, the column 8 text is sent unchanged.
                        sSQL = "Select * From arquivo_esocial_s_2210 Where id = '" & idPai & "' "
                        classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)
                        If rstEventos_Esocial.RecordCount > 0 Then
                            Try
                                id_colaborador_Pai = rstEventos_Esocial.Fields("matricula").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                                ' As in the period lookups, this exit ends the run and leaves the
                                ' already inserted entry pending.
                                Exit Sub
                            End Try
                        End If

                        If Not rstEventos_Esocial Is Nothing Then
                            rstEventos_Esocial.Close()
                        End If

                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2220" Then
                        ' 2220 resolves the worker exactly as 2210 does, but from
                        ' arquivo_esocial_s_2220.
                        sSQL = "Select * From arquivo_esocial_s_2220 Where id = '" & idPai & "' "
                        classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)
                        If rstEventos_Esocial.RecordCount > 0 Then
                            Try
                                id_colaborador_Pai = rstEventos_Esocial.Fields("matricula").Value
                            Catch ex As Exception
                                MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                                Exit Sub
                            End Try
                        End If

                        If Not rstEventos_Esocial Is Nothing Then
                            rstEventos_Esocial.Close()
                        End If

                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2230" Then
                        ' The origin name is compared case-sensitively after trimming. For FERIAS
                        ' and AFASTAMENTO, the column 8 value is used as that table's record id
                        ' and then replaced by the id_colaborador found there. Any other origin
                        ' uses the parent id from column 10 and takes matricula instead.
                        If nome_Tabela_Origem = "FERIAS" Then
                            ' Column 8 is grid text, so it is escaped like the key. idPai is an
                            ' Integer and is concatenated without escaping.
                            sSQL = "Select * From ferias Where id = '" & Replace(Replace(id_colaborador_Pai, "\", "\\"), "'", "''") & "' "
                            classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)
                            If rstEventos_Esocial.RecordCount > 0 Then
                                Try
                                    id_colaborador_Pai = rstEventos_Esocial.Fields("id_colaborador").Value
                                Catch ex As Exception
                                    MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                                    Exit Sub
                                End Try
                            End If

                            If Not rstEventos_Esocial Is Nothing Then
                                rstEventos_Esocial.Close()
                            End If
                        ElseIf nome_Tabela_Origem = "AFASTAMENTO" Then
                            sSQL = "Select * From afastamento Where id = '" & Replace(Replace(id_colaborador_Pai, "\", "\\"), "'", "''") & "' "
                            classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)
                            If rstEventos_Esocial.RecordCount > 0 Then
                                Try
                                    id_colaborador_Pai = rstEventos_Esocial.Fields("id_colaborador").Value
                                Catch ex As Exception
                                    MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                                    Exit Sub
                                End Try
                            End If

                            If Not rstEventos_Esocial Is Nothing Then
                                rstEventos_Esocial.Close()
                            End If
                        Else
                            ' Fallback for 2230 rows from any other origin, including a blank
                            ' column 13.
                            sSQL = "Select * From arquivo_esocial_s_2230 Where id = '" & idPai & "' "
                            classMySQL.Consultar(sSQL, rstEventos_Esocial, True, True)
                            If rstEventos_Esocial.RecordCount > 0 Then
                                Try
                                    id_colaborador_Pai = rstEventos_Esocial.Fields("matricula").Value
                                Catch ex As Exception
                                    MsgBox("Erro na obtenção do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                                    Exit Sub
                                End Try
                            End If

                            If Not rstEventos_Esocial Is Nothing Then
                                rstEventos_Esocial.Close()
                            End If
                        End If

                        ' At this point id_colaborador_Pai holds the worker found by whichever
                        ' lookup ran. If that lookup matched no row, it still holds the raw column
                        ' 8 value.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2240" Then
                        ' 2240, 2299, 2300, 2306 and 2399 do no lookup and send the column 8 value
                        ' as the worker.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2299" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2300" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2306" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2399" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "5002" Then
                        ' 5002 and 5003 are sent with neither worker nor period, like the table
                        ' events.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "5003" Then
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                            Continue For
                        End If
                    ElseIf eventoEsocial = "1030" Or eventoEsocial = "1050" Or eventoEsocial = "1300" Then
                        ' S-1300 has a period: the month of the row's date (column 14), as its resend takes it.
                        If eventoEsocial = "1300" Then competenciaEvento = Format(CDate(it.SubItems.Item(14).Text), "yyyyMM")
                        ' 1030 and 1050 keep the empty period. For 1300, the line above sets it
                        ' from column 14. CDate parses using the current culture, so unreadable
                        ' text throws into the outer Catch after this row's entry has already been
                        ' inserted.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, "", competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    ElseIf eventoEsocial = "2250" Then
                        ' 2250 sends the column 8 worker value without any lookup. It is the last
                        ' case in the chain, and a recognised code that matches no branch here
                        ' gets its entry inserted but never generated.
                        If frmGeracao.GerarS3000("S-" & eventoEsocial, chaveEvento, guid, id_colaborador_Pai, competenciaEvento) = True Then
                            sSQL = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & guid & "' "
                            classMySQL.Executar(sSQL, True, True, 0)
                        End If
                    End If

                End If
            Next
        Catch ex As Exception
            ' Only the exception's own message is shown. Entries already written keep their
            ' current status: pending if generation was not reached or returned False, 'Enviado'
            ' otherwise.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        End Try
    End Sub

End Class
