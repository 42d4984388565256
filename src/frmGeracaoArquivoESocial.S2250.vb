' Builds, signs, sends and records an eSocial S-2250 event for one employee. It first reads the
' company CNPJ, then the employee's dismissal data from `colaborador` joined to `eventosEsocial`,
' then the environment and version prefix from `configuracoes_esocial`. Each required value is
' checked, and any gap shows a message and returns False. It writes a TX2 key=value file under a
' dated folder and passes that path through the component helpers in a fixed order: configure,
' convert to XML, sign, then send. Whatever the send outcome, it inserts a control row in
' `arquivo_esocial_s_2250` and links the `eventosEsocial` row to the folder id. It returns True
' only when the send produced a signup code and the follow-up query returned something.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports Modulos.classPrincipal
Imports Modulos.classConvert
Imports Modulos.classMySQL
Imports Modulos.classMensagens
Imports System.Data.DataTableExtensions
Imports System.Runtime.CompilerServices
Imports ADODB
Imports GemBox.Spreadsheet
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Apoio.UI
Imports System.Xml
Imports System.ServiceModel

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    Public Function GerarS2250(ByVal vIdColaborador As Integer,
                               Optional ByVal vPkey As String = "",
                               Optional ByVal vRecibo As String = "",
                               Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            ' `NomeArquivo` and `NomeArquivoRetorno` are form-level fields, so they are
            ' overwritten on every call. The name is "S2250_" plus yyyyMMddHHmmss built from the
            ' clock, with each part zero-padded to two digits.
            NomeArquivo = "S2250_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")

            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"

            NomeArquivo = NomeArquivo & ".TX2"

            Dim vCNPJ As String = String.Empty
            Dim vTpInsc As String = "1"
            Dim vNrInsc As String = String.Empty
            Dim vBase As String = String.Empty
            Dim vIdePerTipoArq As String = "1"
            Dim vIdePerTpProc As String = "1"
            Dim vIdePerVerProc As String = Application.ProductVersion
            Dim vSql As String = String.Empty
            Dim rs As New ADODB.Recordset

            ' Natureza jurídica codes compared against the company's value below. When it matches,
            ' only the 8-digit CNPJ root is kept.
            Dim naturezaJuridica As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim vNaturezaJuridica As String = String.Empty

            Dim vInfoDeslig_tpAmb As String = "1"
            Dim vInfoDeslig_cpfTrab As String = String.Empty
            Dim vInfoDeslig_dtAvPrv As String = String.Empty
            Dim vInfoDeslig_dtPrevDeslig As String = String.Empty
            Dim vInfoDeslig_tpAvPrevio As String = String.Empty
            Dim vInfoDeslig_nisTrab As String = String.Empty
            Dim vInfoDeslig_matricula As String = String.Empty

            Dim vTotalColaboradores As Long = Nothing

            Dim vRetorno_CodigoStatus As String = String.Empty
            Dim vRetorno_DescricaoStatus As String = String.Empty
            Dim vRetorno_NumeroLote As String = String.Empty
            Dim vRetorno_NumeroProtocoloEnvio As String = String.Empty
            Dim vRetorno_DescricaoRetorno As String = String.Empty
            Dim vSignupCode As String = String.Empty
            Dim vCnpjBase As String = String.Empty
            Dim vRet As String = String.Empty
            Dim vTipoPerApuracao As String = String.Empty


            ' A rectification (type 2) needs the receipt of the earlier event. Checking it here
            ' guarantees that `nrRecibo_5` is never written empty further down.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    Return False
                End If
            End If

            ' busca cnpj da empresa
            vSql = "Select * From " & mySqlDataBase & ".`Empresa`"

            If Consultar(vSql, rs) Then
                If Not rs.EOF Then
                    ' Hyphens are removed so the stored value can be compared against the plain
                    ' digit codes in the list.
                    vNaturezaJuridica = Replace(rs("nat_juridica").Value, "-", "")
                    If (InStr(naturezaJuridica, vNaturezaJuridica) = 1) Then
                        vCNPJ = Mid(rs("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vCNPJ = rs("cnpj").Value.ToString.Trim
                    End If

                    ' The 8-digit CNPJ root is always kept separately. It is what ends up in
                    ' `nrInsc_11`, whatever the natureza jurídica branch chose.
                    vCnpjBase = Strings.Left(rs("cnpj").Value.ToString.Trim, 8)

                End If
            End If
            ' The same Recordset object is reused for every query in this method, so it must be
            ' closed before the next `Consultar` call.
            If rs IsNot Nothing Then rs.Close()

            If vCNPJ = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' busca dados de demissão
            vSql = "Select c.cpf As cpfTrab, e.Observacao As dtAvPrv, e.Observacao As dtPrevDeslig, "
            vSql = vSql & "'1' As tpAvPrevio, c.pis_pasep As nisTrab, c.id As matricula "
            vSql = vSql & "From " & mySqlDataBase & ".`colaborador` c "
            vSql = vSql & "Inner Join " & mySqlDataBase & ".`eventosEsocial` e ON c.id = e.identificador "
            vSql = vSql & "Where c.id = " & vIdColaborador & " "
            vSql = vSql & "And e.evento_arquivo_esocial = '2250' "

            If Consultar(vSql, rs) Then
                If Not rs.EOF Then

                    vInfoDeslig_cpfTrab = DesFormatar(rs("cpfTrab").Value.ToString.Trim)
                    ' After formatting characters are stripped, the CPF must be exactly 11
                    ' characters. The recordset is closed here because this exit skips the close
                    ' further down.
                    If vInfoDeslig_cpfTrab.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", vbCritical, "Folha.Net")
                        rs.Close()
                        Return False
                    End If

                    vInfoDeslig_dtAvPrv = Mid(rs("dtAvPrv").Value.ToString.Trim, 1, 10)
                    ' Reorders a value shaped dd/MM/yyyy (the first 10 characters) into
                    ' yyyy-MM-dd. An empty source turns into "--", which the check below rejects.
                    vInfoDeslig_dtAvPrv = Mid(vInfoDeslig_dtAvPrv, 7, 4) & "-" & Mid(vInfoDeslig_dtAvPrv, 4, 2) & "-" & Mid(vInfoDeslig_dtAvPrv, 1, 2)

                    vInfoDeslig_dtPrevDeslig = Mid(rs("dtPrevDeslig").Value.ToString.Trim, 1, 10)
                    vInfoDeslig_dtPrevDeslig = Mid(vInfoDeslig_dtPrevDeslig, 7, 4) & "-" & Mid(vInfoDeslig_dtPrevDeslig, 4, 2) & "-" & Mid(vInfoDeslig_dtPrevDeslig, 1, 2)

                    vInfoDeslig_tpAvPrevio = rs("tpAvPrevio").Value.ToString.Trim
                    If vInfoDeslig_tpAvPrevio <> String.Empty Then
                        ' The query always supplies "1", which is mapped to 2. Any other non-empty
                        ' value would become 6.
                        If vInfoDeslig_tpAvPrevio = 1 Then
                            vInfoDeslig_tpAvPrevio = 2
                        Else
                            vInfoDeslig_tpAvPrevio = 6
                        End If
                    End If

                    vInfoDeslig_nisTrab = rs("nisTrab").Value.ToString.Trim
                    vInfoDeslig_matricula = rs("matricula").Value.ToString.Trim
                End If
            End If
            If rs IsNot Nothing Then rs.Close()

            If vInfoDeslig_cpfTrab = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' "--" is what the reordering produces from an empty date, so both forms mean the date
            ' was missing.
            If vInfoDeslig_dtAvPrv = String.Empty Or vInfoDeslig_dtAvPrv = "--" Then
                MsgBox("Data de demissão não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            If vInfoDeslig_tpAvPrevio = String.Empty Then
                MsgBox("Tipo de aviso prévio não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            If vInfoDeslig_nisTrab = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            If vInfoDeslig_matricula = String.Empty Then
                MsgBox("Matrícula do colaborador não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' CABEÇALHO ( ID1 ) 
            vBase = "ID1"

            ' An 8-character CNPJ (root only) is padded with six zeros to reach 14 digits. For
            ' example, "12345678" becomes "12345678000000".
            If Len(vCNPJ) = 8 Then
                vNrInsc = New String("0", 6)
                vBase = vBase & vCNPJ & vNrInsc
            Else
                vBase = vBase & vCNPJ
            End If

            vBase = vBase & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")

            vBase = vBase & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            vNrInsc = New String("0", 5)
            vBase = vBase & vNrInsc

            ' OBTENDO DADO DO ULTIMO LOTE ENVIADO
            vTotalColaboradores = VerificarUltimoArquivoEnviado("2250")

            ' The returned number is used as a folder segment and later stored as
            ' `id_arquivo_esocial`. Zero is treated as "not found" and stops generation.
            If vTotalColaboradores = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' GERANDO O ARQUIVO 
            Dim now As Date = DateTime.Now

            ' The files live under Diretorio\S2250\ddMMyyyy\<id>\Envio\. CreateDirectory also
            ' creates any missing parent folders.
            If Not System.IO.Directory.Exists(Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" & vTotalColaboradores & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" & vTotalColaboradores & "\Envio\")
            End If

            ' A leftover file with the same second-resolution name is deleted so that the
            ' Output-mode write starts clean.
            If System.IO.File.Exists(Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" & vTotalColaboradores & "\Envio\" & NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" & vTotalColaboradores & "\Envio\" & NomeArquivo)
            End If

            ' obtendo ambiente

            vSql = "Select * From configuracoes_esocial "

            If Consultar(vSql, rs) Then
                If Not rs.EOF Then
                    ' Only the first two characters of `ambiente` are kept. They are converted
                    ' with CInt when `tpAmb_6` is written.
                    vRet = Strings.Left(rs("ambiente").Value.ToString.Trim, 2)
                    ' When the configuration row exists, the `prefixo` column replaces the
                    ' application version as the process version. A DBNull value becomes empty,
                    ' and the code below then defaults it to "1".
                    vIdePerVerProc = IIf(IsDBNull(rs("prefixo").Value), "", rs("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    rs.Close()
                    Return False
                End If
            End If
            If rs IsNot Nothing Then rs.Close()

            If vIdePerVerProc <> String.Empty Then
                vIdePerVerProc = CInt(vIdePerVerProc)
            Else
                vIdePerVerProc = "1"
            End If

            ' FILE OPEN ( CRIANDO O ARQUIVO )
            Try
                ' Closes file number 1 in case an earlier call left it open, which would make
                ' FileOpen fail. An error here just means it was not open.
                FileClose(1)
            Catch ex As Exception
            End Try

            FileOpen(1, Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" & vTotalColaboradores & "\Envio\" & NomeArquivo, OpenMode.Output)

            '' CONTEUDO DO ARQUIVO 
            vBase = "INCLUIRS2250"
            ' The TX2 block opens with INCLUIRS2250 and closes with SALVARS2250. Each line in
            ' between is field_index=value, and the cancellation fields (21 to 25) are written
            ' empty.
            PrintLine(1, TAB(0), vBase)

            ' Type 2 marks a rectification and carries the earlier receipt. Any other type is
            ' written as an original event with no receipt line.
            If vTipoDeEvento = 2 Then
                vBase = "indRetif_4=2"
                PrintLine(1, TAB(0), vBase)
                vBase = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), vBase)
            Else
                vBase = "indRetif_4=1"
                PrintLine(1, TAB(0), vBase)
            End If

            vBase = "tpAmb_6=" & CInt(vRet)
            PrintLine(1, TAB(0), vBase)
            vBase = "procEmi_7=1"
            PrintLine(1, TAB(0), vBase)
            vBase = "verProc_8=" & CInt(vIdePerVerProc)
            PrintLine(1, TAB(0), vBase)
            vBase = "tpInsc_10=" & CInt(vTpInsc)
            PrintLine(1, TAB(0), vBase)
            vBase = "nrInsc_11=" & vCnpjBase
            PrintLine(1, TAB(0), vBase)
            vBase = "cpfTrab_13=" & vInfoDeslig_cpfTrab
            PrintLine(1, TAB(0), vBase)
            vBase = "nisTrab_14=" & vInfoDeslig_nisTrab
            PrintLine(1, TAB(0), vBase)
            vBase = "matricula_15=" & vInfoDeslig_matricula
            PrintLine(1, TAB(0), vBase)
            vBase = "dtAvPrv_18=" & vInfoDeslig_dtAvPrv
            PrintLine(1, TAB(0), vBase)
            vBase = "dtPrevDeslig_19=" & vInfoDeslig_dtPrevDeslig
            PrintLine(1, TAB(0), vBase)
            vBase = "tpAvPrevio_20=" & vInfoDeslig_tpAvPrevio
            PrintLine(1, TAB(0), vBase)
            vBase = "observacao_21="
            PrintLine(1, TAB(0), vBase)
            vBase = "dtCancAvPrv_23="
            PrintLine(1, TAB(0), vBase)
            vBase = "observacao_24="
            PrintLine(1, TAB(0), vBase)
            vBase = "mtvCancAvPrevio_25="
            PrintLine(1, TAB(0), vBase)

            vBase = "SALVARS2250"
            PrintLine(1, TAB(0), vBase)


            ' The file must be closed before the conversion reads it, or its content may not be
            ' fully written.
            FileClose(1)

            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            ' The conversion writes an .XML beside the .TX2. Signing reads that .XML and produces
            ' a file with the "_as.XML" suffix, which is the one sent, so these three steps must
            ' run in this order.
            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" & vTotalColaboradores & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            If Not tecnospeed_assinar_evento(Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" &
                                                    vTotalColaboradores & "\Envio\" &
                                                    Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", vbCritical, "Folha.Net")
                Return False
            End If

            Try
                ' The send returns either "500" on a communication failure or "code|description".
                ' For "X|Y", the signup code becomes "X" and the status description "Y". A reply
                ' with no "|" makes Mid receive a negative length, which throws, and the Catch
                ' below records it as status 500.
                vRetorno_NumeroProtocoloEnvio = tecnospeed_enviar_lote_eventos(Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" &
                                                    vTotalColaboradores & "\Envio\" &
                                                    Replace(NomeArquivo, ".TX2", "_as.XML"), "2")
                ' VALIDA O RETORNO               
                If vRetorno_NumeroProtocoloEnvio = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", vbCritical, "Folha.Net")
                    vRetorno_CodigoStatus = "500"
                    vRetorno_DescricaoStatus = "Erro no serviço"
                    vRetorno_NumeroLote = ""
                    vSignupCode = ""
                Else
                    vRetorno_CodigoStatus = "201"
                    vRetorno_DescricaoStatus = Trim(Mid(vRetorno_NumeroProtocoloEnvio, InStr(vRetorno_NumeroProtocoloEnvio, "|") + 1, Len(vRetorno_NumeroProtocoloEnvio)))
                    vRetorno_NumeroLote = ""
                    vSignupCode = Trim(Mid(vRetorno_NumeroProtocoloEnvio, 1, InStr(vRetorno_NumeroProtocoloEnvio, "|") - 1))
                End If

            Catch ex As Exception
                vRetorno_CodigoStatus = "500"
                vRetorno_DescricaoStatus = "Erro no serviço"
                vRetorno_NumeroLote = ""
                vSignupCode = ""
            End Try


            ' The batch is queried only when a signup code exists. The query result replaces the
            ' send reply and is later checked for emptiness.
            If Not vSignupCode = String.Empty Then
                vRetorno_NumeroProtocoloEnvio = tecnospeed_consultar_lote_eventos(vSignupCode, "2250", 0)
            End If

            ' inserindo registro na tabela de controle
            vRetorno_DescricaoRetorno = Diretorio & "\S2250\" & Format(now, "ddMMyyyy") & "\" & vTotalColaboradores & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            ' The control row is inserted for both the 201 and 500 outcomes, so failed attempts
            ' are also recorded. `codigo_retorno`, `descricao_retorno`, `data_retorno` and
            ' `protocolo_envio` stay NULL, and `id_lote` receives the signup code.
            vSql = "Insert Into arquivo_esocial_s_2250 ("

            vSql = vSql & "matricula, "
            vSql = vSql & "data_demissao, "
            vSql = vSql & "usuario, "
            vSql = vSql & "data_geracao, "
            vSql = vSql & "diretorio_geracao, "
            vSql = vSql & "nome_arquivo, "
            vSql = vSql & "codigo_geracao, "
            vSql = vSql & "descricao_geracao, "
            vSql = vSql & "codigo_retorno, "
            vSql = vSql & "descricao_retorno, "
            vSql = vSql & "data_envio, "
            vSql = vSql & "data_retorno, "
            vSql = vSql & "protocolo_envio, "
            vSql = vSql & "id_lote "
            vSql = vSql & ") Values ( "

            vSql = vSql & "'" & vIdColaborador & "', "
            ' The yyyy-MM-dd string is parsed back with CDate and reformatted, so the value is a
            ' proper date literal for the database.
            vSql = vSql & "'" & Format(CDate(vInfoDeslig_dtAvPrv), "yyyy-MM-dd") & "', "
            ' Backslashes are doubled and single quotes are doubled, so the text stays inside its
            ' quoted SQL literal.
            vSql = vSql & "'" & Replace(Replace(usuario.login, "\", "\\"), "'", "''") & "', "
            vSql = vSql & "'" & Format(System.DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSql = vSql & "'" & EscaparSql(vRetorno_DescricaoRetorno) & "', "
            vSql = vSql & "'" & NomeArquivo & "', "
            vSql = vSql & "'" & vRetorno_CodigoStatus & "', "
            vSql = vSql & "'" & Replace(Replace(vRetorno_DescricaoStatus, "\", "\\"), "'", "''") & "', "
            vSql = vSql & "NULL, "
            vSql = vSql & "NULL, "
            vSql = vSql & "'" & Format(System.DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSql = vSql & "NULL, "
            vSql = vSql & "NULL, "
            vSql = vSql & "'" & Replace(Replace(vSignupCode, "\", "\\"), "'", "''") & "' "

            vSql = vSql & ") "

            If Not Executar(vSql) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' Links the originating event row, found by `pkey`, to the folder id and marks it as
            ' 2250. This runs even when the send failed.
            vSql = "Update eventosEsocial SET id_arquivo_esocial = '" & vTotalColaboradores & "', evento_arquivo_esocial = '2250' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            If Not Executar(vSql) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", vbCritical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' These checks come after the database writes, so a failed send still leaves a control
            ' row and an updated event row. An empty query result counts as failure.
            If vRetorno_CodigoStatus = "500" Or vRetorno_NumeroProtocoloEnvio = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                Return False
            End If


            If Not vRetorno_CodigoStatus = "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", vbCritical, "Folha.Net")
                Return False
            End If

            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation, "Folha.Net")

            Return True

        Catch ex As Exception
            ' Any exception may occur while file 1 is still open, so it is closed here before the
            ' message is shown.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
End Class
