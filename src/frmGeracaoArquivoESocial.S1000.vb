' Builds the S1000 company-identification record for eSocial, converts it, signs it, sends it, and
' then logs the attempt in the database. GerarS1000 reads the environment and prefix from
' configuracoes_esocial and the company data from Empresa, and validates them. It then writes
' key=value lines to a .TX2 file under Diretorio\S1000\<ddMMyyyy>\<layout id>\Envio\. The
' component helpers process that file in a fixed order: check configuration, convert TX2 to .XML,
' sign to _as.XML, send, and query the batch when an ID comes back. After sending has been
' attempted, the outcome is inserted into arquivo_esocial_s_1000 and the eventosEsocial row named
' by vPkey is linked to the layout id before the result is shown.
Imports System.IO
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the send yields an ID and description and the batch query returns
    ''' text. Each early exit shows a message box and returns False. vTipoDeEvento selects the block
    ''' written: 1 include, 2 alter, 3 exclude.
    ''' </summary>
    Function GerarS1000(ByVal vTipoMovimento As Integer, Optional ByVal vPkey As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean

        Try
            ' The stem is S1000_ followed by zero-padded yyyyMMdd and HHmmss, so a run at 09:05:03
            ' ends the stem in 090503. NomeArquivo and NomeArquivoRetorno are not declared in this
            ' method, so their values remain after the call.
            NomeArquivo = "S1000_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            ' The .TX2 extension matters because later steps derive the converted and signed names
            ' by replacing .TX2 with .XML and _as.XML.
            NomeArquivo = NomeArquivo & ".TX2"
            Dim vAmbiente As String = ""
            ' This is only a default. The configured prefix replaces it below, and it is then
            ' converted to an integer for verProc_6.
            Dim strInscricao As String = "1.0.0"
            ' Inscription type 1 is fixed and is written both to tpInsc_8 and to the
            ' tipo_inscricao column.
            Dim vTipoInscricao As String = "1"
            Dim strCodigoUnico As String = ""
            Dim sql As String = ""

            Dim rs As New ADODB.Recordset
            ' Items are compared whole, so the company value must equal one entry exactly after
            ' its dashes are removed and it is trimmed.
            Dim vJuditicas As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim vNaturez As String = ""
            Dim vNome As String = ""
            Dim vclass As String = ""
            ' The cooperative indicator is fixed at 3 instead of being read from the company row.
            ' It feeds indCoop_18 and the cooperativa column.
            Dim vCooperativa As String = "3"
            Dim vConstrutora As String = ""
            Dim vDesonerada As String = ""
            Dim vPorte As String = ""
            ' The electronic-register option is fixed at 1 for both indOptRegEletron_21 and
            ' registro_eletronico.
            Dim vRegimeEletro As String = "1"
            Dim strIDEEVENTO As String = ""
            Dim vOutput As String = ""
            Dim vCodigoLayout As Long = 0
            Dim vCodigoRetorno As String = ""
            Dim vDescricaoRetorno As String = ""
            Dim retorno As String = ""
            Dim vEnderecoArquivo As String = ""
            Dim vCNPJFMT As String = ""
            Dim strIDEVERSAO As String = ""
            Dim vProtocolo As String = ""
            Dim vCodigo_Evento As String = ""
            Dim vAmbiente_Descricao As String = ""
            Dim vDataInc As String = ""
            Dim vID As String = ""

            ' The first configuration read turns the leading two characters of ambiente into
            ' vAmbiente, falling back to 2 when the table has no row.
            sql = "Select * From " & mySqlDataBase & ".`configuracoes_esocial`"
            If Consultar(sql, rs, True, True) Then
                If Not rs.EOF Then
                    vAmbiente = CInt(Strings.Left(rs("ambiente").Value.ToString.Trim, 2))
                Else
                    vAmbiente = "2"
                End If
            End If
            ' The same recordset object is reused for every query, so it is closed between reads.
            If rs Is Nothing = False Then
                rs.Close()
            End If

            sql = "Select * From " & mySqlDataBase & ".`Empresa`"
            If Consultar(sql, rs, True, True) Then
                If Not rs.EOF Then
                    ' Null columns become empty strings here, and the validation block after this
                    ' read turns each one into a stop with a message.
                    vNaturez = IIf(IsDBNull(rs("nat_juridica").Value), "", rs("nat_juridica").Value)
                    If vNaturez <> String.Empty Then
                        ' Only when vNaturez is one of the listed codes are the first eight
                        ' CNPJ characters used, both as the inscription and as the stored value.
                        ' Any other code uses the full CNPJ and the formatted CNPJ.
                        If Array.IndexOf(vJuditicas.Split(","c), Replace(vNaturez, "-", "").Trim) >= 0 Then
                            strCodigoUnico = Mid(rs("cnpj").Value.ToString.Trim, 1, 8)
                            vCNPJFMT = Mid(rs("cnpj").Value.ToString.Trim, 1, 8)
                        Else
                            strCodigoUnico = rs("cnpj").Value.ToString.Trim
                            vCNPJFMT = rs("cnpj_formatado").Value.ToString.Trim
                        End If
                    End If
                    ' The company name is cut to at most 100 characters, and strIDEVERSAO takes
                    ' the company id.
                    vNome = IIf(IsDBNull(rs("razao_social").Value), "", rs("razao_social").Value)
                    strIDEVERSAO = IIf(IsDBNull(rs("id").Value), "", rs("id").Value)
                    If vNome <> String.Empty Then
                        vNome = Mid(vNome.ToString.Trim, 1, 100)
                    End If
                    vclass = IIf(IsDBNull(rs("class_tributaria").Value), "", rs("class_tributaria").Value)
                    ' Both flags become 1 when the column text converts to True and 0 otherwise. A
                    ' null column yields an empty string whose CBool conversion throws, which
                    ' lands in the outer handler.
                    vConstrutora = IIf(Not CBool(IIf(IsDBNull(rs("ind_construtora").Value), "", rs("ind_construtora").Value).ToString.Trim), "0", "1")
                    vPorte = IIf(Not CBool(IIf(IsDBNull(rs("pequeno_porte").Value), "", rs("pequeno_porte").Value).ToString.Trim), "0", "1")
                    vDataInc = IIf(IsDBNull(rs("data_inclusao").Value), "", rs("data_inclusao").Value).ToString.Trim
                End If
            End If
            If rs Is Nothing = False Then
                rs.Close()
            End If

            ' The required values are checked in turn. The first missing one ends the method with
            ' False before any folder or file is touched.
            If vNaturez = String.Empty Then
                MsgBox("Natureza jurídica não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If strCodigoUnico = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vNome = String.Empty Then
                MsgBox("Razão social não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vclass = String.Empty Then
                MsgBox("Classificação tributária não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vCooperativa = String.Empty Then
                MsgBox("Indicação de cooperativa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vConstrutora = String.Empty Then
                MsgBox("Indicação de construtora não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vPorte = String.Empty Then
                MsgBox("Indicação de porte da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The payroll desoneration flag is 1 only for classifications 02, 03 and 99, and 0 for
            ' every other value.
            If vclass = "02" Or vclass = "03" Or vclass = "99" Then
                vDesonerada = "1"
            Else
                vDesonerada = "0"
            End If

            ' The event ID is ID1, then a 14-character inscription (an 8-character root padded
            ' with six zeros), then yyyyMMdd, HHmmss and five zeros, 36 characters in all. For
            ' root 12345678 at 09:05:03 it is ID112345678000000, then the date, then 090503 and
            ' 00000.
            strIDEEVENTO = "ID1"
            If Len(strCodigoUnico) = 8 Then
                vOutput = New String("0", 6)
                strIDEEVENTO = strIDEEVENTO & strCodigoUnico & vOutput
            Else
                strIDEEVENTO = strIDEEVENTO & strCodigoUnico
            End If
            strIDEEVENTO = strIDEEVENTO & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            strIDEEVENTO = strIDEEVENTO & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            vOutput = New String("0", 5)
            strIDEEVENTO = strIDEEVENTO & vOutput

            ' The last sent-file id for event 1000 also becomes a folder in the output path. A
            ' result of 0 means it was not found and stops the run.
            vCodigoLayout = VerificarUltimoArquivoEnviado(1000)
            If vCodigoLayout = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Dim pDataEnvio As DateTime = Date.Now
            ' The output folder is created when absent, and a leftover file of the same name is
            ' deleted so the output starts from an empty file.
            If Not Directory.Exists(Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\")
            End If
            If File.Exists(Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\" & NomeArquivo)
            End If

            ' The second configuration read takes ambiente again, as text for tpAmb_4, and prefixo
            ' for verProc_6. If there is no row, the recordset is closed and the method stops.
            sql = "Select * From configuracoes_esocial "
            If Consultar(sql, rs, True, True) Then
                If Not rs.EOF Then
                    vAmbiente_Descricao = Strings.Left(rs("ambiente").Value.ToString.Trim, 2)
                    strInscricao = IIf(IsDBNull(rs("prefixo").Value), "", rs("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rs.Close()
                    Return False
                End If
            End If
            If rs Is Nothing = False Then
                rs.Close()
            End If
            ' The prefix must be numeric text for CInt, and an empty prefix falls back to 1.
            If strInscricao <> String.Empty Then
                strInscricao = CInt(strInscricao)
            Else
                strInscricao = "1"
            End If

            ' File number 1 is closed first, ignoring any error, so FileOpen does not fail when an
            ' earlier run left it open.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try
            FileOpen(1, Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\" & NomeArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            ' Only values 1, 2 and 3 write lines. Any other value leaves the file empty, and the
            ' pipeline below still runs on it.
            If vTipoDeEvento = 1 Then

                vCodigo_Evento = "INCLUIRS1000"
                ' The inclusion block starts with INCLUIRS1000 and ends with SALVARS1000. Each
                ' PrintLine writes one key=value line.
                PrintLine(1, TAB(0), vCodigo_Evento)

                ' CInt is applied to the two-character text, so an ambiente starting with "2 "
                ' writes tpAmb_4=2.
                vCodigo_Evento = "tpAmb_4=" & CInt(vAmbiente_Descricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "procEmi_5=1"
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "verProc_6=" & CInt(strInscricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "tpInsc_8=" & CInt(vTipoInscricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "nrInsc_9=" & strCodigoUnico
                PrintLine(1, TAB(0), vCodigo_Evento)

                ' Characters 7-10 of the inclusion date become the year and characters 4-5 the
                ' month, so dd/MM/yyyy text becomes yyyy-MM. An empty date writes only the dash.
                vCodigo_Evento = "iniValid_13=" & Mid(vDataInc, 7, 4) & "-" & Mid(vDataInc, 4, 2)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "classTrib_16=" & vclass
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indCoop_18=" & vCooperativa
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indConstr_19=" & vConstrutora
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indDesFolha_20=" & vDesonerada
                PrintLine(1, TAB(0), vCodigo_Evento)

                ' The small-company indicator is written only when the flag is 1 and the
                ' classification is not found inside the text "21,22". Classes 21 and 22 therefore
                ' never get it.
                If vPorte = "1" Then
                    If InStr("21,22", vclass) = 0 Then
                        vCodigo_Evento = "indPorte_69=" & vPorte
                        PrintLine(1, TAB(0), vCodigo_Evento)
                    End If
                End If

                vCodigo_Evento = "indOptRegEletron_21=" & vRegimeEletro
                PrintLine(1, TAB(0), vCodigo_Evento)

                ' A 14-character inscription means the full CNPJ was used. So cnpjEFR_70 appears
                ' only when the legal nature is outside the listed codes.
                If Len(strCodigoUnico) = 14 Then
                    vCodigo_Evento = "cnpjEFR_70=" & strCodigoUnico
                    PrintLine(1, TAB(0), vCodigo_Evento)
                End If

                vCodigo_Evento = "SALVARS1000"
                PrintLine(1, TAB(0), vCodigo_Evento)

            ElseIf vTipoDeEvento = 2 Then

                ' The alteration block writes the same identification keys as inclusion, plus
                ' fimValid_14 and a run of keys with empty values. Here indPorte_69 and cnpjEFR
                ' are always written, and always empty.
                vCodigo_Evento = "ALTERARS1000"
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "tpAmb_4=" & CInt(vAmbiente_Descricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "procEmi_5=1"
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "verProc_6=" & CInt(strInscricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "tpInsc_8=" & CInt(vTipoInscricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "nrInsc_9=" & strCodigoUnico
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "iniValid_13=" & Mid(vDataInc, 7, 4) & "-" & Mid(vDataInc, 4, 2)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "fimValid_14="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "classTrib_16=" & vclass
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indCoop_18=" & vCooperativa
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indConstr_19=" & vConstrutora
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indDesFolha_20=" & vDesonerada
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indOptRegEletron_21=" & vRegimeEletro
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "ideMinLei_27="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "nrCertif_28="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "dtEmisCertif_29="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "dtVencCertif_30="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "nrProtRenov_31="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "dtProtRenov_32="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "dtDou_33="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "pagDou_34="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "cnpjEFR_45="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "dtTrans11096_46="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indAcordoIsenMulta_54="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "iniValid_66="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "fimValid_67="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indOpcCP_68="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "indPorte_69="
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "SALVARS1000"
                PrintLine(1, TAB(0), vCodigo_Evento)

            ElseIf vTipoDeEvento = 3 Then

                ' The exclusion block writes only the identification keys and iniValid_13 between
                ' EXCLUIRS1000 and SALVARS1000.
                vCodigo_Evento = "EXCLUIRS1000"
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "tpAmb_4=" & CInt(vAmbiente_Descricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "procEmi_5=1"
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "verProc_6=" & CInt(strInscricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "tpInsc_8=" & CInt(vTipoInscricao)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "nrInsc_9=" & strCodigoUnico
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "iniValid_13=" & Mid(vDataInc, 7, 4) & "-" & Mid(vDataInc, 4, 2)
                PrintLine(1, TAB(0), vCodigo_Evento)

                vCodigo_Evento = "SALVARS1000"
                PrintLine(1, TAB(0), vCodigo_Evento)

            End If

            ' The TX2 must be closed before the component reads it. The later closes of file
            ' number 1 ignore any error.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try
            ' Component configuration is checked only after the TX2 is written, so a failure here
            ' leaves the file on disk and returns False.
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            '--------------------------------------------------------------------------------------
            'GERAR OS ARQUIVOS XML ATRAVES DO NOVO ARQUIVO TXT 
            '--------------------------------------------------------------------------------------
            Try
                ' Conversion reads the .TX2 path and must produce the same name with .XML, because
                ' the signing step builds its input name that way.
                FileClose(1)
            Catch ex As Exception
            End Try
            '--------------------------------------------------------------------------------------
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                ' Signing takes the .XML name, and the send step then uses the _as.XML name. The
                ' three files differ only by suffix.
                FileClose(1)
            Catch ex As Exception
            End Try
            '--------------------------------------------------------------------------------------
            'ASSINAR O LOTE DE EVENTOS
            '--------------------------------------------------------------------------------------
            If tecnospeed_assinar_evento(Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' The send result is read as id|description, with "500" marking a communication
            ' failure; any other result is split at the first pipe. For 123|Accepted, vID is 123
            ' and the description is Accepted. With no pipe, Mid gets a length of -1 and throws,
            ' and the Catch sets the 500 marker instead.
            Try
                '--------------------------------------------------------------------------------------
                'ENVIAR O LOTE DE EVENTOS PARA O WEBSERVICE
                '--------------------------------------------------------------------------------------
                retorno = tecnospeed_enviar_lote_eventos(Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 1)
                If retorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    vCodigoRetorno = "500"
                    vDescricaoRetorno = "Erro no serviço"
                    vProtocolo = ""
                    vID = ""
                Else
                    vCodigoRetorno = "201"
                    vDescricaoRetorno = Trim(Mid(retorno, InStr(retorno, "|") + 1, Len(retorno)))
                    vProtocolo = ""
                    vID = Trim(Mid(retorno, 1, InStr(retorno, "|") - 1))
                End If
                '--------------------------------------------------------------------------------------
            Catch ex As Exception
                vCodigoRetorno = "500"
                vDescricaoRetorno = "Erro no serviço"
                vProtocolo = ""
                vID = ""
            End Try

            ' The batch status is queried only when an ID came back. Its result replaces retorno,
            ' and the final check tests retorno for emptiness.
            If vID <> String.Empty Then
                retorno = tecnospeed_consultar_lote_eventos(vID, "1000", 0)
            End If

            ' The stored path points to the signed _as.XML file, not to the .TX2.
            vEnderecoArquivo = Diretorio & "\S1000\" & Format(pDataEnvio, "ddMMyyyy") & "\" & vCodigoLayout & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            ' Values are positional. The status code and description go to codigo_geracao and
            ' descricao_geracao. codigo_retorno, descricao_retorno and data_retorno get NULL, and
            ' data_envio gets the current time.
            sql = "Insert Into arquivo_esocial_s_1000 ("
            sql = sql & "tipo_inscricao, "
            sql = sql & "inscricao, "
            sql = sql & "class_tributaria, "
            sql = sql & "cooperativa, "
            sql = sql & "construtora, "
            sql = sql & "desoneracao, "
            sql = sql & "registro_eletronico, "
            sql = sql & "usuario, "
            sql = sql & "data_geracao, "
            sql = sql & "diretorio_geracao, "
            sql = sql & "nome_arquivo, "
            sql = sql & "codigo_geracao, "
            sql = sql & "descricao_geracao, "
            sql = sql & "codigo_retorno, "
            sql = sql & "descricao_retorno, "
            sql = sql & "data_envio, "
            sql = sql & "data_retorno, "
            sql = sql & "protocolo_envio "
            sql = sql & ", id_lote "
            sql = sql & ") Values ( "
            sql = sql & "'" & vTipoInscricao & "', "
            ' The stored inscription is the formatted CNPJ for ordinary natures and the
            ' 8-character root for listed ones. The raw value is used only when neither is set.
            If vCNPJFMT <> String.Empty Then
                sql = sql & "'" & vCNPJFMT & "', "
            Else
                sql = sql & "'" & strCodigoUnico & "', "
            End If
            sql = sql & "'" & vclass & "', "
            sql = sql & "'" & vCooperativa & "', "
            sql = sql & "'" & vConstrutora & "', "
            sql = sql & "'" & vDesonerada & "', "
            sql = sql & "'" & vRegimeEletro & "', "
            ' Backslashes are doubled before quotes are doubled, to fit MySQL string literals. The
            ' same two-step escape is applied to the description, the ID and vPkey.
            sql = sql & "'" & Replace(Replace(usuario.login, "\", "\\"), "'", "''") & "', "
            sql = sql & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sql = sql & "'" & EscaparSql(vEnderecoArquivo) & "', "
            sql = sql & "'" & NomeArquivo & "', "
            sql = sql & "'" & vCodigoRetorno & "', "
            sql = sql & "'" & Replace(Replace(vDescricaoRetorno, "\", "\\"), "'", "''") & "', "
            sql = sql & "NULL, "
            sql = sql & "NULL, "
            sql = sql & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sql = sql & "NULL, "
            If vProtocolo <> "." Then
                sql = sql & "'" & vProtocolo & "' "
            Else
                sql = sql & "NULL "
            End If
            sql = sql & ", '" & Replace(Replace(vID, "\", "\\"), "'", "''") & "' "
            sql = sql & ") "

            ' The log row is written even when sending failed, so failed attempts are recorded
            ' too. A failed insert resets the cursor and returns False before the event link is
            ' made.
            If Executar(sql, True, True, 0) = False Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' This links the originating eventosEsocial row to the layout id and event 1000. With
            ' the default empty vPkey, the WHERE matches pkey = ''.
            sql = "Update eventosEsocial SET id_arquivo_esocial = '" & vCodigoLayout & "', evento_arquivo_esocial = '1000' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "

            If Executar(sql, True, True, 0) = False Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' The 500 marker, or an empty result from the batch query, counts as failure.
            ' Otherwise the 201 marker reports success and the method returns True.
            If vCodigoRetorno = "500" Or retorno = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            ElseIf vCodigoRetorno <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
                Return True
            End If

        Catch ex As Exception
            ' Any unexpected error, such as a failed flag conversion, closes file number 1 if it
            ' is open and shows the exception text before returning False.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
