Imports System.IO
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the event was sent, a lot was queried, and both database writes
    ''' succeeded. vTipoDeEvento 2 produces a rectification and then requires vRecibo. vPkey selects
    ''' the eventosEsocial row that is linked to the generated file.
    ''' </summary>
    Public Function GerarS2220(ByVal vIdColaborador As Integer, ByVal vIdMonitoramento As Integer, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            ' Sets the form-level NomeArquivo as "S2220_" + year + month + day + hour + minute +
            ' second, each part after the year padded to two digits. For example, month 3 becomes
            ' "03". The name has one-second resolution, and the return name differs from it only
            ' by the "_retorno.xml" suffix.
            NomeArquivo = "S2220_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".xml"
            Dim zNomeDoArquivo As String = String.Empty

            ' zTipoInscricao stays "1" and is written as tpInsc_10. The initial
            ' zVersaoDoProcessador value is replaced by the settings query further down.
            Dim zTipoInscricao As String = "1"
            Dim zNrInscricao As String = String.Empty
            Dim zZeros As String = String.Empty
            Dim zAmbiente As String = "1"
            Dim zVersaoDoEvento As String = "1"
            Dim zVersaoDoProcessador As String = "Folha.Net v" & Application.ProductVersion
            Dim zSql As String = String.Empty
            Dim zRs As New ADODB.Recordset
            ' Comma-separated legal nature codes. The lookup below decides from this list whether
            ' the inscription number is shortened to the CNPJ root.
            Dim ListaNaturezasJuridicas As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"

            Dim zNatJuridica As String = String.Empty
            Dim zIdPeriodo As String = "1"


            'Dados do colaborador
            Dim zNrCpfTrab As String = String.Empty
            Dim zNisTrab As String = String.Empty
            Dim zMatricula As String = String.Empty
            Dim zTpExameOcup As String = String.Empty
            Dim zDtAso As String = String.Empty
            Dim zResAso As String = String.Empty
            Dim zDtExm As String = String.Empty
            Dim zProcRealizado As String = String.Empty
            Dim zObsProc As String = String.Empty
            Dim zOrdExame As String = String.Empty
            Dim zIndResult As String = String.Empty
            Dim zNmMed As String = String.Empty
            Dim zNrCRM As String = String.Empty
            Dim zUfCRM As String = String.Empty

            Dim zIdArquivoEsocial As Long = 0
            Dim zRetorno As String = String.Empty
            Dim zErro As String = String.Empty
            Dim zRetornoEnvioEventos As String = String.Empty
            Dim zDiretorioS2220EventosGerados As String = String.Empty
            Dim zRaizCNPJ As String = String.Empty
            Dim zIdArquivoRetorno As String = String.Empty
            Dim zIdArquivo As String = String.Empty
            Dim zLinha As String = String.Empty
            Dim zCodigoDaAmbiente As String = String.Empty
            Dim zIdLote As String = String.Empty
            Dim zDataAgora As DateTime

            'Evento de retificação exige o recibo
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    Return False
                End If
            End If

            'Dados da empresa
            zSql = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            If classMySQL.Consultar(zSql, zRs, True, True) Then
                If Not zRs.EOF Then
                    ' Dashes are removed so the stored nature code can be compared with the list,
                    ' which has none.
                    zNatJuridica = Replace(zRs.Fields("nat_juridica").Value, "-", "")
                    ' The short form applies only when InStr reports the code at position 1 of the
                    ' list string. In that case zNrInscricao keeps the first 8 characters of the
                    ' CNPJ; otherwise it keeps the whole trimmed CNPJ.
                    If InStr(ListaNaturezasJuridicas, zNatJuridica) = 1 Then
                        zNrInscricao = Mid(zRs.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        zNrInscricao = zRs.Fields("cnpj").Value.ToString.Trim
                    End If
                    ' The full CNPJ is kept separately because nrInsc_11 is always written from
                    ' its first 8 characters, whichever branch above ran.
                    zRaizCNPJ = zRs.Fields("cnpj").Value.ToString.Trim
                End If
            End If
            ' The recordset is reused for every query below, so it is closed after each use before
            ' Consultar fills it again.
            If Not zRs Is Nothing Then zRs.Close()
            ' An empty zNrInscricao covers both a failed query and an Empresa table with no rows.
            If zNrInscricao = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            'Dados do colaborador e do monitoramento da saúde
            zSql = "Select c.cpf As cpfTrab, c.pis_pasep As nisTrab, c.id As matricula, ms.tpExameOcup, ms.dtAso, ms.resAso, "
            zSql = zSql & "ms.dtExame As dtExm, ms.procRealizado, ms.obsProc, ms.ordExame, ms.indResult, ms.nmMed, ms.nrCRM, "
            zSql = zSql & "ms.ufCRM "
            zSql = zSql & "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
            zSql = zSql & "Inner Join " & classPrincipal.mySqlDataBase & ".`monitoramento_saude` ms "
            zSql = zSql & "ON c.id = ms.id_colaborador "
            ' The join only returns a row when the exam belongs to this employee. A mismatched
            ' pair leaves every field empty and is stopped by the CPF check below.
            zSql = zSql & "Where c.id = " & vIdColaborador & " "
            zSql = zSql & "And ms.id = " & vIdMonitoramento & " "
            If classMySQL.Consultar(zSql, zRs, True, True) Then
                If Not zRs.EOF Then
                    ' The CPF goes through DesFormatar and must then be exactly 11 characters
                    ' long. The recordset is closed before each early return.
                    zNrCpfTrab = DesFormatar(zRs.Fields("cpfTrab").Value.ToString.Trim)
                    If Not zNrCpfTrab.Trim.Length = 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                        zRs.Close()
                        Return False
                    End If
                    ' The PIS/PASEP value is only trimmed, not passed through DesFormatar, so any
                    ' punctuation stored with it makes the 11-character check fail.
                    zNisTrab = zRs.Fields("nisTrab").Value.ToString.Trim
                    If Not zNisTrab.Trim.Length = 11 Then
                        MsgBox("Pis-Pasep do colaborador em formato incorreto. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                        zRs.Close()
                        Return False
                    End If
                    zMatricula = zRs.Fields("matricula").Value.ToString.Trim
                    zTpExameOcup = zRs.Fields("tpExameOcup").Value.ToString.Trim
                    ' Only the first 10 characters of the date's string form are kept. CDate later
                    ' parses them for dtAso_17 and for the data_aso column.
                    zDtAso = Mid(zRs.Fields("dtAso").Value.ToString.Trim, 1, 10)
                    zResAso = zRs.Fields("resAso").Value.ToString.Trim
                    zDtExm = Mid(zRs.Fields("dtExm").Value.ToString.Trim, 1, 10)
                    zProcRealizado = zRs.Fields("procRealizado").Value.ToString.Trim
                    zObsProc = zRs.Fields("obsProc").Value.ToString.Trim
                    zOrdExame = zRs.Fields("ordExame").Value.ToString.Trim
                    zIndResult = zRs.Fields("indResult").Value.ToString.Trim
                    zNmMed = zRs.Fields("nmMed").Value.ToString.Trim
                    zNrCRM = zRs.Fields("nrCRM").Value.ToString.Trim
                    zUfCRM = zRs.Fields("ufCRM").Value.ToString.Trim
                End If
            End If
            If Not zRs Is Nothing Then zRs.Close()
            ' These checks run after the recordset is closed and stop on the first empty required
            ' value. zObsProc and zIndResult are not checked and may be written as empty values.
            If zNrCpfTrab = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zNisTrab = String.Empty Then
                MsgBox("Pis-Pasep do colaborador não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zTpExameOcup = String.Empty Then
                MsgBox("Tipo de exame do colaborador não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zDtAso = String.Empty Then
                MsgBox("Data do ASO não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zResAso = String.Empty Then
                MsgBox("Resultado do ASO não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zDtExm = String.Empty Then
                MsgBox("Data do exame não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zProcRealizado = String.Empty Then
                MsgBox("Código do diagnóstico não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zOrdExame = String.Empty Then
                MsgBox("Ordem do exame não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zNmMed = String.Empty Then
                MsgBox("Nome do médico emitente do ASO não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zNrCRM = String.Empty Then
                MsgBox("Número do CRM do médico emitente do ASO não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            If zUfCRM = String.Empty Then
                MsgBox("UF do CRM do médico emitente do ASO não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            'Identificador do evento
            zNomeDoArquivo = "ID1"
            If Len(zNrInscricao) = 8 Then
                zZeros = New String("0"c, 6)
                zNomeDoArquivo = zNomeDoArquivo & zNrInscricao & zZeros
            Else
                zNomeDoArquivo = zNomeDoArquivo & zNrInscricao
            End If
            zNomeDoArquivo = zNomeDoArquivo & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            zNomeDoArquivo = zNomeDoArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            zZeros = New String("0"c, 5)
            zNomeDoArquivo = zNomeDoArquivo & zZeros

            'Retorna o ID do arquivo eSocial
            zIdArquivoEsocial = VerificarUltimoArquivoEnviado(2220)
            If zIdArquivoEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            'Caminho arquivos
            zDataAgora = DateTime.Now
            If Not Directory.Exists(Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\") Then Directory.CreateDirectory(Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\")
            ' Removes any file of the same name left by an earlier run within the same second, so
            ' that the folder holds only this run's output.
            If File.Exists(Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\" & NomeArquivo)
            End If

            'Obter identificador da versão do processo de geração da leiaute.
            zSql = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(zSql, zRs, True, True) Then
                If Not zRs.EOF Then
                    ' Only the first two characters of ambiente are kept. They are converted with
                    ' CInt for tpAmb_6, so a non-numeric value ends in the outer Catch.
                    zCodigoDaAmbiente = Strings.Left(zRs.Fields("ambiente").Value.ToString.Trim, 2)
                    ' A NULL prefix becomes an empty string, which the branch below turns into
                    ' "1".
                    zVersaoDoProcessador = IIf(IsDBNull(zRs.Fields("prefixo").Value), "", zRs.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    zRs.Close()
                    Return False
                End If
            End If
            If Not zRs Is Nothing Then zRs.Close()
            ' CInt normalises the prefix to a plain integer string, so "007" becomes "7". A
            ' non-numeric prefix raises and ends in the outer Catch.
            If zVersaoDoProcessador <> String.Empty Then
                zVersaoDoProcessador = CInt(zVersaoDoProcessador)
            Else
                zVersaoDoProcessador = "1"
            End If

            ' File number 1 may still be open from an earlier failed run, so it is closed first
            ' and any error from closing is ignored.
            Try
                FileClose(1)
            Catch ex As Exception

            End Try

            ' OpenMode.Output creates or truncates the file. Every PrintLine below writes one line
            ' to file number 1.
            FileOpen(1, Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\" & NomeArquivo, OpenMode.Output)

            ' INCLUIRS2220 opens the event block that SALVARS2220 closes. All event fields must be
            ' written between these two markers.
            zLinha = "INCLUIRS2220"
            PrintLine(1, TAB(0), zLinha)

            'Indicador de retificação do evento
            If vTipoDeEvento = 2 Then
                zLinha = "indRetif_4=2"
                PrintLine(1, TAB(0), zLinha)
                zLinha = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), zLinha)
            Else
                zLinha = "indRetif_4=1"
                PrintLine(1, TAB(0), zLinha)
            End If

            'Identificação do ambiente
            zLinha = "tpAmb_6=" & CInt(zCodigoDaAmbiente)
            PrintLine(1, TAB(0), zLinha)

            'Identificação do processo de geração do leiaute
            zLinha = "procEmi_7=1"
            PrintLine(1, TAB(0), zLinha)

            'Identificação da versão
            zLinha = "verProc_8=" & CInt(zVersaoDoProcessador)
            PrintLine(1, TAB(0), zLinha)

            'Tipo de inscricao
            zLinha = "tpInsc_10=" & CInt(zTipoInscricao)
            PrintLine(1, TAB(0), zLinha)

            'Número de inscrição
            zLinha = "nrInsc_11=" & Strings.Left(zRaizCNPJ, 8)
            PrintLine(1, TAB(0), zLinha)

            'Número do cpf 
            zLinha = "cpfTrab_13=" & zNrCpfTrab
            PrintLine(1, TAB(0), zLinha)

            'O valor deve ser a matrícula vinculada ao evento. 
            zLinha = "matricula_15=" & zMatricula
            PrintLine(1, TAB(0), zLinha)

            ' The category is written with an empty value, as are the responsible-person fields
            ' further down.
            zLinha = "codCateg_49="
            PrintLine(1, TAB(0), zLinha)

            'Tipo de exame
            zLinha = "tpExameOcup_42=" & zTpExameOcup
            PrintLine(1, TAB(0), zLinha)

            'Data do ASO 
            zLinha = "dtAso_17=" & Format(CDate(zDtAso), "yyyy-MM-dd")
            PrintLine(1, TAB(0), zLinha)

            'Resultado do ASO 
            zLinha = "resAso_19=" & zResAso
            PrintLine(1, TAB(0), zLinha)

            'Nome do médico emitente do ASO 
            zLinha = "nmMed_38=" & zNmMed
            PrintLine(1, TAB(0), zLinha)

            'Número do CRM do médico emitente do ASO 
            zLinha = "nrCRM_40=" & zNrCRM
            PrintLine(1, TAB(0), zLinha)

            'UF do CRM do médico emitente do ASO 
            zLinha = "ufCRM_41=" & zUfCRM
            PrintLine(1, TAB(0), zLinha)

            'cpfResp_45
            zLinha = "cpfResp_45="
            PrintLine(1, TAB(0), zLinha)
            'nmResp_46
            zLinha = "nmResp_46="
            PrintLine(1, TAB(0), zLinha)
            'nrCRM_50
            zLinha = "nrCRM_50="
            PrintLine(1, TAB(0), zLinha)
            'ufCRM_51
            zLinha = "ufCRM_51="
            PrintLine(1, TAB(0), zLinha)
            ' INCLUIREXAME_60 and SALVAREXAME_60 bracket the exam group, which must sit inside the
            ' event block before SALVARS2220.
            zLinha = "INCLUIREXAME_60"
            PrintLine(1, TAB(0), zLinha)
            'Data do exame
            zLinha = "dtExm_21=" & Format(CDate(zDtExm), "yyyy-MM-dd")
            PrintLine(1, TAB(0), zLinha)

            'Procedimento diagnóstico realizado
            zLinha = "procRealizado_22=" & zProcRealizado.ToString.Trim.PadLeft(4, "0")
            PrintLine(1, TAB(0), zLinha)

            'Observação do procedimento
            zLinha = "obsProc_23=" & zObsProc
            PrintLine(1, TAB(0), zLinha)

            'Ordem de realização do exame
            zLinha = "ordExame_25=" & zOrdExame
            PrintLine(1, TAB(0), zLinha)

            'Indicador de resultado 
            zLinha = "indResult_28=" & zIndResult
            PrintLine(1, TAB(0), zLinha)
            zLinha = "SALVAREXAME_60"
            PrintLine(1, TAB(0), zLinha)
            zLinha = "SALVARS2220"
            PrintLine(1, TAB(0), zLinha)
            'Fecha arquivo
            Try
                ' The file must be closed so that its content is flushed to disk before the
                ' conversion helper reads it.
                FileClose(1)
            Catch ex As Exception

            End Try

            'Converte o arquivo txt2 para xml
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If
            ''''Gerar XML sem assinar para obter o envelope SOAP''''
            Try
                FileClose(1)
            Catch ex As Exception

            End Try
            ' Converts the text file at the Envio path into XML. The signing and sending steps
            ' below work on files in the same folder.
            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            ''''Assinar o arquivo XML com o envelope SOAP''''
            Try
                FileClose(1)
            Catch ex As Exception

            End Try
            ' Signing runs only after a successful conversion. A failure here returns False before
            ' anything is sent or saved.
            If Not tecnospeed_assinar_evento(Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            Try
                'Envio dos eventos
                zRetornoEnvioEventos = tecnospeed_enviar_lote_eventos(Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                ' "500" is the helper's failure value. Any other reply is read as "lot|message".
                ' For "123|ok", the lot is "123" and the message is "ok".
                If zRetornoEnvioEventos = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", vbCritical + vbOKOnly, "Folha.Net")
                    zRetorno = "500"
                    zErro = "Erro no serviço"
                    zIdArquivo = ""
                    zIdLote = ""
                Else
                    zRetorno = "201"
                    ' The message is everything after the first "|". If the reply has no "|",
                    ' InStr returns 0 and the whole reply becomes the message.
                    zErro = Trim(Mid(zRetornoEnvioEventos, InStr(zRetornoEnvioEventos, "|") + 1, Len(zRetornoEnvioEventos)))
                    zIdArquivo = ""
                    ' With no "|" in the reply, Mid receives a length of -1 and raises, so the
                    ' inner Catch records the attempt as "500" with an empty lot.
                    zIdLote = Trim(Mid(zRetornoEnvioEventos, 1, InStr(zRetornoEnvioEventos, "|") - 1))
                End If
            Catch ex As Exception
                ' Any exception from sending is recorded as code "500" instead of ending the
                ' method, so the attempt is still saved below.
                zRetorno = "500"
                zErro = "Erro no serviço"
                zIdArquivo = ""
                zIdLote = ""
            End Try
            ' The lot is queried only when one was returned. Its result replaces the send reply,
            ' and an empty result is treated as a failure after the database writes.
            If zIdLote <> String.Empty Then zRetornoEnvioEventos = tecnospeed_consultar_lote_eventos(zIdLote, "2220", 0)

            zDiretorioS2220EventosGerados = Diretorio & "\S2220\" & Format(zDataAgora, "ddMMyyyy") & "\" & zIdArquivoEsocial & "\" & "Envio" & "\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            'Incluir reg em arquivo_esocial_s_2220
            zSql = "Insert Into arquivo_esocial_s_2220 ("
            zSql = zSql & "matricula, "
            zSql = zSql & "id_monitoramento_saude, "
            zSql = zSql & "data_aso, "
            zSql = zSql & "usuario, "
            zSql = zSql & "data_geracao, "
            zSql = zSql & "diretorio_geracao, "
            zSql = zSql & "nome_arquivo, "
            zSql = zSql & "codigo_geracao, "
            zSql = zSql & "descricao_geracao, "
            zSql = zSql & "codigo_retorno, "
            zSql = zSql & "descricao_retorno, "
            zSql = zSql & "data_envio, "
            zSql = zSql & "data_retorno, "
            zSql = zSql & "protocolo_envio "
            zSql = zSql & ", id_lote "
            zSql = zSql & ") Values ( "
            zSql = zSql & "'" & vIdColaborador & "', "
            zSql = zSql & "'" & vIdMonitoramento & "', "
            zSql = zSql & "'" & Format(CDate(zDtAso), "yyyy-MM-dd") & "', "
            zSql = zSql & "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            zSql = zSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            zSql = zSql & "'" & Replace(zDiretorioS2220EventosGerados, "\", "\\") & "', "
            zSql = zSql & "'" & NomeArquivo & "', "
            zSql = zSql & "'" & zRetorno & "', "
            zSql = zSql & "'" & Replace(Replace(zErro, "\", "\\"), "'", "''") & "', "
            ' codigo_retorno, descricao_retorno, data_retorno and protocolo_envio are stored as
            ' NULL. Only data_envio receives the current moment.
            zSql = zSql & "NULL, "
            zSql = zSql & "NULL, "
            zSql = zSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            zSql = zSql & "NULL, "
            zSql = zSql & "NULL "
            zSql = zSql & ", " & "'" & Replace(Replace(zIdLote, "\", "\\"), "'", "''") & "' "
            zSql = zSql & ") "
            If Not classMySQL.Executar(zSql, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", vbCritical + vbOKOnly, "Folha.Net")
                ' Restores the default cursor before returning on a failed insert.
                Me.Cursor = Cursors.Default
                Return False
            End If

            'Update na tabela eventosEsocial
            zSql = "Update eventosEsocial SET id_arquivo_esocial = '" & zIdArquivoEsocial & "', evento_arquivo_esocial = '2220' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            If Not classMySQL.Executar(zSql, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", vbCritical + vbOKOnly, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' The failure checks run only after both database writes. A "500" code or an empty
            ' lot-query result reports failure even though the row was saved.
            If zRetorno = "500" Or zRetornoEnvioEventos = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            'Exibe msg caso o arquivo esteja inconsistente e não possa ser transmitido.
            If zRetorno <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", vbCritical + vbOKOnly, "Folha.Net")
                Return False
            End If

            ' Reached only when the send reply contained a lot id and the lot query returned a
            ' non-empty result.
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation + vbOKOnly, "Folha.Net")
            Return True

        Catch ex As Exception
            ' Parse failures from CInt or CDate end up here. If the exception came during writing,
            ' file 1 is closed here.
            Try : FileClose(1) : Catch : End Try
            ' Reports the exception text and returns False. Database rows written before the
            ' exception are kept.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
