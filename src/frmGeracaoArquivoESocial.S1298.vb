' Builds an eSocial S-1298 event for a period, sends it, and logs the attempt in MySQL. Employer
' and environment settings are read through classMySQL and written as key=value lines to a TX2
' file on VB file number 1. The tecnospeed helpers then turn that file into XML, sign it, send it
' as a lot and query the result. Paths come from the form's shared Diretorio, NomeArquivo and
' NomeArquivoRetorno. The steps must run in order: each helper reads the file name the previous
' step left (.TX2, then .XML, then _as.XML).
Imports System.IO
Imports System.Xml
Imports ADODB
Imports ESocialSClientX
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits Form

#Region "Atributos"
#End Region

#Region "Eventos S-1298-Reabertura dos Eventos Períodicos"
    ''' <summary>
    ''' A vindApuracao of 0 means a monthly period (indApuracao 1, "aaaa-mm"); any other value means
    ''' an annual one (indApuracao 2, "aaaa" only). vPkey selects the eventosEsocial row tied to
    ''' this file. Returns True only when both SQL writes succeed, the send was not a "500" and a
    ''' non-empty reply remains; every other exit shows a message and returns False.
    ''' </summary>
    Public Function GerarS1298(vindApuracao As Integer, vperApur As String, Optional ByVal vPkey As String = "") As Boolean
        Try

            Dim strRetornoEnvioLote As String = String.Empty
            Dim CodigoGeracao As String
            Dim TituloGeracao As String

            ' The base name is the current date and time, each part zero-padded to two digits. For
            ' example, 9h 5m 7s adds "090507".
            NomeArquivo = "S1298_" & CStr(Today.Year) &
            Today.Month.ToString.PadLeft(2, "0") &
            Today.Day.ToString.PadLeft(2, "0")

            NomeArquivo = NomeArquivo &
            TimeOfDay.Hour.ToString.PadLeft(2, "0") &
            TimeOfDay.Minute.ToString.PadLeft(2, "0") &
            TimeOfDay.Second.ToString.PadLeft(2, "0")

            ' The return name is taken from the base before ".TX2" is added, so both names share
            ' the same timestamp.
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".TX2"

            Dim NrInsc As String = String.Empty
            Dim indApuracao As String = "1"
            Dim tpAmb As String = ""
            Dim procEmi As String = "1"
            ' This default is replaced by the "prefixo" column whenever configuracoes_esocial has
            ' a row.
            Dim verProc As String = Application.ProductVersion
            Dim tabela_geracao_strPkey As String = ""
            Dim tabela_geracao_rs As New ADODB.Recordset
            Dim tabela_geracao_strInsert As String
            Dim tabelas_natureza_juridica As String
            Dim strNatJuridica As String
            Dim strNatJuridicaConcat As String
            Dim strPerApur As String
            Dim tabela_geracao_idArquivo As Long
            Dim tabela_geracao_nomeArquivo As String
            Dim tabela_geracao_ultimo_arquivo_gerado As DateTime

            Dim lote_status As String
            Dim lote_retorno As String
            Dim lote_protocolo_envio As String
            Dim lote_id_lote As String

            ' vperApur is read by position: characters 1-4 are the year and 5-6 the month. So
            ' "aaaamm" becomes "aaaa-mm" for monthly runs and "aaaa" for annual ones.
            If vindApuracao = 0 Then
                strPerApur = Mid$(vperApur, 1, 4) & "-" & Mid$(vperApur, 5, 2)
                indApuracao = 1
            Else
                strPerApur = Mid$(vperApur, 1, 4)
                indApuracao = 2
            End If

            ' Codes are matched with InStr on this comma-separated text, so a code counts as
            ' listed whenever its digits appear anywhere in the text.
            tabelas_natureza_juridica = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            ' Only the first row of the Empresa table in the configured database is used.
            strNatJuridica = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"

            If classMySQL.Consultar(strNatJuridica, tabela_geracao_rs, True, True) Then
                If Not (tabela_geracao_rs.EOF) Then
                    ' The hyphen is removed so a stored value like "101-5" is compared as "1015".
                    strNatJuridicaConcat = Replace(CStr(tabela_geracao_rs.Fields("nat_juridica").Value), "-", "")
                    ' The inscription is cut to its first 8 characters when the code is found in the list.
                    ' An empty code or no match keeps the full trimmed value.
                    If strNatJuridicaConcat <> String.Empty AndAlso InStr(tabelas_natureza_juridica, strNatJuridicaConcat) > 0 Then
                        NrInsc = Mid(tabela_geracao_rs.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        NrInsc = tabela_geracao_rs.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            ' The recordset is closed here so the same object can be reused for the settings query
            ' below.
            If Not tabela_geracao_rs Is Nothing Then
                tabela_geracao_rs.Close()
            End If


            ' NrInsc stays empty if the query failed, returned no row, or the cnpj column was
            ' blank.
            If NrInsc = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            tabela_geracao_strPkey = "ID1"
            If Len(NrInsc) = 8 Then
                CodigoGeracao = New String("0", 6)
                tabela_geracao_strPkey = tabela_geracao_strPkey & NrInsc & CodigoGeracao
            Else
                tabela_geracao_strPkey = tabela_geracao_strPkey & NrInsc
            End If

            tabela_geracao_strPkey = tabela_geracao_strPkey & CStr(Today.Year) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            tabela_geracao_strPkey = tabela_geracao_strPkey & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            TituloGeracao = New String("0", 5)
            tabela_geracao_strPkey = tabela_geracao_strPkey & TituloGeracao


            ' The id returned here becomes a folder name under the date folder, and a value of 0
            ' is treated as "not found".
            tabela_geracao_idArquivo = VerificarUltimoArquivoEnviado(1298)

            If tabela_geracao_idArquivo = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The timestamp is captured once, so every path below uses the same ddMMyyyy folder.
            ' The layout is Diretorio\S1298\ddMMyyyy\id\Envio\.
            tabela_geracao_ultimo_arquivo_gerado = Date.Now

            If Not Directory.Exists(Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\") = True Then
                Directory.CreateDirectory(Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\")
            End If

            ' A file with the same name, which can only come from a run within the same second, is
            ' removed before it is rewritten.
            If File.Exists(Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\" & NomeArquivo)
            End If

            strNatJuridica = "Select * From configuracoes_esocial "

            ' If this query fails, no message is shown and tpAmb stays empty. CInt("") then throws
            ' when tpAmb_6 is written, and the outer Catch handles it.
            If classMySQL.Consultar(strNatJuridica, tabela_geracao_rs, True, True) Then
                If Not (tabela_geracao_rs.EOF) Then
                    ' Only the first two characters are kept, and they must be numeric because
                    ' CInt is applied when the line is written. For example, "02" is written as 2.
                    tpAmb = Strings.Left(tabela_geracao_rs.Fields("ambiente").Value.ToString().Trim(), 2)
                    verProc = IIf(IsDBNull(tabela_geracao_rs.Fields("prefixo").Value), "", tabela_geracao_rs.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    ' The Close below is skipped on this early return, so the recordset is closed
                    ' here.
                    tabela_geracao_rs.Close()
                    Return False
                End If
            End If

            If Not tabela_geracao_rs Is Nothing Then
                tabela_geracao_rs.Close()
            End If

            ' The prefix passes through CInt, so "007" is written as "7". A non-numeric prefix
            ' throws into the outer Catch.
            If verProc <> String.Empty Then
                verProc = CInt(verProc)
            Else
                verProc = "1"
            End If

            ' File number 1 may still be open from an earlier failed run. Errors from closing it
            ' are ignored so the open below can proceed.
            Try
                FileClose(1)
            Catch ex As Exception

            End Try
            ' OpenMode.Output starts a new file. The TX2 layout is a header line INCLUIRS1298, one
            ' key=value line per field, then a closing SALVARS1298 line.
            FileOpen(1, Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\" & NomeArquivo, OpenMode.Output)

            '1. Identificação linha 1
            tabela_geracao_strPkey = "INCLUIRS1298"
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            '2 indApuracao_4=
            tabela_geracao_strPkey = "indApuracao_4=" & indApuracao
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            '3 perApur_5=
            tabela_geracao_strPkey = "perApur_5=" & strPerApur
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            '4 tpAmb_6=
            tabela_geracao_strPkey = "tpAmb_6=" & CInt(tpAmb)
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            '5 procEmi_7=
            tabela_geracao_strPkey = "procEmi_7=" & procEmi
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            '6 verProc_8=
            tabela_geracao_strPkey = "verProc_8=" & verProc
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            'Aqui entra o identificador do empregador
            '7. tpInsc_10 = 1
            tabela_geracao_strPkey = "tpInsc_10=1"
            ' The inscription type is always written as 1, whether NrInsc was cut to 8 characters
            ' or kept whole.
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            '8 nrInsc_11=
            tabela_geracao_strPkey = "nrInsc_11=" & NrInsc
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            '9 Gravação do evento
            tabela_geracao_strPkey = "SALVARS1298"
            PrintLine(1, TAB(0), tabela_geracao_strPkey)

            ' The TX2 file must be closed and flushed before the converter reads it from disk.
            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' The component is configured before any conversion, signing or sending call.
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' The conversion reads the .TX2 path, and the next step expects its output at the same
            ' path with a .XML extension.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' Signing reads the .XML file. The send step below reads the name ending in "_as.XML",
            ' so it depends on the signed file being left under that name.
            If tecnospeed_assinar_evento(Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                ' The send reply is either "500" for a communication failure or text split at its
                ' first "|": the left part is the lot id and the right part the return text. For
                ' example, "L1|ok" gives id "L1" and text "ok". A reply with no "|" makes Mid
                ' receive length -1 and throw, which lands in the Catch below as status 500.
                strRetornoEnvioLote = tecnospeed_enviar_lote_eventos(Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 3)
                If strRetornoEnvioLote = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    lote_status = "500"
                    lote_retorno = "Erro no serviço"
                    lote_protocolo_envio = ""
                    lote_id_lote = ""
                Else
                    ' Any reply other than "500" is recorded as status 201.
                    lote_status = "201"
                    lote_retorno = Trim(Mid(strRetornoEnvioLote, InStr(strRetornoEnvioLote, "|") + 1, Len(strRetornoEnvioLote)))
                    lote_protocolo_envio = ""
                    lote_id_lote = Trim(Mid(strRetornoEnvioLote, 1, InStr(strRetornoEnvioLote, "|") - 1))
                End If
            Catch erro As Exception
                lote_status = "500"
                lote_retorno = "Erro no serviço"
                lote_protocolo_envio = ""
                lote_id_lote = ""
            End Try

            ' The lot is queried only when an id was parsed. Its result replaces
            ' strRetornoEnvioLote, which decides the final outcome below.
            If lote_id_lote <> String.Empty Then
                strRetornoEnvioLote = tecnospeed_consultar_lote_eventos(lote_id_lote, 1298, 0)
            End If

            ' The stored path is that of the signed "_as.XML" file, not the TX2 source.
            tabela_geracao_nomeArquivo = Diretorio & "\S1298\" & Format(tabela_geracao_ultimo_arquivo_gerado, "ddMMyyyy") & "\" & tabela_geracao_idArquivo & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            ' Text values are escaped by doubling backslashes and single quotes. codigo_retorno,
            ' descricao_retorno, data_retorno and protocolo_envio are stored as NULL, and
            ' data_envio is set to the current time.
            tabela_geracao_strInsert = "Insert Into arquivo_esocial_s_1298 ("
            tabela_geracao_strInsert = tabela_geracao_strInsert & "competencia, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "usuario, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "data_geracao, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "diretorio_geracao, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "nome_arquivo, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "codigo_geracao, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "descricao_geracao, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "codigo_retorno, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "descricao_retorno, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "data_envio, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "data_retorno, "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "protocolo_envio "
            tabela_geracao_strInsert = tabela_geracao_strInsert & ", id_lote "
            tabela_geracao_strInsert = tabela_geracao_strInsert & ") Values ( "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & Replace(Replace(strPerApur, "\", "\\"), "'", "''") & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & EscaparSql(tabela_geracao_nomeArquivo) & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & NomeArquivo & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & lote_status & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & Replace(Replace(lote_retorno, "\", "\\"), "'", "''") & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "NULL" & ", "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "NULL" & ", "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "NULL" & ", "
            tabela_geracao_strInsert = tabela_geracao_strInsert & "NULL" & " "
            tabela_geracao_strInsert = tabela_geracao_strInsert & ", '" & Replace(Replace(lote_id_lote, "\", "\\"), "'", "''") & "' "
            tabela_geracao_strInsert = tabela_geracao_strInsert & ") "

            ' The insert runs even after a failed send, so failed attempts are also logged with
            ' status 500.
            If classMySQL.Executar(tabela_geracao_strInsert, True, True, 0) = False Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' With the default empty vPkey, this update targets rows whose pkey is an empty
            ' string.
            tabela_geracao_strInsert = "Update eventosEsocial SET id_arquivo_esocial = '" & tabela_geracao_idArquivo & "', evento_arquivo_esocial = '1298' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            If classMySQL.Executar(tabela_geracao_strInsert, True, True, 0) = False Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' A "500" status, or an empty reply after the query, ends as failure even though the
            ' records above are already saved.
            If lote_status = "500" Or strRetornoEnvioLote = String.Empty Then
                MsgBox("Erro na geração do arquivo " & Trim(NomeArquivo) & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                If lote_status <> "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & Trim(NomeArquivo) & ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                Else
                    MsgBox("Arquivo " & Trim(NomeArquivo) & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
                End If
            End If
            Return True
        Catch ex As Exception
            ' File number 1 is closed so an exception during writing does not leave the handle
            ' open for the next run.
            Try
                FileClose(1)
            Catch exClose As Exception

            End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

End Class
