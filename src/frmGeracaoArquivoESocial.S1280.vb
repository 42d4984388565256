' Builds, signs and sends the eSocial S-1280 event for one payroll period, then records the
' attempt in the database. GerarS1280 reads the employer's registration number and the eSocial
' settings. It writes a TX2 key=value file under Diretorio\S1280\ddMMyyyy\<event id>\Envio\, then
' hands that file to component helpers that convert it to XML, sign it as _as.XML, send it and
' query the batch. The form-level fields NomeArquivo, NomeArquivoRetorno and Diretorio are shared
' with those helpers, and VB file number 1 is used as the output channel.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports GemBox.Spreadsheet
Imports System.ServiceModel
Imports Modulos.classMySQL
Imports Modulos.classPrincipal

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form


#Region "S 1280"

    ''' <summary>
    ''' Returns True only when the event was sent and a batch reply came back; every failure shows a
    ''' message box and returns False. vindApuracao 0 means monthly and anything else means annual,
    ''' vperApur is YYYYMM, vPkey selects the eventosEsocial row to mark, and vTipoDeEvento 2 means
    ''' rectification of the event identified by vRecibo.
    ''' </summary>
    Public Function GerarS1280(ByVal vindApuracao As Integer, ByVal vperApur As String, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            ' The file name is "S1280_" plus a yyyyMMddHHmmss timestamp, so two runs within the
            ' same second produce the same name.
            NomeArquivo = "S1280_" & Year(Today()) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            ' The .TX2 extension is appended only after the return name is derived, so the return
            ' name is the timestamped base plus "_retorno.xml".
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".TX2"

            Dim strId As String = String.Empty
            Dim StrTpInsc As String = "1"
            Dim NrInsc As String = String.Empty
            Dim vCompl As String = String.Empty
            Dim vVersaoArquivo As String = "Folha.Net v" & Application.ProductVersion
            Dim SQL As String = String.Empty
            Dim rst As New ADODB.Recordset
            Dim vconsNotasPJ03 As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim vNatJuridica As String = String.Empty
            Dim VindRetificacao As String = "1"
            Dim strIndApuracao As String = String.Empty
            Dim strPerApur As String = String.Empty
            Dim vIdEventosEsocial As Long = 0
            Dim cod_retorno As String = String.Empty
            Dim desc_retorno As String = String.Empty
            Dim Retorno As String = String.Empty
            Dim strDiretorioGeracao As String = String.Empty
            Dim cnpj_formatado As String = String.Empty
            Dim ProtocoloRetorno As String = String.Empty
            Dim strConteudoLinha As String = String.Empty
            Dim ambiente As String = String.Empty
            Dim strLote As String = String.Empty
            Dim dtGeracao As DateTime

            ' A rectification must quote the receipt of the event it corrects, so it stops here
            ' before any file is created.
            If vTipoDeEvento = "2" Then
                VindRetificacao = "2"
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    Return False
                End If
            End If

            ' For a monthly period "YYYYMM" becomes "YYYY-MM" with indApuracao 1; for an annual
            ' one only "YYYY" is kept with indApuracao 2.
            If vindApuracao = 0 Then
                strPerApur = Mid(vperApur, 1, 4) & "-" & Mid(vperApur, 5, 2)
                strIndApuracao = 1
            Else
                strPerApur = Mid(vperApur, 1, 4)
                strIndApuracao = 2
            End If

            'Natureza jurídica
            SQL = "Select * From " & mySqlDataBase & ".`Empresa`"
            If Consultar(SQL, rst, True, True) Then
                If rst.EOF = False Then
                    vNatJuridica = Replace(rst.Fields("nat_juridica").Value, "-", "")
                    ' The code counts as listed when its digits appear anywhere inside the
                    ' comma-separated text, e.g. "101-5" becomes "1015" and matches. Listed
                    ' employers report only the first 8 characters of the CNPJ, the others the
                    ' full number.
                    If vNatJuridica <> String.Empty AndAlso InStr(vconsNotasPJ03, vNatJuridica) > 0 Then
                        NrInsc = Mid(rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        NrInsc = rst.Fields("cnpj").Value.ToString.Trim
                        cnpj_formatado = rst.Fields("cnpj_formatado").Value.ToString.Trim
                    End If
                End If
            End If

            If rst IsNot Nothing Then rst.Close()
            ' An empty NrInsc means the Empresa table gave no row or no usable CNPJ.
            If NrInsc = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            'ID
            strId = "ID1"
            ' An 8-character root is padded with six zeros so the ID has the same width as with a
            ' full CNPJ. "ID1" + 14 characters + yyyyMMddHHmmss + "00000" gives 36 characters.
            If Len(NrInsc) = 8 Then
                vCompl = New String("0", 6)
                strId = strId & NrInsc & vCompl
            Else
                strId = strId & NrInsc
            End If
            strId = strId & Year(Today()) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            strId = strId & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            vCompl = New String("0", 5)
            strId = strId & vCompl

            'Verifica id tabela eSocial
            vIdEventosEsocial = VerificarUltimoArquivoEnviado(1280)
            If vIdEventosEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            ' One timestamp is captured and reused for every folder path, so all steps resolve to
            ' the same ddMMyyyy directory.
            dtGeracao = Date.Now

            'cria pasta de geração
            If Not Directory.Exists(Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\")
            End If

            ' Removes a leftover file with the same name so that output mode starts from an empty
            ' file.
            If File.Exists(Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\" & NomeArquivo)
            End If

            SQL = "Select * From configuracoes_esocial "
            If Consultar(SQL, rst, True, True) Then
                If rst.EOF = False Then
                    ' Only the first two characters of the ambiente setting are kept; they are
                    ' later converted with CInt for tpAmb.
                    ambiente = Strings.Left(rst.Fields("ambiente").Value.ToString.Trim, 2)
                    vVersaoArquivo = IIf(IsDBNull(rst.Fields("prefixo").Value) = True, "", rst.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    rst.Close()
                    Return False
                End If
            End If
            If rst IsNot Nothing Then rst.Close()

            ' The prefixo setting replaces the initial product-version text and is reduced to an
            ' integer for verProc; with no prefix the value "1" is used.
            If vVersaoArquivo <> String.Empty Then
                vVersaoArquivo = CInt(vVersaoArquivo)
            Else
                vVersaoArquivo = "1"
            End If

            'Verifica se arquivo esta aberto
            Try
                ' Releases file number 1 in case an earlier run left it open; an error here only
                ' means it was already closed.
                FileClose(1)
            Catch ex As Exception

            End Try

            FileOpen(1, Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\" & NomeArquivo, OpenMode.Output)

            ' Each line is a TX2 instruction. INCLUIRS1280 opens the event record, the numbered
            ' keys fill its fields, and SALVARS1280 at the end closes it. Keys written with
            ' nothing after "=" are left blank.
            strConteudoLinha = "INCLUIRS1280"
            PrintLine(1, (TAB(0)), strConteudoLinha)
            ' A rectification writes indRetif 2 plus the receipt number; an original event writes
            ' indRetif 1 and no receipt line.
            If vTipoDeEvento = 2 Then
                strConteudoLinha = "indRetif_4=2"
                PrintLine(1, (TAB(0)), strConteudoLinha)

                strConteudoLinha = "nrRecibo_5=" & vRecibo
                PrintLine(1, (TAB(0)), strConteudoLinha)
            Else
                strConteudoLinha = "indRetif_4=1"
                PrintLine(1, (TAB(0)), strConteudoLinha)
            End If

            strConteudoLinha = "indApuracao_6=" & CInt(strIndApuracao)
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "perApur_7=" & strPerApur
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "indGuia_22="
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "tpAmb_8=" & CInt(ambiente)
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "procEmi_9=1"
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "verProc_10=" & CInt(vVersaoArquivo)
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "tpInsc_12=" & CInt(StrTpInsc)
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "nrInsc_13=" & NrInsc
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "indSubstPatr_15="
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "percRedContrib_16="
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "fatorMes_20="
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "fator13_21="
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "percTransf_24="
            PrintLine(1, (TAB(0)), strConteudoLinha)

            ' This INCLUIR/SALVAR pair opens and closes a nested group inside the S1280 record,
            ' holding only an empty codLotacao.
            strConteudoLinha = "INCLUIRINFOSUBSTPATROPPORT_50"
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "codLotacao_23="
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "SALVARINFOSUBSTPATROPPORT_50"
            PrintLine(1, (TAB(0)), strConteudoLinha)

            strConteudoLinha = "SALVARS1280"
            PrintLine(1, (TAB(0)), strConteudoLinha)

            ' The file must be closed before the conversion step reads it.
            FileClose(1)

            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            ' Conversion writes the same name with .XML, and signing reads that file and produces
            ' the _as.XML file that is sent next.
            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            If Not tecnospeed_assinar_evento(Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            End If

            Try
                ' A reply of "500" signals a communication failure. Any other reply is read as
                ' "batch|description", e.g. "L77|Received" gives strLote "L77" and desc_retorno
                ' "Received". Both a 500 and an exception set the same failure values, so the
                ' record below is still written.
                Retorno = tecnospeed_enviar_lote_eventos(Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                If Retorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                    cod_retorno = "500"
                    desc_retorno = "Erro no serviço"
                    ProtocoloRetorno = ""
                    strLote = ""
                Else
                    cod_retorno = "201"
                    desc_retorno = Trim(Mid(Retorno, InStr(Retorno, "|") + 1, Len(Retorno)))
                    ProtocoloRetorno = ""
                    strLote = Trim(Mid(Retorno, 1, InStr(Retorno, "|") - 1))
                End If
            Catch ex As Exception
                cod_retorno = "500"
                desc_retorno = "Erro no serviço"
                ProtocoloRetorno = ""
                strLote = ""
            End Try

            ' The batch is queried only when sending yielded a batch number. Its result replaces
            ' Retorno, and an empty result is treated as failure further down.
            If Not strLote = String.Empty Then
                Retorno = tecnospeed_consultar_lote_eventos(strLote, "1280", 0)
            End If

            'grava lote/evento gerado
            strDiretorioGeracao = Diretorio & "\S1280\" & Format(dtGeracao, "ddMMyyyy") & "\" & vIdEventosEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            ' The row is inserted whether sending succeeded or failed, so every attempt leaves a
            ' record. Values map by position: the send code and text go to codigo_geracao and
            ' descricao_geracao, data_envio gets the current time, and codigo_retorno,
            ' descricao_retorno, data_retorno and protocolo_envio stay NULL.
            SQL = "Insert Into arquivo_esocial_s_1280 ("
            SQL += "retificacao, "
            SQL += "apuracao, "
            SQL += "competencia, "
            SQL += "usuario, "
            SQL += "data_geracao, "
            SQL += "diretorio_geracao, "
            SQL += "nome_arquivo, "
            SQL += "codigo_geracao, "
            SQL += "descricao_geracao, "
            SQL += "codigo_retorno, "
            SQL += "descricao_retorno, "
            SQL += "data_envio, "
            SQL += "data_retorno, "
            SQL += "protocolo_envio, "
            SQL += "id_lote "
            SQL += ") Values ( "
            SQL += "'" & VindRetificacao & "', "
            SQL += "'" & strIndApuracao & "', "
            SQL += "'" & strPerApur & "', "
            ' Backslashes are doubled and single quotes doubled so the text can sit inside a
            ' quoted SQL literal.
            SQL += "'" & Replace(Replace(usuario.login, "\", "\\"), "'", "''") & "', "
            SQL += "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            SQL += "'" & EscaparSql(strDiretorioGeracao) & "', "
            SQL += "'" & NomeArquivo & "', "
            SQL += "'" & cod_retorno & "', "
            SQL += "'" & Replace(Replace(desc_retorno, "\", "\\"), "'", "''") & "', "
            SQL += "NULL, "
            SQL += "NULL, "
            SQL += "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            SQL += "NULL, "
            SQL += "NULL, "
            SQL += "'" & Replace(Replace(strLote, "\", "\\"), "'", "''") & "' "
            SQL += ") "
            If Not Executar(SQL, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            'Atualiza registro como eSocial gerado
            SQL = "Update eventosEsocial SET id_arquivo_esocial = '" & vIdEventosEsocial & "', evento_arquivo_esocial = '1280' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            If Not Executar(SQL, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' The outcome is judged only after both database writes. A 500 code or an empty batch
            ' reply is reported as a generation error.
            If cod_retorno = "500" Or Retorno = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            ElseIf cod_retorno <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folha.Net")
                Return False
            Else
                MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Folha.Net")
            End If

            Return True
        Catch ex As Exception
            Try
                FileClose(1)
            Catch
            End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

End Class
