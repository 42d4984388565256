' Resends an eSocial event picked in the lvEventos list, as part of the FrmEsocialSimplificado
' form. The click handler reads the key columns of the selected list row and inserts a fresh row
' in eventosEsocial with the next numeric id, a new GUID pkey and the pending status. It then
' picks a generator on frmGeracaoArquivoESocial by the event code, and several codes first look up
' extra keys in the matching arquivo_esocial_s_ detail table by the row's detail id. The same pkey
' ties together the inserted row, the generator call and the closing update that sets the status
' to 'Enviado' when the generator returns True. One Recordset is reused for every query and is
' closed between them.
Imports Apoio.UI
Imports ADODB
Imports ClassGenerica
Imports folha.NET.S2220
Imports folha.NET.S2240
Imports System.Xml.Serialization
Imports System.IO.Compression
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports GemBox.Spreadsheet
Imports Modulos
Partial Public Class FrmEsocialSimplificado
    Inherits System.Windows.Forms.Form

#Region "Reenviar eventos lote"

    ''' <summary>
    ''' Handles the resend menu item. The order is fixed: read the list row, reserve the next id,
    ''' insert the pending row, then generate and mark it sent. A row is inserted before any
    ''' event-specific check runs, so each early exit below leaves that new row in the pending
    ''' status.
    ''' </summary>
    Private Sub mnReenviar_Click(sender As Object, e As EventArgs) Handles mnReenviar.Click
        ' One recordset serves the max-id query and every detail lookup. Each block closes it
        ' before the next Consultar fills it again, and the Finally closes it if it is still open.
        Dim Rst As New Recordset
        Dim idEmpresa As String = String.Empty
        Dim Ssql As String = String.Empty
        Dim tabelaEvento As String = String.Empty
        Dim evento As String = String.Empty
        ' Holds the current highest id in eventosEsocial, and is then incremented to become the id
        ' of the inserted row.
        Dim idMudanca As Long = 0
        Dim idDetalhe As Long = 0
        ' GUID that identifies the inserted row. The generator receives it, and the status update
        ' finds the row by it.
        Dim pkey As String = String.Empty
        ' Taken from list column 13. It is stored as info_complementar, chooses the apuração type
        ' for 1200 and 1210, and is passed straight to the generators for 1270, 2230 and 3000.
        Dim tranco As String = String.Empty
        ' Declared as String, so the numeric 0 and 1 assigned below are held as "0" and "1" when
        ' passed to the generators.
        Dim tpApuracao As String = String.Empty
        ' Starts as list column 14. The 1200, 1280, 5002 and 5003 branches replace it with a value
        ' from the detail table, and the 1210 and 1300 branches reformat it to yyyyMM.
        Dim competencia As String = String.Empty
        ' List column 15. It is written into evento_exclusao and passed to the generator only when
        ' the event code is 3000.
        Dim descResultado As String = String.Empty
        Dim descResultado2 As String = String.Empty
        Dim matricula As String = String.Empty

        ' Each pass overwrites the same variables, so with several rows selected only the values
        ' of the last selected row are used. A single event is resent per click.
        For Each lvDados As ListViewItem In lvEventos.SelectedItems
            tabelaEvento = lvDados.SubItems.Item(1).Text
            evento = lvDados.SubItems.Item(11).Text
            idEmpresa = lvDados.SubItems.Item(8).Text
            ' The column text is converted implicitly to Long, and this happens before the Try
            ' below.
            idDetalhe = lvDados.SubItems.Item(10).Text
            tranco = lvDados.SubItems.Item(13).Text
            competencia = lvDados.SubItems.Item(14).Text
            descResultado = lvDados.SubItems.Item(15).Text
        Next
        ' With no selection the loop above does not run, and this exit stops the handler before
        ' anything is inserted.
        If lvEventos.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' The new id is the current maximum plus one. For example, a maximum of 41 gives the
        ' inserted row id 42.
        Ssql = "SELECT Max(Ifnull(id,0)) As Id FROM eventosEsocial "
        classMySQL.Consultar(Ssql, Rst, True, True)
        If Rst.RecordCount > 0 Then
            Try
                ' On an empty table MAX yields NULL, and converting DBNull to Long throws. The
                ' Catch then sets 0, so the first row gets id 1.
                idMudanca = CType(Rst.Fields("id").Value, Long)
            Catch ex As Exception
                idMudanca = 0
            End Try
        End If
        ' The recordset must be closed here because the detail branches reuse it for their own
        ' queries.
        If Not Rst Is Nothing Then
            Rst.Close()
        End If
        ' From here on, any exception is caught by the Catch at the end of the method, which shows
        ' its message. If the insert already ran, the row keeps its pending status.
        Try
            pkey = GetGUID()
            ' The id is taken by reading the maximum and adding one in a separate statement, and
            ' it must be unique for the insert to succeed.
            idMudanca = idMudanca + 1

            Ssql = "insert into eventosEsocial ("
            Ssql = Ssql & "id, evento, status, data, id_empresa, pkey, identificador, info_complementar, id_arquivo_esocial, evento_arquivo_esocial, evento_exclusao) Values ("
            Ssql = Ssql & idMudanca & ", "
            ' Backslashes and single quotes are doubled so the text stays inside the MySQL string
            ' literal. For example, O'Brien is written as 'O''Brien'.
            Ssql = Ssql & "'" & Replace(Replace(tabelaEvento, "\", "\\"), "'", "''") & "', "
            ' The row starts as pending and changes only when a generator returns True below. Any
            ' exit or failure before that leaves it pending.
            Ssql = Ssql & "'" & eSocialPendenteEnvio & "', "
            Ssql = Ssql & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            ' id_empresa takes the value from getEmpresa(), while identificador takes list column
            ' 8. That same column is also passed as idEmpresa to several generators.
            Ssql = Ssql & getEmpresa() & ", "
            Ssql = Ssql & "'" & pkey & "', "
            Ssql = Ssql & "'" & Replace(Replace(idEmpresa, "\", "\\"), "'", "''") & "', "
            ' An empty complementary text is stored as SQL NULL rather than as an empty string.
            If (tranco <> String.Empty) Then
                Ssql = Ssql & "'" & Replace(Replace(tranco, "\", "\\"), "'", "''") & "', "
            Else
                Ssql = Ssql & "NULL, "
            End If
            ' The detail id is stored in id_arquivo_esocial. The branches below use it again to
            ' find the detail row in the event's own table.
            Ssql = Ssql & "'" & idDetalhe & "', "
            Ssql = Ssql & "'" & Replace(Replace(evento, "\", "\\"), "'", "''") & "', "
            ' Only event 3000 fills evento_exclusao, with the text of list column 15. Every other
            ' code stores NULL.
            If (evento = "3000") Then
                Ssql = Ssql & "'" & Replace(Replace(descResultado, "\", "\\"), "'", "''") & "' "
            Else
                Ssql = Ssql & "NULL "
            End If
            Ssql = Ssql & ")"
            ' The row must exist before generation, because the generator receives its pkey and
            ' the status update below looks it up by that key.
            classMySQL.Executar(Ssql, True, True, 0)

            ' One generation form is created per click and serves whichever branch matches the
            ' event code.
            Dim fGeracao As frmGeracaoArquivoESocial = New frmGeracaoArquivoESocial

            ' The event code is compared as text, for example "1000". Each branch calls its
            ' generator and marks the row sent only on a True result.
            If (evento = "1000") Then
                Dim gerarArquivoS1000 As Boolean
                gerarArquivoS1000 = fGeracao.GerarS1000(1, pkey, 1)
                If (gerarArquivoS1000) Then
                    ' The update matches on pkey, so it touches only the row inserted above. A
                    ' False result skips it and the row stays pending.
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If

            ElseIf (evento = "1005") Then
                Dim gerarArquivoS1005 As Boolean
                gerarArquivoS1005 = fGeracao.GerarS1005(0, False, pkey, 1)
                If (gerarArquivoS1005) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If

            ElseIf (evento = "1010") Then
                Dim gerarArquivoS1010 As Boolean
                gerarArquivoS1010 = fGeracao.GerarS1010(1, idEmpresa, pkey, 1)
                If (gerarArquivoS1010) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If

            ElseIf (evento = "1020") Then
                Dim gerarArquivoS1020 As Boolean
                gerarArquivoS1020 = fGeracao.GerarS1020(1, pkey, 1)
                If (gerarArquivoS1020) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "1030") Then
                ' The detail row is found by the id from the list. When no row matches,
                ' descResultado2 stays empty and the check below reports it.
                Ssql = "Select * From arquivo_esocial_s_1030 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        ' A failed conversion, such as a NULL column, shows the message and exits.
                        ' Exit Sub inside the outer Try still runs its Finally.
                        descResultado2 = CType(Rst.Fields("codigo_cargo").Value, String)
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do código do cargo.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                ' This check covers both an empty column value and the case where the lookup
                ' returned no row.
                If (descResultado2 = String.Empty) Then
                    MsgBox("Erro na obtenção do código do cargo.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                Dim gerarArquivoS1030 As Boolean
                ' The generator receives the cargo code read from the detail table, not the detail
                ' id.
                gerarArquivoS1030 = fGeracao.GerarS1030(1, descResultado2, pkey)
                If (gerarArquivoS1030) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If

            ElseIf (evento = "1050") Then
                ' Follows the same lookup pattern as 1030, but reads codigo_horario for the
                ' generator.
                Ssql = "Select * From arquivo_esocial_s_1050 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        descResultado2 = CType(Rst.Fields("codigo_horario").Value, String)
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do código do horário.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (descResultado2 = String.Empty) Then
                    MsgBox("Erro na obtenção do código do horário.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                Dim gerarArquivoS1050 As Boolean
                gerarArquivoS1050 = fGeracao.GerarS1050(1, descResultado2, pkey)
                If (gerarArquivoS1050) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "1200") Then
                ' An empty complementary text or "MENSAL" gives apuração "0". Any other text gives
                ' "1".
                If (tranco = String.Empty) Or (tranco = "MENSAL") Then
                    tpApuracao = 0
                Else
                    tpApuracao = 1
                End If

                ' The period is read from the detail row and replaces the value taken from list
                ' column 14.
                Ssql = "Select * From arquivo_esocial_s_1200 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        ' Hyphens are removed, so a value written as yyyy-MM becomes yyyyMM.
                        competencia = Replace(CType(Rst.Fields("competencia").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção da apuração do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                ' The period is empty when no detail row was found or its value was blank, and the
                ' handler then stops.
                If (competencia = String.Empty) Then
                    MsgBox("Erro na obtenção da apuração do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If

                Dim gerarArquivoS1200 As Boolean
                ' The generator receives the company identifier, the "0"/"1" apuração type, the
                ' yyyyMM period and the pkey.
                gerarArquivoS1200 = fGeracao.GerarS1200(1, idEmpresa, tpApuracao, competencia, pkey, "", 1)
                If (gerarArquivoS1200) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "1210") Then
                ' The same rule as for 1200: empty or "MENSAL" maps to "0", anything else maps to
                ' "1".
                If (tranco = String.Empty) Or (tranco = "MENSAL") Then
                    tpApuracao = 0
                Else
                    tpApuracao = 1
                End If

                ' Without a period on the list row, the current month is used. Otherwise CDate
                ' parses the text with the current culture, and text it cannot parse throws into
                ' the outer Catch.
                If (competencia = String.Empty) Then
                    competencia = Format(Date.Now, "yyyyMM")
                Else
                    competencia = Format(CDate(competencia), "yyyyMM")
                End If
                If (competencia = String.Empty) Then
                    MsgBox("Erro na obtenção da apuração do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If

                Dim gerarArquivoS1210 As Boolean
                ' Unlike 1200, the period here comes from the list row, not from a detail table.
                gerarArquivoS1210 = fGeracao.GerarS1210(1, idEmpresa, tpApuracao, competencia, pkey, "", "", 1)
                If (gerarArquivoS1210) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "1270") Then
                Dim gerarArquivoS1270 As Boolean
                ' The generator receives the complementary text from column 13 as its first
                ' argument, and needs no detail lookup.
                gerarArquivoS1270 = fGeracao.GerarS1270(tranco, pkey, "", 1)
                If (gerarArquivoS1270) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "1280") Then
                ' Two values are needed here: the period and the return protocol. The handler
                ' stops if either one is empty.
                Ssql = "Select * From arquivo_esocial_s_1280 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        competencia = Replace(CType(Rst.Fields("competencia").Value, String), "-", "")
                        ' Hyphens are stripped from the protocol as well as from the period.
                        descResultado2 = Replace(CType(Rst.Fields("protocolo_retorno").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção da apuração do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (competencia = String.Empty) Then
                    MsgBox("Erro na obtenção da apuração do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                If (descResultado2 = String.Empty) Then
                    MsgBox("Erro na obtenção do protocolo de retorno.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If

                Dim gerarArquivoS1280 As Boolean
                gerarArquivoS1280 = fGeracao.GerarS1280(1, competencia, pkey, descResultado2, 1)
                If (gerarArquivoS1280) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "1298") Then
                Dim gerarArquivoS1298 As Boolean
                ' Receives 0 as its first argument and the company identifier, with no detail
                ' lookup. The 1299 branch below follows the same pattern.
                gerarArquivoS1298 = fGeracao.GerarS1298(0, idEmpresa, pkey)
                If (gerarArquivoS1298) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "1299") Then
                Dim gerarArquivoS1299 As Boolean
                gerarArquivoS1299 = fGeracao.GerarS1299(0, idEmpresa, pkey)
                If (gerarArquivoS1299) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If

            ElseIf (evento = "1300") Then
                ' The union id comes from joining the detail row to sincicato on the union CNPJ.
                ' Limit 1 keeps a single match, and with no match the id stays empty.
                Ssql = "Select s.id From arquivo_esocial_s_1300 a "
                Ssql = Ssql & "Inner Join sincicato s ON a.cnpj_sindical = s.cnpj "
                Ssql = Ssql & "Where a.id = '" & idDetalhe & "' Limit 1 "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        ' The text form of the union id is taken with hyphens removed.
                        descResultado2 = Replace(CType(Rst.Fields("id").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do ID Sindical.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (descResultado2 = String.Empty) Then
                    MsgBox("Erro na obtenção do ID Sindical.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                ' The period follows the 1210 rule: the current month when the list column is
                ' empty, otherwise the list text parsed and reformatted to yyyyMM.
                If (competencia = String.Empty) Then
                    competencia = Format(Date.Now, "yyyyMM")
                Else
                    competencia = Format(CDate(competencia), "yyyyMM")
                End If

                Dim gerarArquivoS1300 As Boolean
                gerarArquivoS1300 = fGeracao.GerarS1300(0, competencia, descResultado2, pkey)
                If (gerarArquivoS1300) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2190") Then
                Dim gerarArquivoS2190 As Boolean
                ' This branch and the next three (2200, 2205, 2206 and 2210) pass the same shape
                ' of arguments: 1, the company identifier, the pkey, an empty text and 1.
                gerarArquivoS2190 = fGeracao.GerarS2190(1, idEmpresa, pkey, "", 1)
                If (gerarArquivoS2190) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2200") Then
                Dim gerarArquivoS2200 As Boolean
                gerarArquivoS2200 = fGeracao.GerarS2200(1, idEmpresa, pkey, "", 1)
                If (gerarArquivoS2200) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2205") Then
                Dim gerarArquivoS2205 As Boolean
                gerarArquivoS2205 = fGeracao.GerarS2205(1, idEmpresa, pkey, "", 1)
                If (gerarArquivoS2205) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2206") Then
                Dim gerarArquivoS2206 As Boolean
                gerarArquivoS2206 = fGeracao.GerarS2206(1, idEmpresa, pkey, "", 1)
                If (gerarArquivoS2206) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2210") Then
                Dim gerarArquivoS2210 As Boolean
                gerarArquivoS2210 = fGeracao.GerarS2210(1, idEmpresa, pkey, "", 1)
                If (gerarArquivoS2210) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2220") Then
                ' Both the registration number and the monitoring id are read from the detail row,
                ' with hyphens removed, and both must be non-empty.
                Ssql = "Select * From arquivo_esocial_s_2220 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        matricula = Replace(CType(Rst.Fields("matricula").Value, String), "-", "")
                        descResultado2 = Replace(CType(Rst.Fields("id_monitoramento_sauda").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (matricula = String.Empty) Then
                    MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                If (descResultado2 = String.Empty) Then
                    MsgBox("Erro na obtenção do ID monitoramento do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If

                Dim gerarArquivoS2220 As Boolean
                ' The generator is keyed by the registration number and monitoring id rather than
                ' by the company identifier.
                gerarArquivoS2220 = fGeracao.GerarS2220(matricula, descResultado2, pkey, "", 1)
                If (gerarArquivoS2220) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2230") Then
                Dim gerarArquivoS2230 As Boolean
                ' Here the company identifier comes first, and the complementary text from column
                ' 13 is passed as the fourth argument.
                gerarArquivoS2230 = fGeracao.GerarS2230(idEmpresa, 1, pkey, tranco, "", "", 1)
                If (gerarArquivoS2230) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2240") Then
                ' Reads the registration number from the detail row. The 2299, 2300, 2306 and 2399
                ' branches repeat this lookup on their own tables.
                Ssql = "Select * From arquivo_esocial_s_2240 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        matricula = Replace(CType(Rst.Fields("matricula").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (matricula = String.Empty) Then
                    MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                Dim gerarArquivoS2240 As Boolean
                ' The generator takes the registration number, the pkey, an empty text and 1.
                gerarArquivoS2240 = fGeracao.GerarS2240(matricula, pkey, "", 1)
                If (gerarArquivoS2240) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2250") Then

            ElseIf (evento = "2299") Then
                Ssql = "Select * From arquivo_esocial_s_2299 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        matricula = Replace(CType(Rst.Fields("matricula").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (matricula = String.Empty) Then
                    MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                Dim gerarArquivoS2299 As Boolean
                ' Same call shape as 2240, keyed by the registration number read from the 2299
                ' table.
                gerarArquivoS2299 = fGeracao.GerarS2299(matricula, pkey, "", 1)
                If (gerarArquivoS2299) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2300") Then
                Ssql = "Select * From arquivo_esocial_s_2300 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        matricula = Replace(CType(Rst.Fields("matricula").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (matricula = String.Empty) Then
                    MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                Dim gerarArquivoS2300 As Boolean
                ' Same call shape as 2240, keyed by the registration number from the 2300 table.
                gerarArquivoS2300 = fGeracao.GerarS2300(matricula, pkey, "", 1)
                If (gerarArquivoS2300) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2306") Then
                Ssql = "Select * From arquivo_esocial_s_2306 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        matricula = Replace(CType(Rst.Fields("matricula").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (matricula = String.Empty) Then
                    MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                Dim gerarArquivoS2306 As Boolean
                ' Same call shape as 2240, keyed by the registration number from the 2306 table.
                gerarArquivoS2306 = fGeracao.GerarS2306(matricula, pkey, "", 1)
                If (gerarArquivoS2306) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "2399") Then
                Ssql = "Select * From arquivo_esocial_s_2399 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        matricula = Replace((CType(Rst.Fields("matricula").Value, String)), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (matricula = String.Empty) Then
                    MsgBox("Erro na obtenção do ID do colaborador.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                Dim gerarArquivoS2399 As Boolean
                ' Same call shape as 2240, keyed by the registration number from the 2399 table.
                gerarArquivoS2399 = fGeracao.GerarS2399(matricula, pkey, "", 1)
                If (gerarArquivoS2399) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "3000") Then
                Dim gerarArquivoS3000 As Boolean
                ' The code in list column 15 gets an "S-" prefix, so "1200" is passed as "S-1200".
                ' The complementary text from column 13 goes in as the second argument.
                gerarArquivoS3000 = fGeracao.GerarS3000("S-" & descResultado, tranco, pkey, "", "")
                If (gerarArquivoS3000) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "5002") Then
                ' Three values are read from the detail row: the origin receipt, the origin event
                ' and the generation date. All three must be non-empty.
                Ssql = "Select * From arquivo_esocial_s_5002 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        descResultado2 = Replace(CType(Rst.Fields("recibo_origem").Value, String), "-", "")
                        ' Reusing evento here does not change the branch already chosen. It only
                        ' changes the value later passed to GerarS5002, and the inserted row
                        ' already holds the original code.
                        evento = Replace(CType(Rst.Fields("evento_origem").Value, String), "-", "")
                        ' Hyphens are stripped from the generation date before it is used as the
                        ' period.
                        competencia = Replace(CType(Rst.Fields("data_geracao").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção das informações da tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (descResultado2 = String.Empty) Then
                    MsgBox("Erro na obtenção do código do evento.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                If (evento = String.Empty) Then
                    MsgBox("Erro na obtenção do evento.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                If (competencia = String.Empty) Then
                    MsgBox("Erro na obtenção do período de apuração.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If

                ' The period is parsed with CDate. A December month gives apuração "1", any other
                ' month gives "0", and text CDate cannot parse throws into the outer Catch.
                If (Month(CDate(competencia)) = 12) Then
                    tpApuracao = 1
                Else
                    tpApuracao = 0
                End If

                Dim gerarArquivoS5002 As Boolean
                ' The generator receives the origin receipt and origin event read above, together
                ' with the period, the apuração type and the pkey.
                gerarArquivoS5002 = fGeracao.GerarS5002(idEmpresa, competencia, tpApuracao, descResultado2, evento, pkey, 1)
                If (gerarArquivoS5002) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            ElseIf (evento = "5003") Then
                ' Repeats the 5002 lookup on the 5003 table, with the same three required values.
                Ssql = "Select * From arquivo_esocial_s_5003 Where id = '" & idDetalhe & "' "
                classMySQL.Consultar(Ssql, Rst, True, True)
                If (Rst.RecordCount > 0) Then
                    Try
                        descResultado2 = Replace(CType(Rst.Fields("recibo_origem").Value, String), "-", "")
                        evento = Replace(CType(Rst.Fields("evento_origem").Value, String), "-", "")
                        competencia = Replace(CType(Rst.Fields("data_geracao").Value, String), "-", "")
                    Catch ex As Exception
                        MsgBox("Erro na obtenção das informações da tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Exit Sub
                    End Try
                End If
                If Not Rst Is Nothing Then
                    Rst.Close()
                End If
                If (descResultado2 = String.Empty) Then
                    MsgBox("Erro na obtenção do código do evento.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                If (evento = String.Empty) Then
                    MsgBox("Erro na obtenção do evento.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If
                If (competencia = String.Empty) Then
                    MsgBox("Erro na obtenção do período de apuração.", MsgBoxStyle.Critical, "Folha.Net")
                    Exit Sub
                End If

                ' Same December rule as 5002: month 12 gives "1", otherwise "0".
                If (Month(CDate(competencia)) = 12) Then
                    tpApuracao = 1
                Else
                    tpApuracao = 0
                End If

                Dim gerarArquivoS5003 As Boolean
                gerarArquivoS5003 = fGeracao.GerarS5003(idEmpresa, competencia, tpApuracao, descResultado2, evento, pkey, 1)
                If (gerarArquivoS5003) Then
                    Ssql = "Update eventosEsocial SET status = 'Enviado' WHERE pkey = '" & pkey & "' "
                    classMySQL.Executar(Ssql, True, True, 0)
                End If
            Else
                ' A code with no branch here reloads the event list. The row inserted above stays
                ' in the pending status.
                CarregarEventos()
            End If

        Catch ex As Exception
            ' Any exception after the max-id query lands here, including a CDate parse failure or
            ' a failing SQL command, and only its message is shown.
            MsgBox("Erro no reenvio do evento: " & ex.Message, MsgBoxStyle.Critical, "Folha.Net")
        Finally
            ' The Finally also runs on every Exit Sub above. It closes the recordset only when a
            ' query left it open, since a closed recordset must not be closed again.
            If Rst.State = ObjectStateEnum.adStateOpen Then
                Rst.Close()
            End If
        End Try

    End Sub

#End Region

End Class
