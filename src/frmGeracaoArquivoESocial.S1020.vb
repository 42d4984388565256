' Builds an eSocial S-1020 event for the company, sends it and logs the attempt. It reads the
' company row and the eSocial configuration, and the first missing value stops the run with a
' message. It then writes a TX2 file of key=value lines under a dated folder named after the last
' generation number. That file goes in turn to the conversion, signing and lot-sending calls, each
' given a name built from the same NomeArquivo. Once a send has been attempted, a row is inserted
' into arquivo_esocial_s_1020 and the eventosEsocial row is linked, even when the send failed, and
' only then is the result reported.
Imports System.IO
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

#Region "S-1020 Tabela de Lotações Tributárias"
    ''' <summary>
    ''' vTipoDeEvento selects the record block: 1 writes INCLUIRS1020, 2 writes ALTERARS1020 and 3
    ''' writes EXCLUIRS1020. Any other value leaves the TX2 with no lines, and the later steps still
    ''' run. vPkey selects the eventosEsocial row updated near the end. The function returns True
    ''' only when the final success message is shown, and every early exit returns False.
    ''' </summary>
    Public Function GerarS1020(ByVal vTipoMovimento As Integer, Optional ByVal vPkey As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            'TiposDeEventoS1020
            '1: Inclusão
            '2: retificação" ==> Alteração
            '3: exclusão
            Dim vAuxiliar As String
            Dim vSQL As String
            Dim vRs As ADODB.Recordset
            Dim vRecibo_de_Arquivo As String
            Dim vMaiorValor As Long
            'variaveis registros
            Dim vRegistro10 As String
            Dim vCnpjRazaoEstab As String
            'verificação de campos não nulo/vazio
            Dim vNaturezasJuridicas As String
            Dim vNaturezaJuridica As String
            Dim vIdLotacao As String
            Dim vDataInclusao As String
            Dim vAmbiente As String
            Dim vTipoEmpregador As String
            Dim vVersaoLeiaute As String
            Dim vTipoEmissao As String '1-normal 2-contingencia
            Const vTipoInscricao As String = "1"
            Dim vFPAS As String
            Dim vCodigoTerceiros As String
            Dim vVersaoSistema As String 'versao do sistema
            Dim vClasseTributaria As String
            Dim vArquivoSalvo As String
            Dim vRetorno As String
            Dim vRetornoCodigo As String
            Dim vRetornoDescricao As String
            Dim vRetornoData As String
            Dim vRetornoProtocolo As String
            Dim vCaminhoArquivoGerado As String
            Dim vIdLote As String
            Dim vData As Date

            ' NomeArquivo and NomeArquivoRetorno are not locals here, so their values stay set
            ' after the call. The name has the shape S1020_yyyyMMddHHmmss.TX2, with the month, day
            ' and time parts left-padded to two digits.
            NomeArquivo = "S1020_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & Now.Hour.ToString.PadLeft(2, "0") & Now.Minute.ToString.PadLeft(2, "0") & Now.Second.ToString.PadLeft(2, "0") 'após alterar a frequencia
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".TX2"
            vRecibo_de_Arquivo = String.Empty
            vTipoEmpregador = "1"
            vCnpjRazaoEstab = String.Empty
            vAuxiliar = String.Empty
            vSQL = String.Empty
            vRs = New ADODB.Recordset
            vNaturezasJuridicas = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            vNaturezaJuridica = String.Empty
            vVersaoLeiaute = "1"
            vTipoEmissao = "1"
            ' verProc starts as the application version, but it is overwritten whenever a
            ' configuration row is read below.
            vVersaoSistema = Application.ProductVersion
            vIdLotacao = String.Empty
            vDataInclusao = String.Empty
            vClasseTributaria = String.Empty
            vFPAS = String.Empty
            ' codTercs is written from this fixed value, and the same value is logged as
            ' codigo_terceiros.
            vCodigoTerceiros = "4163"
            vMaiorValor = 0
            vRetornoCodigo = String.Empty
            vRetornoDescricao = String.Empty
            vArquivoSalvo = String.Empty
            vCaminhoArquivoGerado = String.Empty
            vRetornoProtocolo = String.Empty
            vRetornoData = String.Empty
            vRegistro10 = String.Empty
            vAmbiente = String.Empty
            vRetorno = String.Empty
            vIdLote = String.Empty
            'Recuperar CNPJ da Empresa e Data de inclusão
            vSQL = "Select * From " & mySqlDataBase & ".`Empresa`"
            ' Consultar fills vRs with the query result, and only the first Empresa row is used.
            If Consultar(vSQL, vRs, True, True) = True Then
                If vRs.EOF = False Then
                    ' Dashes are removed before the list match, so a formatted value can compare
                    ' with the plain four-digit entries.
                    vNaturezaJuridica = Replace(vRs.Fields("nat_juridica").Value & "", "-", "")
                    ' A match with any entry of the list counts. In that case nrInsc becomes
                    ' the first 8 characters of the CNPJ; otherwise the full trimmed CNPJ is
                    ' written.
                    If InStr("," & vNaturezasJuridicas & ",", "," & vNaturezaJuridica & ",") > 0 Then
                        vCnpjRazaoEstab = Mid(vRs.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vCnpjRazaoEstab = vRs.Fields("cnpj").Value.ToString.Trim

                    End If
                    ' codLotacao is the company row's id as text. data_inclusao is reformatted to
                    ' dd/MM/yyyy because iniValid is later cut from it by character position, so
                    ' this format must not change.
                    vIdLotacao = vRs.Fields("id").Value.ToString.Trim
                    If vRs.Fields("data_inclusao").Value.ToString.Trim <> String.Empty Then
                        vDataInclusao = Format(CDate(vRs.Fields("data_inclusao").Value.ToString.Trim), "dd/MM/yyyy")
                    End If

                    ' class_tributaria is left-padded to two digits, so 7 becomes 07. It goes only
                    ' to the log's tipo_lotacao column; the TX2 tpLotacao is always written as the
                    ' fixed 01.
                    vClasseTributaria = vRs.Fields("class_tributaria").Value.ToString.PadLeft(2, "0")
                    vFPAS = vRs.Fields("fpas").Value.ToString.Trim
                End If
            End If
            If vRs IsNot Nothing Then vRs.Close()
            ' The checks run in this order, and the first blank value stops the run before any
            ' folder or file is created. An empty nat_juridica never matches the list because the
            ' probe ",," is not in it, so the full CNPJ is taken, but the natureza check below
            ' still stops the run.
            If vCnpjRazaoEstab = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            If vNaturezaJuridica = String.Empty Then
                MsgBox("Natureza jurídica não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            If vIdLotacao = String.Empty Then
                MsgBox("Código da lotação não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            If vDataInclusao = String.Empty Then
                MsgBox("Data de inclusão não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            If vClasseTributaria = String.Empty Then
                MsgBox("Tipo de lotação não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            If vFPAS = String.Empty Then
                MsgBox("Código fpas não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            'rotina de recibo_de_Arquivo (ID) 
            vRecibo_de_Arquivo = "ID1"
            ' With an 8- or 14-character CNPJ, the ID is 36 characters long. It is ID1 (3), then
            ' either the 8-digit root plus six zeros or the full CNPJ (14), then a yyyyMMddHHmmss
            ' stamp (14), then five zeros (5).
            If Len(vCnpjRazaoEstab) = 8 Then
                vAuxiliar = New String("0", 6)
                vRecibo_de_Arquivo = vRecibo_de_Arquivo & vCnpjRazaoEstab & vAuxiliar
            Else
                vRecibo_de_Arquivo = vRecibo_de_Arquivo & vCnpjRazaoEstab
            End If
            vRecibo_de_Arquivo = vRecibo_de_Arquivo & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0") 'após alterar a frequencia
            vRecibo_de_Arquivo = vRecibo_de_Arquivo & Now.Hour.ToString.PadLeft(2, "0") & Now.Minute.ToString.PadLeft(2, "0") & Now.Second.ToString.PadLeft(2, "0") 'após alterar a frequencia
            vAuxiliar = New String("0", 5)
            vRecibo_de_Arquivo = vRecibo_de_Arquivo & vAuxiliar


            'Buscar o maior valor de geração (transmissão com erro ou transmissão com sucesso)
            vMaiorValor = VerificarUltimoArquivoEnviado(1020)
            ' The value from VerificarUltimoArquivoEnviado(1020) names the output folder and is
            ' stored in eventosEsocial. Zero counts as not found and stops the run before any file
            ' is written.
            If vMaiorValor = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If

            'Verificar se tem o diretorio com o valor do maior valor, se não existir, criar
            vData = Now
            ' vData is read once, so every path below uses the same ddMMyyyy folder even if the
            ' clock passes midnight during the run. The layout is
            ' Diretorio\S1020\ddMMyyyy\<number>\Envio\, and CreateDirectory also creates any
            ' missing parent folders.
            If Not Directory.Exists(Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\")
            End If

            ' A file left from an earlier run with the same second-resolution name is removed
            ' before the new one is opened.
            If File.Exists(Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\" & NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\" & NomeArquivo)
            End If
            vSQL = "Select * From configuracoes_esocial "

            ' Only the first configuracoes_esocial row is read, and a query that returns no row
            ' stops the run. If Consultar itself returns False, vAmbiente stays empty and the CInt
            ' in the header lines throws into the outer handler.
            If Consultar(vSQL, vRs, True, True) = True Then
                If vRs.EOF = False Then
                    ' Only the first two characters of ambiente are kept, and CInt must be able to
                    ' parse them when tpAmb is written.
                    vAmbiente = Microsoft.VisualBasic.Left(vRs.Fields("ambiente").Value.ToString.Trim, 2) '1-producao, 2-teste
                    ' prefixo replaces the application version read earlier. A null prefixo
                    ' becomes an empty string, which becomes "1" below.
                    vVersaoSistema = IIf(IsDBNull(vRs.Fields("prefixo").Value), "", vRs.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    vRs.Close()
                    GerarS1020 = False
                    Exit Function
                End If
            End If
            If Not vRs Is Nothing Then vRs.Close()
            ' A non-empty prefixo goes through CInt, so " 03" is stored as "3". Non-numeric text
            ' throws into the outer handler.
            If vVersaoSistema <> String.Empty Then
                vVersaoSistema = CInt(vVersaoSistema)
            Else
                vVersaoSistema = "1"
            End If

            'Abertura arquivo.
            Try
                ' Handle 1 is a fixed file number, so anything still open on it is closed first,
                ' and errors from that close are ignored.
                FileClose(1)
            Catch ex As Exception
            End Try
            ' OpenMode.Output creates or truncates the file, and each PrintLine below writes one
            ' line.
            FileOpen(1, Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\" & NomeArquivo, OpenMode.Output)

            'Cabeçalho do Arquivo
            If vTipoDeEvento = 1 Then 'Inclusão
                ' The INCLUIRS1020 line opens the record and SALVARS1020 closes it. tpInsc is the
                ' constant 1, and codTercs is the fixed vCodigoTerceiros value.
                vRegistro10 = "INCLUIRS1020"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpAmb_4="
                vRegistro10 = vRegistro10 & CInt(vAmbiente)
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "procEmi_5="
                vRegistro10 = vRegistro10 & vTipoEmissao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                'versao do sistema
                vRegistro10 = "verProc_6="
                vRegistro10 = vRegistro10 & vVersaoSistema
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpInsc_8="
                vRegistro10 = vRegistro10 & vTipoInscricao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "nrInsc_9="
                vRegistro10 = vRegistro10 & vCnpjRazaoEstab
                PrintLine(1, TAB(0), vRegistro10)

                'Id registro
                vRegistro10 = "codLotacao_13="
                vRegistro10 = vRegistro10 & vIdLotacao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "iniValid_14="
                ' vDataInclusao is dd/MM/yyyy, so positions 7 to 10 give the year and positions 4
                ' and 5 the month. The result is yyyy-MM, and the day is dropped.
                vRegistro10 = vRegistro10 & Mid(vDataInclusao, 7, 4) & "-" & Mid(vDataInclusao, 4, 2)
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpLotacao_17="
                vRegistro10 = vRegistro10 & "01"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "fpas_21="
                vRegistro10 = vRegistro10 & vFPAS
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "codTercs_22="
                vRegistro10 = vRegistro10 & vCodigoTerceiros
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "SALVARS1020"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
            ElseIf vTipoDeEvento = 2 Then 'ALTERAÇÃO
                ' The alteration block repeats the inclusion fields and adds iniValid_34, filled
                ' with the same yyyy-MM as iniValid_14.
                vRegistro10 = "ALTERARS1020"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpAmb_4="
                vRegistro10 = vRegistro10 & CInt(vAmbiente)
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "procEmi_5="
                vRegistro10 = vRegistro10 & vTipoEmissao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                'versao do sistema
                vRegistro10 = "verProc_6="
                vRegistro10 = vRegistro10 & vVersaoSistema
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpInsc_8="
                vRegistro10 = vRegistro10 & vTipoInscricao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "nrInsc_9="
                vRegistro10 = vRegistro10 & vCnpjRazaoEstab
                PrintLine(1, TAB(0), vRegistro10)

                'Id registro
                vRegistro10 = "codLotacao_13="
                vRegistro10 = vRegistro10 & vIdLotacao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "iniValid_14="
                vRegistro10 = vRegistro10 & Mid(vDataInclusao, 7, 4) & "-" & Mid(vDataInclusao, 4, 2)
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpLotacao_17="
                vRegistro10 = vRegistro10 & "01"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "fpas_21="
                vRegistro10 = vRegistro10 & vFPAS
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "codTercs_22="
                vRegistro10 = vRegistro10 & vCodigoTerceiros
                PrintLine(1, TAB(0), vRegistro10)

                'Id registro
                vRegistro10 = "iniValid_34="
                vRegistro10 = vRegistro10 & Mid(vDataInclusao, 7, 4) & "-" & Mid(vDataInclusao, 4, 2)
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "SALVARS1020"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
            ElseIf vTipoDeEvento = 3 Then 'EXCLUSÃO
                ' The exclusion block ends after codLotacao and iniValid_14; tpLotacao, fpas and
                ' codTercs are not written.
                vRegistro10 = "EXCLUIRS1020"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpAmb_4="
                vRegistro10 = vRegistro10 & CInt(vAmbiente)
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "procEmi_5="
                vRegistro10 = vRegistro10 & vTipoEmissao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                'versao do sistema
                vRegistro10 = "verProc_6="
                vRegistro10 = vRegistro10 & vVersaoSistema
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "tpInsc_8="
                vRegistro10 = vRegistro10 & vTipoInscricao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "nrInsc_9="
                vRegistro10 = vRegistro10 & vCnpjRazaoEstab
                PrintLine(1, TAB(0), vRegistro10)

                'Id registro
                vRegistro10 = "codLotacao_13="
                vRegistro10 = vRegistro10 & vIdLotacao
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "iniValid_14="
                vRegistro10 = vRegistro10 & Mid(vDataInclusao, 7, 4) & "-" & Mid(vDataInclusao, 4, 2)
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
                vRegistro10 = "SALVARS1020"
                PrintLine(1, TAB(0), vRegistro10)
                'Id registro
            End If

            Try
                ' Closing flushes the written lines to disk before the conversion call reads the
                ' file. The same guarded close is repeated before each later step.
                FileClose(1)
            Catch ex As Exception
            End Try

            ' The component is checked only after the TX2 exists, so a failure here leaves the
            ' file in the Envio folder with no log row.
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' Conversion receives the .TX2 path. Signing receives the same name with .XML, and
            ' sending receives it with _as.XML, all in the same Envio folder.
            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If

            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            If Not tecnospeed_assinar_evento(Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If

            Try
                ' "100" Lote aguardando processamento
                ' "200" Lote processado com sucesso
                ' "201" Lote processado com erros em eventos
                vArquivoSalvo = tecnospeed_enviar_lote_eventos(Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 1)
                ' "500" is the only return treated as a communication failure. Any other return is
                ' parsed as a lot id and a description separated by a pipe.
                If vArquivoSalvo = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    vRetornoCodigo = "500"
                    vRetornoDescricao = "Erro no serviço"
                    vRetornoData = ""
                    vIdLote = ""
                Else
                    vRetornoCodigo = "201"
                    ' For a return of 12345|Lote recebido, vIdLote becomes 12345 and the
                    ' description becomes Lote recebido, both trimmed. Without a pipe, InStr gives
                    ' 0 and the Mid with length -1 below throws, so the catch records the attempt
                    ' as 500.
                    vRetornoDescricao = Trim(Mid(vArquivoSalvo, InStr(vArquivoSalvo, "|") + 1, Len(vArquivoSalvo)))
                    vRetornoData = ""
                    vIdLote = Trim(Mid(vArquivoSalvo, 1, InStr(vArquivoSalvo, "|") - 1))
                End If
            Catch ex As Exception
                vRetornoCodigo = "500"
                vRetornoDescricao = "Erro no serviço"
                vRetornoData = ""
                vIdLote = ""
            End Try

            If vIdLote <> String.Empty Then
                ' The lot is queried only when an id was obtained. The query result replaces
                ' vArquivoSalvo, and an empty result makes the final check report failure after
                ' the log is written.
                vArquivoSalvo = tecnospeed_consultar_lote_eventos(vIdLote, "1020", 0)
            End If

            ' The logged path points at the signed _as.XML file, not the TX2.
            vCaminhoArquivoGerado = Diretorio & "\S1020\" & Format(vData, "ddMMyyyy") & "\" & vMaiorValor & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            'Gravar Log de geração
            vSQL = "Insert Into arquivo_esocial_s_1020 ("
            ' The row is written whether or not the send succeeded, so failed attempts are
            ' recorded with code 500. codigo_geracao and descricao_geracao hold the send result,
            ' while codigo_retorno, descricao_retorno, data_retorno and protocolo_envio are left
            ' NULL.
            vSQL = vSQL & "codigo_lotacao, "
            vSQL = vSQL & "tipo_lotacao, "
            vSQL = vSQL & "fpas, "
            vSQL = vSQL & "codigo_terceiros, "
            vSQL = vSQL & "usuario, "
            vSQL = vSQL & "data_geracao, "
            vSQL = vSQL & "diretorio_geracao, "
            vSQL = vSQL & "nome_arquivo, "
            vSQL = vSQL & "codigo_geracao, "
            vSQL = vSQL & "descricao_geracao, "
            vSQL = vSQL & "codigo_retorno, "
            vSQL = vSQL & "descricao_retorno, "
            vSQL = vSQL & "data_envio, "
            vSQL = vSQL & "data_retorno, "
            vSQL = vSQL & "protocolo_envio "
            vSQL = vSQL & ", id_lote "
            vSQL = vSQL & ") Values ( "
            vSQL = vSQL & "'" & vIdLotacao & "', "
            vSQL = vSQL & "'" & vClasseTributaria & "', "
            vSQL = vSQL & "'" & vFPAS & "', "
            vSQL = vSQL & "'" & vCodigoTerceiros & "', "

            ' data_geracao and data_envio both take the current time in the yyyy-MM-dd HH:mm:ss
            ' form.
            vSQL = vSQL & "'" & usuario.login & "', "
            vSQL = vSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSQL = vSQL & "'" & EscaparSql(vCaminhoArquivoGerado) & "', "
            vSQL = vSQL & "'" & NomeArquivo & "', "
            vSQL = vSQL & "'" & vRetornoCodigo & "', "
            ' Backslashes are doubled before quotes are doubled, so the MySQL string literal holds
            ' the text as received. The same escaping is applied to the lot id and to vPkey.
            vSQL = vSQL & "'" & Replace(Replace(vRetornoDescricao, "\", "\\"), "'", "''") & "', "
            vSQL = vSQL & "NULL, "
            vSQL = vSQL & "NULL, "
            vSQL = vSQL & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSQL = vSQL & "NULL, "
            vSQL = vSQL & "NULL "
            vSQL = vSQL & ", '" & Replace(Replace(vIdLote, "\", "\\"), "'", "''") & "' "
            vSQL = vSQL & ") "
            ' When Executar returns False the run stops here, and the TX2 and XML files are not
            ' removed.
            If Executar(vSQL, True, True, 0) = False Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                GerarS1020 = False
                Exit Function
            End If

            'Atualizar eventosEsocial 
            vSQL = "Update eventosEsocial SET id_arquivo_esocial = '" & vMaiorValor & "', evento_arquivo_esocial = '1020' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            ' Sets the eventosEsocial row given by vPkey to this generation number and event 1020.
            ' It runs even after a failed send, so the row carries the number whose folder holds
            ' the attempt.
            If Executar(vSQL, True, True, 0) = False Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                GerarS1020 = False
                Exit Function
            End If


            ' Failure is reported only after both database writes. A 500 code or an empty
            ' lot-query result gives False.
            If vRetornoCodigo = "500" Or vArquivoSalvo = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If
            If vRetornoCodigo <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                GerarS1020 = False
                Exit Function
            End If

            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation, "Folha.Net")
            ' True is returned only on this path.
            GerarS1020 = True
        Catch ex As Exception
            ' Any exception, including CInt and Mid failures above, ends here with False and no
            ' log row. Handle 1 is closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GerarS1020 = False
        End Try
    End Function

#End Region

End Class
