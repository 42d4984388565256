' Builds, converts, signs and sends an eSocial S-1299 event that closes the periodic events of one
' period, then records the attempt in the database. GerarS1299 reads the employer CNPJ and the
' eSocial settings, checks whether an S-1200, S-2299 or S-2399 of the period already has a return
' protocol, and writes a TX2 file of key=value lines through file number 1. Helper functions then
' turn the TX2 into XML, sign it and send it as a batch, and the batch id from the reply is stored
' in a new arquivo_esocial_s_1299 row. NomeArquivo, NomeArquivoRetorno and Diretorio are declared
' outside this method, so their values are shared with other code. Each Return False follows a
' message box, and unexpected exceptions are caught and shown rather than thrown.
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    Public Function GerarS1299(ByVal vindApuracao As Integer, ByVal vperApur As String, Optional ByVal vPkey As String = "") As Boolean

        Try
            ' The base name comes from the current date and time. For example, 2020-03-05 14:07:09
            ' gives S1299_20200305140709, so the TX2 is S1299_20200305140709.TX2 and the return
            ' name is S1299_20200305140709_retorno.xml.
            NomeArquivo = "S1299_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".TX2"

            Dim vIdEvento As String = String.Empty
            Dim vTipoInscricao As String = "1"   'CNPJ
            Dim vCnpjEstabelecimento As String = String.Empty
            Dim vNumeroInscricao As String = String.Empty
            Dim vIndicativo As String = "1" 'NORMAL
            Dim vTipoEmissao As String = "1" 'APLICACAO DO EMPREGADOR
            Dim vVersao As String = "Folha.Net v" & Application.ProductVersion
            Dim sql1 As String = String.Empty
            Dim rsTemp1 As New ADODB.Recordset

            Dim vCNPJ As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim vNaturezaJuridica As String = String.Empty
            Dim vIndApuracaoEvento As String = String.Empty
            Dim vPerApurEvento As String = String.Empty
            Dim vIndResBr As String = "S"
            Dim vIndEntEnqCativ As String = "N"
            Dim vTpAcConv As String = String.Empty
            Dim vIndAberturaMes As String = "N"
            Dim vIDEVINCULO_2 As Long = 0
            Dim vCodigoGeracao As String = String.Empty
            Dim vDescricaoGeracao As String = String.Empty
            Dim vRetornoLote As String = String.Empty
            Dim vdiretorio_geracao As String = String.Empty
            Dim vdata_envio As String = String.Empty
            Dim vcodigo_retorno As String = String.Empty
            Dim vLinha As String = String.Empty
            Dim vtipo_ambiente As String = String.Empty
            Dim vdescricao_retorno As String = String.Empty
            Dim vid_lote As String = String.Empty
            Dim vOk As Integer = 0

            ' Doubles backslashes and single quotes so a value can sit inside a quoted SQL string
            ' literal. For example, O'Neil becomes O''Neil. Every text value put into the queries
            ' below passes through it, except the codes the method sets itself.
            Dim EscaparSql As Func(Of String, String) = Function(valor As String) Replace(Replace(valor, "\", "\\"), "'", "''")
            Dim vperApurSql As String = EscaparSql(vperApur)

            ' vperApur is expected as YYYYMM. With vindApuracao 0 it is monthly, so 202003 gives
            ' perApur 2020-03 and indicator 1. Any other value is annual, giving 2020 and
            ' indicator 2.
            If vindApuracao = 0 Then
                vPerApurEvento = (Mid(vperApur, 1, 4) & "-" & Mid(vperApur, 5, 2))
                vIndApuracaoEvento = 1 'mensal
            Else
                vPerApurEvento = Mid(vperApur, 1, 4)
                vIndApuracaoEvento = 2 'Anual
            End If

            ' Only the first Empresa row is read. If the query fails or returns no rows, the CNPJ
            ' stays empty and the check below stops the method.
            sql1 = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            If classMySQL.Consultar(sql1, rsTemp1, True, True) Then
                If Not rsTemp1.EOF Then
                    ' Hyphens are removed, so 101-5 becomes 1015. The list is wrapped as ", " &
                    ' list & "," so that each code is matched whole between its delimiters, and a
                    ' code such as 104 cannot match inside 1040.
                    vNaturezaJuridica = Replace(CStr(rsTemp1.Fields("nat_juridica").Value), "-", "")
                    ' When the nature code is one of the codes listed in vCNPJ, only the first 8
                    ' digits of the CNPJ (the root) are used as the inscription number. Otherwise
                    ' the full trimmed CNPJ is used.
                    If (InStr(", " & vCNPJ & ",", ", " & vNaturezaJuridica & ",")) > 0 Then
                        vCnpjEstabelecimento = Mid(rsTemp1.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vCnpjEstabelecimento = rsTemp1.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            ' The same recordset object is reused by every later query, so it is closed after each
            ' use before Consultar fills it again.
            If rsTemp1 IsNot Nothing Then rsTemp1.Close()

            If vCnpjEstabelecimento = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Looks for colaborador rows admitted within the month of vperApur with id_categoria
            ' 202. The result only sets vIndEntEnqCativ.
            sql1 = "Select * From " & classPrincipal.mySqlDataBase & ".`colaborador`"
            sql1 = sql1 & "Where data_admissao "
            sql1 = sql1 & "Between '" & Mid(vperApurSql, 1, 4) & "-" & Mid(vperApurSql, 5, 2) & "-01" & "' "
            ' The upper bound is the day before the first of the next month, so the range covers
            ' the whole month. For example, 202003 gives '2020-03-01' to the day before
            ' '2020-03-01' plus one month, which is 2020-03-31.
            sql1 = sql1 & "And date_sub(date_add('" & Mid(vperApurSql, 1, 4) & "-" & Mid(vperApurSql, 5, 2) & "-01" & "', Interval 1 month), Interval 1 day) "
            sql1 = sql1 & "And id_categoria = 202 "
            If classMySQL.Consultar(sql1, rsTemp1, True, True) Then
                If Not rsTemp1.EOF Then
                    vIndEntEnqCativ = "S" 'é do programa cadastro de pessoa responsável no esocial
                Else
                    vIndEntEnqCativ = "N"
                End If
            End If
            If rsTemp1 IsNot Nothing Then rsTemp1.Close()

            ' The event id is ID1, then a 14-character inscription part, then the timestamp, then
            ' five zeros. An 8-digit CNPJ root gets six zeros of padding. For example, root
            ' 12345678 at 2020-03-05 14:07:09 gives ID11234567800000020200305140709 followed by
            ' 00000, which is 36 characters, the same length as with a full 14-digit CNPJ.
            vIdEvento = "ID1"
            If Len(vCnpjEstabelecimento) = 8 Then
                ' vNumeroInscricao only holds zero padding here. nrInsc_11 is written from
                ' vCnpjEstabelecimento.
                vNumeroInscricao = New String("0", 6)
                vIdEvento = vIdEvento & vCnpjEstabelecimento & vNumeroInscricao
            Else
                vIdEvento = vIdEvento & vCnpjEstabelecimento
            End If
            'Numero recibo de validação
            vIdEvento = vIdEvento & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            vIdEvento = vIdEvento & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            'Numero de segundos
            vNumeroInscricao = New String("0", 5)
            vIdEvento = vIdEvento & vNumeroInscricao

            ' The returned id names the output folder and is later stored in eventosEsocial. A
            ' result of 0 stops the method.
            vIDEVINCULO_2 = VerificarUltimoArquivoEnviado(1299)

            If vIDEVINCULO_2 = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The moment is captured once, so every path built below points to the same
            ' Diretorio\S1299\ddMMyyyy\id\Envio folder. For example, 5 March 2020 with id 42 gives
            ' Diretorio\S1299\05032020\42\Envio.
            Dim data As DateTime = DateTime.Now

            If Not IO.Directory.Exists(Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\") Then
                IO.Directory.CreateDirectory(Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\")
            End If

            ' Removes any earlier file with the same name before it is written again.
            If IO.File.Exists(Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\" & NomeArquivo) Then
                IO.File.Delete(Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\" & NomeArquivo)
            End If

            sql1 = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(sql1, rsTemp1, True, True) Then
                If Not rsTemp1.EOF Then
                    ' The first two characters of ambiente are later passed to CInt for tpAmb_6.
                    ' If they are not numeric, or empty, CInt throws and the outer Catch reports
                    ' the error.
                    vtipo_ambiente = Strings.Left(rsTemp1.Fields("ambiente").Value.ToString.Trim, 2)
                    ' When a settings row exists, prefixo replaces the default version text. A
                    ' NULL prefixo becomes empty.
                    vVersao = IIf(IsDBNull(rsTemp1.Fields("prefixo").Value), "", rsTemp1.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rsTemp1.Close()
                    Return False
                End If
            End If
            If rsTemp1 IsNot Nothing Then rsTemp1.Close()

            ' The round trip through CInt normalises the prefix, so 007 is written as 7. An empty
            ' prefix becomes 1. Non-numeric text throws and reaches the outer Catch.
            If vVersao <> String.Empty Then
                vVersao = CInt(vVersao)
            Else
                vVersao = "1"
            End If

            Try
                ' Releases file number 1 in case it was left open, so the FileOpen below can use
                ' it. Any error is ignored.
                FileClose(1)
            Catch ex As Exception
            End Try

            'Verificar se existe o evento inicial
            sql1 = "Select * From arquivo_esocial_s_1200 where competencia = '" & Strings.Left(vperApurSql, 4) & "-" & Mid(vperApurSql, 5, 2) & "' and ifnull(protocolo_retorno,'')<>'' "
            ' The checks run in order, and each runs only while vOk is still 0. Only rows with a
            ' non-empty protocolo_retorno count. S-1200 matches competencia as YYYY-MM, while the
            ' S-2299 and S-2399 checks compare dates formatted as YYYYMM. If a query fails, vOk
            ' keeps its earlier value.
            If classMySQL.Consultar(sql1, rsTemp1, True, True) Then
                If Not rsTemp1.EOF Then
                    vOk = 1
                Else
                    vOk = 0
                End If
            End If
            If rsTemp1 IsNot Nothing Then rsTemp1.Close()

            If vOk = 0 Then
                ' The date's year and month, as YYYYMM, are compared with vperApur as passed in.
                sql1 = "Select * From arquivo_esocial_s_2299 where date_format(data_desligamento,'%Y%m') = '" & vperApurSql & "' and ifnull(protocolo_retorno,'')<>'' "
                If classMySQL.Consultar(sql1, rsTemp1, True, True) Then
                    If Not rsTemp1.EOF Then
                        vOk = 1
                    Else
                        vOk = 0
                    End If
                End If
                If rsTemp1 IsNot Nothing Then rsTemp1.Close()
            End If

            If vOk = 0 Then
                sql1 = "Select * From arquivo_esocial_s_2399 where date_format(data_termino,'%Y%m') = '" & vperApurSql & "' and ifnull(protocolo_retorno,'')<>'' "
                If classMySQL.Consultar(sql1, rsTemp1, True, True) Then
                    If Not rsTemp1.EOF Then
                        vOk = 1
                    Else
                        vOk = 0
                    End If
                End If
                If rsTemp1 IsNot Nothing Then rsTemp1.Close()
            End If

            'Iniciando geração do arquivo
            FileOpen(1, Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\" & NomeArquivo, OpenMode.Output)

            vLinha = "INCLUIRS1299"
            PrintLine(1, TAB(0), vLinha)

            vLinha = "indApuracao_4=" & vIndApuracaoEvento
            PrintLine(1, TAB(0), vLinha)

            vLinha = "perApur_5=" & vPerApurEvento
            PrintLine(1, TAB(0), vLinha)

            vLinha = "tpAmb_6=" & CInt(vtipo_ambiente)
            PrintLine(1, TAB(0), vLinha)

            vLinha = "procEmi_7=" & vTipoEmissao
            PrintLine(1, TAB(0), vLinha)

            vLinha = "verProc_8=" & vVersao
            PrintLine(1, TAB(0), vLinha)

            vLinha = "tpInsc_10=1"
            PrintLine(1, TAB(0), vLinha)

            vLinha = "nrInsc_11=" & vCnpjEstabelecimento
            PrintLine(1, TAB(0), vLinha)
            'dados principais
            'se já existir arquivo de remuneração enviado marca com s
            If vOk = 1 Then
                ' evtRemun_18 is S when any of the three checks above found a transmitted event
                ' for the period.
                vLinha = "evtRemun_18=S"
                PrintLine(1, TAB(0), vLinha)
            Else
                vLinha = "evtRemun_18=N"
                PrintLine(1, TAB(0), vLinha)
            End If

            'marcar como N todos os demais eventos por não permitir preenchimento com o valor S nesta versão 2.3

            vLinha = "evtComProd_21=N"
            PrintLine(1, TAB(0), vLinha)
            vLinha = "evtContratAvNP_22=N"
            PrintLine(1, TAB(0), vLinha)
            vLinha = "evtInfoComplPer_23=N"
            PrintLine(1, TAB(0), vLinha)

            vLinha = "SALVARS1299"
            PrintLine(1, TAB(0), vLinha)

            Try
                ' The file is closed before conversion so the helper can read the complete TX2.
                FileClose(1)
            Catch ex As Exception
            End Try

            'Conversão de TX2 para XML layout 2.3 febrereiro 2020
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' Conversion receives the .TX2 path. Signing receives the .XML path with the same base
            ' name, and sending then uses the _as.XML name, so each step expects the file written
            ' by the step before it.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try


            If tecnospeed_assinar_evento(Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Enviar lote de eventos
            Try
                ' A reply of 500 is treated as a communication error. Any other reply is split at
                ' its first pipe. For example, 123|Lote recebido gives id_lote 123 and the
                ' description Lote recebido. A reply without a pipe makes Mid get length -1, which
                ' throws and lands in the Catch below as code 500.
                vRetornoLote = tecnospeed_enviar_lote_eventos(Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 3)
                If vRetornoLote = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    vCodigoGeracao = "500"
                    vDescricaoGeracao = "Erro no serviço"
                    vcodigo_retorno = ""
                    vid_lote = ""
                Else
                    vCodigoGeracao = "201"
                    vDescricaoGeracao = Trim(Mid(vRetornoLote, InStr(vRetornoLote, "|") + 1, Len(vRetornoLote)))
                    vcodigo_retorno = ""
                    vid_lote = Trim(Mid(vRetornoLote, 1, InStr(vRetornoLote, "|") - 1))
                End If
            Catch ex As Exception
                ' Exceptions from sending are recorded as code 500 instead of aborting, so the row
                ' below is still inserted.
                vCodigoGeracao = "500"
                vDescricaoGeracao = "Erro no serviço"
                vcodigo_retorno = ""
                vid_lote = ""
            End Try

            ' Only a known batch id is queried, and the reply replaces vRetornoLote. An empty
            ' reply is reported as a generation error further down.
            If vid_lote <> String.Empty Then vRetornoLote = tecnospeed_consultar_lote_eventos(vid_lote, "1299", 0)

            ' Stores the path of the signed file that was sent.
            vdiretorio_geracao = Diretorio & "\S1299\" & Format(data, "ddMMyyyy") & "\" & vIDEVINCULO_2 & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            ' The row is inserted whatever the send outcome, so failed attempts are recorded too.
            ' Return code, return text, return date and send protocol are left NULL. Generation
            ' and send times come from two separate Date.Now calls.
            sql1 = "Insert Into arquivo_esocial_s_1299 ("
            sql1 = sql1 & "competencia, "
            sql1 = sql1 & "usuario, "
            sql1 = sql1 & "data_geracao, "
            sql1 = sql1 & "diretorio_geracao, "
            sql1 = sql1 & "nome_arquivo, "
            sql1 = sql1 & "codigo_geracao, "
            sql1 = sql1 & "descricao_geracao, "
            sql1 = sql1 & "codigo_retorno, "
            sql1 = sql1 & "descricao_retorno, "
            sql1 = sql1 & "data_envio, "
            sql1 = sql1 & "data_retorno, "
            sql1 = sql1 & "protocolo_envio "
            sql1 = sql1 & ", id_lote "
            sql1 = sql1 & ") Values ( "
            sql1 = sql1 & "'" & EscaparSql(vPerApurEvento) & "', "
            sql1 = sql1 & "'" & EscaparSql(classPrincipal.usuario.login) & "', "
            sql1 = sql1 & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sql1 = sql1 & "'" & EscaparSql(vdiretorio_geracao) & "', "
            sql1 = sql1 & "'" & EscaparSql(NomeArquivo) & "', "
            sql1 = sql1 & "'" & vCodigoGeracao & "', "
            sql1 = sql1 & "'" & EscaparSql(vDescricaoGeracao) & "', "
            sql1 = sql1 & "NULL, "
            sql1 = sql1 & "NULL, "
            sql1 = sql1 & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sql1 = sql1 & "NULL, "
            sql1 = sql1 & "NULL "
            sql1 = sql1 & ", '" & EscaparSql(vid_lote) & "' "
            sql1 = sql1 & ") "
            If Not classMySQL.Executar(sql1, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            'Atualizar a tabela de evento eSocial
            sql1 = "Update eventosEsocial SET id_arquivo_esocial = '" & vIDEVINCULO_2 & "', evento_arquivo_esocial = '1299' WHERE pkey = '" & EscaparSql(vPkey) & "' "
            If Not classMySQL.Executar(sql1, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' The outcome is judged only after both database writes. Code 500, or an empty batch
            ' query reply, returns False.
            If vCodigoGeracao = "500" Or vRetornoLote = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vCodigoGeracao <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")

            Return True
        Catch ex As Exception
            ' Closes file number 1 in case the exception happened while the TX2 was open, so the
            ' file is not left held.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
