' Builds an eSocial S-3000 TX2 text file for a previously sent event, identified by its event type
' and receipt number, and optionally for one worker and period. It reads the environment and
' process version from configuracoes_esocial, the employer's inscription from Empresa and, when a
' colaborador id is given, the worker's CPF and PIS. The TX2 is then passed in a fixed order to
' helpers that configure the component, convert it to XML, sign it and send it as a lot; the
' returned lot id is used to query the result. Each attempt that reaches the send step is stored
' in arquivo_esocial_s_3000 and linked from eventosEsocial by pkey. A message box and the Boolean
' result report the outcome.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports ESocialSClientX
Imports ADODB
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports System.Xml
Imports System.Data.SqlClient

Partial Public Class frmGeracaoArquivoESocial
    Inherits Form

#Region "    Eventos S"

#Region "        S-3000"

    ''' <summary>
    ''' Returns True only when the lot was sent, its reply could be split into an id and a
    ''' description, the lot query returned something, and both database writes succeeded; every
    ''' other path shows a message box and returns False. vEvento is the type of the targeted event
    ''' (such as "S-1200"), vRecibo its receipt, vPkey the eventosEsocial row to link, vColaborador
    ''' a colaborador id and vCompetencia the period.
    ''' </summary>
    Public Function GerarS3000(vEvento As String, vRecibo As String,
                               Optional vPkey As String = "",
                               Optional vColaborador As String = "", Optional vCompetencia As String = "") As Boolean

        ' Any exception below, including a failed conversion of a configuration value, reaches the
        ' outer handler, which frees file number 1 and returns False.
        Try

            Dim sCodigoEvento As String
            Dim vtipo_inscricao As String

            'empresa
            Dim sCNPJ_Empresa As String
            Dim sComplemento As String

            'informações para tag ideEvento
            Dim str_ideEvento_procEmi As String
            Dim str_ideEvento_tpAmb As String
            Dim vverproc As String

            ' The file name is the prefix plus the current local date and time, as
            ' S3000_yyyyMMddHHmmss.TX2. Two calls within the same second produce the same name,
            ' which is why an existing file is deleted before writing.
            Const C_evento As String = "S3000_"
            NomeArquivo = C_evento & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & ".TX2"

            ' Only the base S3000 folder is prepared here; the file itself is written into the
            ' dated Envio folder built further down.
            If Not Directory.Exists(Diretorio & "\S3000\") Then Directory.CreateDirectory(Diretorio & "\S3000\")
            If File.Exists(Diretorio & "\S3000\" & NomeArquivo) Then File.Delete(Diretorio & "\S3000\" & NomeArquivo)

            'Codigo Eventos
            sCodigoEvento = String.Empty
            ' The inscription type is fixed at 1 and is stored in tipo_inscricao; the TX2 line
            ' tpInsc_8 writes the same value as a literal.
            vtipo_inscricao = "1"
            sCNPJ_Empresa = String.Empty
            sComplemento = String.Empty

            str_ideEvento_procEmi = "1"
            str_ideEvento_tpAmb = "1"
            vverproc = "1"

            Dim strSQL As String = String.Empty
            Dim dt_Sql As New ADODB.Recordset
            ' Natureza jurídica codes, written without hyphens, for which nrInsc is the first 8
            ' characters of the CNPJ instead of the full number.
            Dim strListaNaturezaJuridica As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim vNaturezaJuridica As String = String.Empty
            Dim vrecibo_retificacao As String = vRecibo
            'colaborador
            Dim sCPF_trabalhador As String = String.Empty
            Dim vind_apuracao As String = String.Empty
            Dim vano_mes_periodo_referencia As String = String.Empty
            Dim sNIS_Trabalhador As String = String.Empty
            Dim iContador As Integer = 0
            Dim vmatricula_trabalhador As String = String.Empty
            Dim vtpamb As String = String.Empty
            Dim vdata_retorno As String = String.Empty
            Dim vidlote As String = String.Empty
            Dim vid_esocial As String = String.Empty
            Dim vresultado_lote As String = String.Empty
            Dim vcodigo_retorno_lote As String = String.Empty
            Dim vdescricao_retorno_lote As String = String.Empty
            Dim vdiretorio_arquivo_retorno As String = String.Empty
            Dim vdiretorio_geracao As String = String.Empty
            Dim scodigo_ente_publico As String = String.Empty

            ' Month 13 marks the annual period. "202313" gives the reference "2023" and
            ' indApuracao 2, while "2023-05" gives "202305" and indApuracao 1. The test reads
            ' characters 5–6 of the value as passed, so it only sees 13 in the form without a
            ' dash. An empty competência leaves both values blank.
            If vCompetencia <> "" Then
                If Mid(vCompetencia, 5, 2) = "13" Then
                    vano_mes_periodo_referencia = Mid(Replace(vCompetencia, "-", ""), 1, 4)
                    vind_apuracao = 2
                Else
                    vano_mes_periodo_referencia = Mid(Replace(vCompetencia, "-", ""), 1, 6)
                    vind_apuracao = 1
                End If
            End If

            ' The first row's ambiente is read as the integer of its first two characters; when
            ' the table has no rows the value falls back to "2".
            strSQL = "Select * From " & mySqlDataBase & ".`configuracoes_esocial`"
            If Consultar(strSQL, dt_Sql, True, True) Then
                If Not dt_Sql.EOF Then
                    str_ideEvento_tpAmb = CInt(Microsoft.VisualBasic.Left(dt_Sql("ambiente").Value.ToString.Trim, 2))
                Else
                    str_ideEvento_tpAmb = "2"
                End If
            End If
            ' Each recordset is closed before dt_Sql is reused for the next query.
            If Not dt_Sql Is Nothing Then dt_Sql.Close()

            strSQL = "Select * From " & mySqlDataBase & ".`Empresa`"
            If Consultar(strSQL, dt_Sql, True, True) Then
                If Not dt_Sql.EOF Then
                    ' Wrapping both the list and the code in commas makes InStr match whole codes
                    ' only. For example, "101-5" becomes ",1015," and is found, while a shorter
                    ' code such as "101" cannot match inside "1015".
                    vNaturezaJuridica = IIf(IsDBNull(dt_Sql("nat_juridica").Value), "", dt_Sql("nat_juridica").Value)
                    If vNaturezaJuridica <> String.Empty Then
                        ' The CNPJ is cut to its first 8 characters only when the code is in the list.
                        ' Otherwise the full trimmed CNPJ is used. When nat_juridica is empty,
                        ' nrInsc is written blank.
                        If InStr("," & strListaNaturezaJuridica & ",", "," & Replace(vNaturezaJuridica, "-", "") & ",") > 0 Then
                            sCNPJ_Empresa = Mid(dt_Sql("cnpj").Value.ToString.Trim, 1, 8)
                        Else
                            sCNPJ_Empresa = dt_Sql("cnpj").Value.ToString.Trim
                        End If
                    End If

                    vdata_retorno = IIf(IsDBNull(dt_Sql("data_inclusao").Value), "", dt_Sql("data_inclusao").Value).ToString.Trim
                    ' The full trimmed CNPJ is kept apart from nrInsc and is what gets stored as
                    ' inscricao. If Empresa has no row or an empty cnpj, the method stops before
                    ' any TX2 is written.
                    scodigo_ente_publico = dt_Sql("cnpj").Value.ToString.Trim
                End If
            End If
            If Not dt_Sql Is Nothing Then dt_Sql.Close()
            If scodigo_ente_publico = String.Empty Then
                MsgBox("Razão social não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Worker data is required only when a colaborador id is passed; without one, no
            ' cpfTrab line is written. The id is escaped by doubling backslashes and then single
            ' quotes before it goes into the query, the same pattern used for the later text
            ' values.
            If vColaborador <> "" Then
                strSQL = "Select cpf As cpfTrab, pis_pasep As nisTrab "
                strSQL = strSQL & "From " & mySqlDataBase & ".`colaborador` "
                strSQL = strSQL & "Where id = '" & Replace(Replace(vColaborador, "\", "\\"), "'", "''") & "'"
                If Consultar(strSQL, dt_Sql, True, True) Then
                    If Not dt_Sql.EOF Then
                        ' After DesFormatar the CPF must be exactly 11 characters. A missing row
                        ' leaves it empty, which is caught by the check after the recordset is
                        ' closed.
                        sCPF_trabalhador = DesFormatar(dt_Sql("cpfTrab").Value.ToString.Trim)
                        If sCPF_trabalhador.Trim.Length <> 11 Then
                            MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            dt_Sql.Close()
                            Return False
                        End If
                        sNIS_Trabalhador = dt_Sql("nisTrab").Value.ToString.Trim
                    End If
                End If
                If Not dt_Sql Is Nothing Then dt_Sql.Close()
                If sCPF_trabalhador = String.Empty Then
                    MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
                ' The PIS is required even though only the CPF is written into the TX2.
                If sNIS_Trabalhador = String.Empty Then
                    MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            'Inclusão
            sCodigoEvento = "ID1"

            If Len(sCNPJ_Empresa) = 8 Then
                sComplemento = New String("0", 6)
                sCodigoEvento = sCodigoEvento & sCNPJ_Empresa & sComplemento
            Else
                sCodigoEvento = sCodigoEvento & sCNPJ_Empresa
            End If

            sCodigoEvento = sCodigoEvento & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            sCodigoEvento = sCodigoEvento & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            sComplemento = New String("0", 5) 'quantidade de eventos desse tipo
            sCodigoEvento = sCodigoEvento & sComplemento

            ' The id returned for event 3000 names the output folder and is written to
            ' eventosEsocial; a zero result stops the method.
            vid_esocial = VerificarUltimoArquivoEnviado(3000)
            If vid_esocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The date is captured once, so every path below uses the same ddMMyyyy folder even if
            ' the run crosses midnight. Files go to Diretorio\S3000\ddMMyyyy\<id>\Envio\.
            Dim vDataDetino As Date = Date.Now
            If Not Directory.Exists(Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\")
            End If
            If File.Exists(Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\" & NomeArquivo) Then File.Delete(Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\" & NomeArquivo)

            ' This second read of configuracoes_esocial takes the table name without the database
            ' prefix. ambiente supplies tpAmb for the TX2 and prefixo supplies the process
            ' version. A missing row stops the method here.
            strSQL = "Select * From configuracoes_esocial "
            If Consultar(strSQL, dt_Sql, True, True) Then
                If Not dt_Sql.EOF Then
                    vtpamb = Microsoft.VisualBasic.Left(dt_Sql("ambiente").Value.ToString.Trim, 2)
                    vverproc = IIf(IsDBNull(dt_Sql("prefixo").Value), "", dt_Sql("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    dt_Sql.Close()
                    Return False
                End If
            End If
            If Not dt_Sql Is Nothing Then dt_Sql.Close()

            ' CInt normalises the prefix, so "007" becomes "7"; an empty or NULL prefix falls back
            ' to "1".
            If vverproc <> String.Empty Then
                vverproc = CInt(vverproc)
            Else
                vverproc = "1"
            End If


            ' File number 1 is shared across the application, so a handle left open by an earlier
            ' run is released first. The error from closing a number that is not open is ignored.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            FileOpen(1, Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\" & NomeArquivo, OpenMode.Output)

            ' vmatricula_trabalhador serves only as a line buffer here. Each TX2 line is
            ' key_n=value, placed between the INCLUIRS3000 and SALVARS3000 markers that delimit
            ' one record for the conversion step.
            vmatricula_trabalhador = "INCLUIRS3000"


            PrintLine(1, TAB(0), vmatricula_trabalhador)
            vmatricula_trabalhador = "tpAmb_4=" & CInt(vtpamb)
            PrintLine(1, TAB(0), vmatricula_trabalhador)
            vmatricula_trabalhador = "procEmi_5=1"
            PrintLine(1, TAB(0), vmatricula_trabalhador)
            vmatricula_trabalhador = "verProc_6=" & CInt(vverproc)
            PrintLine(1, TAB(0), vmatricula_trabalhador)
            vmatricula_trabalhador = "tpInsc_8=1"
            PrintLine(1, TAB(0), vmatricula_trabalhador)
            vmatricula_trabalhador = "nrInsc_9=" & sCNPJ_Empresa
            PrintLine(1, TAB(0), vmatricula_trabalhador)
            vmatricula_trabalhador = "tpEvento_11=" & vEvento
            PrintLine(1, TAB(0), vmatricula_trabalhador)
            vmatricula_trabalhador = "nrRecEvt_12=" & vRecibo
            PrintLine(1, TAB(0), vmatricula_trabalhador)

            ' cpfTrab is written only when a worker was looked up.
            If sCPF_trabalhador <> String.Empty Then
                vmatricula_trabalhador = "cpfTrab_14=" & sCPF_trabalhador
                PrintLine(1, TAB(0), vmatricula_trabalhador)
            End If

            ' For these events the period and its kind are both written. For example, "202305"
            ' becomes "2023-05", and "202313" first becomes "2023-13" and is then replaced by
            ' "2023" because indApuracao is "2". A value of seven or more characters, such as
            ' "2023-05", is kept as it is.
            If vEvento = "S-1200" Or vEvento = "S-1202" Or vEvento = "S-1207" Or vEvento = "S-1280" Or vEvento = "S-1300" Then
                ' The monthly period is written as "yyyy-MM", the annual period as "yyyy". A shorter
                ' value such as "yyyyMM" becomes "yyyy-" plus its last two characters.
                If Len(vCompetencia) < 7 Then vCompetencia = Microsoft.VisualBasic.Left(vCompetencia, 4) & "-" & Microsoft.VisualBasic.Right(vCompetencia, 2)
                If vind_apuracao = "2" Then vCompetencia = vano_mes_periodo_referencia

                vmatricula_trabalhador = "indApuracao_17=" & vind_apuracao
                PrintLine(1, TAB(0), vmatricula_trabalhador)
                vmatricula_trabalhador = "perApur_18=" & vCompetencia
                PrintLine(1, TAB(0), vmatricula_trabalhador)
            End If

            ' S-1210 carries only perApur, in the same yyyy-MM form, with no indApuracao line.
            If vEvento = "S-1210" Then
                If Len(vCompetencia) < 7 Then vCompetencia = Microsoft.VisualBasic.Left(vCompetencia, 4) & "-" & Microsoft.VisualBasic.Right(vCompetencia, 2)
                vmatricula_trabalhador = "perApur_18=" & vCompetencia
                PrintLine(1, TAB(0), vmatricula_trabalhador)
            End If

            vmatricula_trabalhador = "SALVARS3000"

            PrintLine(1, TAB(0), vmatricula_trabalhador)

            ' The TX2 must be closed and flushed before the converter reads it.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try
            ' The helpers run in this order: configure the component, convert the .TX2 into a .XML
            ' beside it, sign that into _as.XML, then send the signed file. A failure at any step
            ' before sending returns False without writing a database record.
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            If Not tecnospeed_assinar_evento(Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                ' The send result is "500" on a communication error. Otherwise it is split at the
                ' first "|" into the lot id before it and the description after it, and "201" is
                ' kept locally as the sent code. A result without "|" gives Mid a negative length,
                ' which throws and is handled as the 500 case.
                vresultado_lote = tecnospeed_enviar_lote_eventos(Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                If vresultado_lote = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    vcodigo_retorno_lote = "500"
                    vdescricao_retorno_lote = "Erro no serviço"
                    vdiretorio_arquivo_retorno = ""
                    vidlote = ""
                Else
                    vcodigo_retorno_lote = "201"
                    vdescricao_retorno_lote = Trim(Mid(vresultado_lote, InStr(vresultado_lote, "|") + 1, Len(vresultado_lote)))
                    vdiretorio_arquivo_retorno = ""
                    vidlote = Trim(Mid(vresultado_lote, 1, InStr(vresultado_lote, "|") - 1))
                End If
            Catch ex As Exception
                vcodigo_retorno_lote = "500"
                vdescricao_retorno_lote = "Erro no serviço"
                vdiretorio_arquivo_retorno = ""
                vidlote = ""
            End Try
            ' The lot is queried only when an id came back. Its reply replaces vresultado_lote,
            ' and an empty reply is later reported as a failure.
            If vidlote <> String.Empty Then
                vresultado_lote = tecnospeed_consultar_lote_eventos(vidlote, "3000", 0)
            End If
            vdiretorio_geracao = Diretorio & "\S3000\" & Format(vDataDetino, "ddMMyyyy") & "\" & vid_esocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            ' The attempt is recorded whether or not the send succeeded. id_lote_exclusao holds
            ' the targeted event's receipt, codigo_geracao and descricao_geracao hold the local
            ' send outcome, data_envio holds the current time, and the return and protocol columns
            ' stay NULL.
            strSQL = "Insert Into arquivo_esocial_s_3000 ("
            strSQL = strSQL & "tipo_inscricao, "
            strSQL = strSQL & "inscricao, "
            strSQL = strSQL & "evento, "
            strSQL = strSQL & "id_lote_exclusao, "
            strSQL = strSQL & "usuario, "
            strSQL = strSQL & "data_geracao, "
            strSQL = strSQL & "diretorio_geracao, "
            strSQL = strSQL & "nome_arquivo, "
            strSQL = strSQL & "codigo_geracao, "
            strSQL = strSQL & "descricao_geracao, "
            strSQL = strSQL & "codigo_retorno, "
            strSQL = strSQL & "descricao_retorno, "
            strSQL = strSQL & "data_envio, "
            strSQL = strSQL & "data_retorno, "
            strSQL = strSQL & "protocolo_envio "
            strSQL = strSQL & ", id_lote "
            strSQL = strSQL & ") Values ( "
            strSQL = strSQL & "'" & vtipo_inscricao & "', "
            ' inscricao receives the full CNPJ rather than the 8-character root that may have been
            ' written to nrInsc.
            If scodigo_ente_publico <> String.Empty Then
                strSQL = strSQL & "'" & scodigo_ente_publico & "', "
            Else
                strSQL = strSQL & "'" & sCNPJ_Empresa & "', "
            End If
            strSQL = strSQL & "'" & Replace(Replace(vEvento, "\", "\\"), "'", "''") & "', "
            strSQL = strSQL & "'" & Replace(Replace(vRecibo, "\", "\\"), "'", "''") & "', "
            strSQL = strSQL & "'" & usuario.login & "', "
            strSQL = strSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            strSQL = strSQL & "'" & EscaparSql(vdiretorio_geracao) & "', "
            strSQL = strSQL & "'" & NomeArquivo & "', "
            strSQL = strSQL & "'" & vcodigo_retorno_lote & "', "
            strSQL = strSQL & "'" & Replace(Replace(vdescricao_retorno_lote, "\", "\\"), "'", "''") & "', "
            strSQL = strSQL & "NULL, "
            strSQL = strSQL & "NULL, "
            strSQL = strSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            strSQL = strSQL & "NULL, "
            strSQL = strSQL & "NULL "
            strSQL = strSQL & ", '" & Replace(Replace(vidlote, "\", "\\"), "'", "''") & "' "

            strSQL = strSQL & ") "

            If Not Executar(strSQL, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Cursor = System.Windows.Forms.Cursors.Default
                Return False
            End If

            ' Links the source eventosEsocial row to this S-3000 folder id with event 3000. This
            ' runs after the insert even when the send failed, so failed attempts are linked too.
            strSQL = "Update eventosEsocial SET id_arquivo_esocial = '" & vid_esocial & "', evento_arquivo_esocial = '3000' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            If Not Executar(strSQL, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Cursor = System.Windows.Forms.Cursors.Default
                Return False
            End If

            ' A 500 code or an empty lot-query reply is reported as a failure. On the remaining
            ' path the code is "201", and the method reports success.
            If vcodigo_retorno_lote = "500" Or vresultado_lote = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                If vcodigo_retorno_lote <> "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                Else
                    MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
                    Return True
                End If
            End If

        Catch ex As Exception
            ' Frees file number 1 so that a later call can open it again.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

#End Region

End Class
