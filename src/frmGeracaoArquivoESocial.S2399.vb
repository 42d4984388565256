' Builds, signs and transmits one eSocial S-2399 event (end of a non-employment link) for one
' collaborator, then records the attempt in the database. GerarS2399 reads the company and checks
' the collaborator's category. It then reads the termination data and sets form-level state such
' as NomeArquivo before any file is written. It writes a key=value TX2 text file through VB file
' number 1, then runs the component helpers in a fixed chain: configure, convert to XML, sign,
' send and query the batch. Whatever the send outcome, it inserts a row into
' arquivo_esocial_s_2399 and updates eventosEsocial before choosing its Boolean result, and every
' failure ends in a message box and False rather than an exception.
Imports System.IO
Imports ADODB
Imports System.Data.OleDb
Imports System.Xml
Imports System.Data.SqlClient
Imports GemBox
Imports GemBox.Spreadsheet
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vTipoDeEvento 1 sends an original event and 2 a rectification that must carry vRecibo; vPkey
    ''' selects the eventosEsocial row linked at the end. Returns True only when the send returned
    ''' something other than "500" without throwing, the last reply text is not empty and both
    ''' database writes succeeded.
    ''' </summary>
    Public Function GerarS2399(vIdColaborador As Integer, Optional vPkey As String = "", Optional vRecibo As String = "", Optional vTipoDeEvento As Integer = 1) As Boolean

        Try
            ' NomeArquivo is form-level state, not a local, and becomes S2399_ plus yyyyMMddHHmmss
            ' from the local clock, each part padded to two digits (a month of 3 gives "03"); two
            ' runs in the same second produce the same name, and the older file is deleted before
            ' writing.
            NomeArquivo = "S2399_" & Today.Year & Today.Month.ToString().PadLeft(2, "0") & Today.Day.ToString().PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString().PadLeft(2, "0") & TimeOfDay.Minute.ToString().PadLeft(2, "0") & TimeOfDay.Second.ToString().PadLeft(2, "0")

            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"

            ' The .TX2 extension is later swapped for .XML and _as.XML to find the converted and
            ' signed files, so the three names differ only in that suffix.
            NomeArquivo = NomeArquivo & ".TX2"

            Dim vCabIdentificadorDoRegistro As String = String.Empty
            Dim vCabTipoInscricao As String = "1"
            Dim vCabNumeroInscricao As String = String.Empty
            Dim vCabNumeroRadicalDaInscricao As String = String.Empty
            Dim vCabCodigoDaEntidadePublica As String = "1"
            Dim vCabTipoAmbiente As String = "1"
            ' Overwritten by the prefixo column when configuracoes_esocial returns a row; whatever
            ' remains must be convertible by CInt before verProc_8 is written.
            Dim vVersaoDoSoftware As String = Application.ProductVersion
            Dim vSql As String = String.Empty

            Dim vRs As New ADODB.Recordset
            ' For these legal natures the employer is reported by the 8-digit CNPJ root instead of
            ' the full CNPJ. The test looks for a whole entry of this comma list.
            Dim vNaturezasJuridicasDeOrgaoPublico As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim vCabNaturezaJuridica As String = String.Empty
            Dim vCabTipoDeEntidade As String = "1"

            Dim vOCColaboradorRegistro As Integer = 0

            Dim vCpfColaborador As String = String.Empty
            Dim vMatriculaColaborador As String = String.Empty
            Dim vCodigoDeIdentificacaoDoLeiaute As String = "723"
            Dim vDataDemissao As String = String.Empty
            Dim vIdeDmDev As String = String.Empty
            Dim vCodigoDaLotacaoTributaria As String = String.Empty
            Dim vCodRubr As String = String.Empty
            Dim vCodigoIdentificadorDaFicha As String = "1"
            Dim vVrRubr As String = String.Empty
            Dim vNisTrab As String = String.Empty
            Dim vCnpjEmpresa As String = String.Empty
            Dim vSpan As Int64 = 0

            Dim vCodigoArquivo As String = String.Empty
            Dim vDescricaoDeRetorno As String = String.Empty
            Dim vReturnEnvio As String = String.Empty
            Dim vDiretorioGeracao As String = String.Empty
            Dim vIdTabOC As String = String.Empty
            Dim vNomeDoArquivoRetorno As String = String.Empty
            Dim vStatusDoArquivo As String = String.Empty
            Dim vXmlOutput As String = String.Empty
            Dim vAmbiente As String = String.Empty
            Dim vProtocoloDoArquivo As String = String.Empty

            Dim vData As Date

            ' A rectification without a receipt number is refused before any database work; the
            ' Integer parameter is compared with "2" through VB's implicit conversion.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            '############################################################################################################################################
            ' INÍCIO - OBTER DADOS DA EMPRESA
            '############################################################################################################################################
            vSql = "Select * From " & mySqlDataBase & ".`Empresa`"
            ' Only the first Empresa row is read; if the query fails or returns nothing, the
            ' fields stay empty and the validations below stop the run.
            If Consultar(vSql, vRs, True, True) Then
                If Not vRs.EOF Then

                    ' Hyphens are dropped so a stored code such as "104-0" compares as "1040"
                    ' against the list.
                    vCabNaturezaJuridica = Replace(vRs.Fields("nat_juridica").Value, "-", "")

                    If InStr("," & vNaturezasJuridicasDeOrgaoPublico & ",", "," & vCabNaturezaJuridica & ",") > 0 Then
                        ' For a 14-digit value such as "12345678000199", Mid keeps "12345678", the
                        ' root printed later as nrInsc_11.
                        vCabNumeroInscricao = Mid(vRs.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        vCabNumeroInscricao = vRs.Fields("cnpj").Value.ToString.Trim
                    End If

                    ' Empresa.id serves as the tax-allocation code; in this method only its
                    ' presence is checked.
                    vCodigoDaLotacaoTributaria = vRs.Fields("id").Value.ToString.Trim

                    ' The full CNPJ is kept separately because vCabNumeroInscricao may hold only
                    ' the root.
                    vCnpjEmpresa = vRs.Fields("cnpj").Value.ToString.Trim

                End If

            End If

            ' vRs is reused by every query that follows, so it is closed after each read before
            ' the next Consultar call.
            If vRs IsNot Nothing Then
                Call vRs.Close()
            End If

            '############################################################################################################################################
            ' TÉRMINO - OBTER DADOS DA EMPRESA
            '############################################################################################################################################

            '############################################################################################################################################
            ' INÍCIO - VALIDAR DADOS DA EMPRESA
            '############################################################################################################################################

            If vCabNumeroInscricao = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' A NULL id converts to an empty string through ToString and stops the run here.
            If vCodigoDaLotacaoTributaria = String.Empty Then
                MsgBox("Código de lotação não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' vCnpjEmpresa comes from the same column as vCabNumeroInscricao, so it is empty only
            ' when that one is.
            If vCnpjEmpresa = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            '############################################################################################################################################
            ' INÍCIO - VERIFICAR SE O COLABORADOR É (TSV)
            '############################################################################################################################################
            vSql = "Select * From " & mySqlDataBase & ".`colaborador`"
            ' A row comes back only when the category is not 1; a NULL category counts as 0 and
            ' passes, so only category 1 is treated as an employment link.
            vSql = vSql & "Where id = " & vIdColaborador & " "
            vSql = vSql & "And IfNull(id_categoria,0) <> 1 "
            If Consultar(vSql, vRs, True, True) Then
                If Not vRs.EOF Then

                    vOCColaboradorRegistro = 1

                End If

            End If

            If vRs IsNot Nothing Then
                Call vRs.Close()
            End If

            ' A zero flag covers three cases alike: the id does not exist, the category is 1, or
            ' the query failed.
            If vOCColaboradorRegistro = 0 Then
                MsgBox("Colaborador tem vínculo empregatício. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            '############################################################################################################################################
            ' TÉRMINO - VERIFICAR SE O COLABORADOR É (TSV)
            '############################################################################################################################################

            '############################################################################################################################################
            ' INÍCIO - DADOS ESPECÍFICOS DA OC DE COLABORADOR
            '############################################################################################################################################
            vSql = "Select c.cpf As cpfTrab, c.id As matricula, r.data_demissao As dtTerm, r.id_colaborador As ideDmDev, "
            vSql = vSql & "rd.id_evento As codRubr, rd.id_colaborador As ideTabRubr, rd.valor As vrRubr, c.pis_pasep As nisTrab "
            vSql = vSql & "From " & mySqlDataBase & ".`colaborador` c "
            vSql = vSql & "Inner Join " & mySqlDataBase & ".`rescisao` r ON c.id = r.id_colaborador "
            vSql = vSql & "Inner Join " & mySqlDataBase & ".`rescisao_det` rd ON r.id_colaborador = rd.id_colaborador "
            vSql = vSql & "Where c.id = " & vIdColaborador & " "
            If Consultar(vSql, vRs, True, True) Then
                If Not vRs.EOF Then

                    vCpfColaborador = DesFormatar(vRs.Fields("cpfTrab").Value.ToString.Trim)

                    ' After DesFormatar the CPF must be exactly 11 characters long.
                    If vCpfColaborador.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                        ' The recordset is closed here because this early return skips the common
                        ' close below.
                        vRs.Close()
                        Return False
                    End If

                    vMatriculaColaborador = vRs.Fields("matricula").Value.ToString.Trim
                    ' The date's string form is cut to ten characters and read as dd/MM/yyyy, then
                    ' reordered to yyyy-MM-dd; this relies on the current culture printing the day
                    ' first, and a NULL date gives an empty string that fails the check below.
                    vDataDemissao = Mid(vRs.Fields("dtTerm").Value.ToString.Trim, 1, 10)
                    If vDataDemissao <> String.Empty Then vDataDemissao = Mid(vDataDemissao, 7, 4) & "-" & Mid(vDataDemissao, 4, 2) & "-" & Mid(vDataDemissao, 1, 2)
                    vIdeDmDev = vRs.Fields("ideDmDev").Value.ToString.Trim
                    vCodRubr = vRs.Fields("codRubr").Value.ToString.Trim
                    vVrRubr = vRs.Fields("vrRubr").Value.ToString.Trim
                    vNisTrab = vRs.Fields("nisTrab").Value.ToString.Trim

                End If

            End If

            If vRs IsNot Nothing Then
                Call vRs.Close()
            End If

            '############################################################################################################################################
            ' TÉRMINO - DADOS ESPECÍFICOS DA OC DE COLABORADOR
            '############################################################################################################################################

            '############################################################################################################################################
            ' INÍCIO - VALIDAR DADOS ESPECÍFICOS DA OC DE COLABORADOR
            '############################################################################################################################################

            If vCpfColaborador = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Like the CPF, each remaining field of the joined row must be non-empty, and the
            ' first missing one aborts with its own message.
            If vMatriculaColaborador = String.Empty Then
                MsgBox("Matrícula do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vDataDemissao = String.Empty Then
                MsgBox("Data de término de contrato do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vIdeDmDev = String.Empty Then
                MsgBox("Id de término de contrato não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vCodRubr = String.Empty Then
                MsgBox("Código da rubrica não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vVrRubr = String.Empty Then
                MsgBox("Valor da rubrica não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vNisTrab = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            '############################################################################################################################################
            ' INÍCIO - MONTAR IDENTIFICADOR DO REGISTRO
            '############################################################################################################################################
            vCabIdentificadorDoRegistro = "ID1"

            ' The identifier is "ID1", then 14 characters of inscription (an 8-digit root padded
            ' with six zeros, or the full CNPJ), then yyyyMMddHHmmss and five zeros: 3 + 14 + 14 +
            ' 5 = 36 characters.
            If Len(vCabNumeroInscricao) = 8 Then
                vCabNumeroRadicalDaInscricao = New String("0", 6)
                vCabIdentificadorDoRegistro = vCabIdentificadorDoRegistro & vCabNumeroInscricao & vCabNumeroRadicalDaInscricao
            Else
                vCabIdentificadorDoRegistro = vCabIdentificadorDoRegistro & vCabNumeroInscricao
            End If

            vCabIdentificadorDoRegistro = vCabIdentificadorDoRegistro & Today.Year & Today.Month.ToString().PadLeft(2, "0") & Today.Day.ToString().PadLeft(2, "0")
            vCabIdentificadorDoRegistro = vCabIdentificadorDoRegistro & TimeOfDay.Hour.ToString().PadLeft(2, "0") & TimeOfDay.Minute.ToString().PadLeft(2, "0") & TimeOfDay.Second.ToString().PadLeft(2, "0")
            vCabNumeroRadicalDaInscricao = New String("0", 5)
            vCabIdentificadorDoRegistro = vCabIdentificadorDoRegistro & vCabNumeroRadicalDaInscricao

            '############################################################################################################################################
            ' TÉRMINO - MONTAR IDENTIFICADOR DO REGISTRO
            '############################################################################################################################################

            '############################################################################################################################################
            ' INÍCIO - OBTER ID DA OC
            '############################################################################################################################################
            vSpan = VerificarUltimoArquivoEnviado(2399)
            If vSpan = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            '############################################################################################################################################
            ' INÍCIO - VERIFICAR DIRETORIO DE GERAÇÃO DO ARQUIVO
            '############################################################################################################################################
            vData = DateTime.Now

            ' Every file of the run lives under Diretorio\S2399\ddMMyyyy\<span>\Envio\; vData is
            ' captured once so all paths built from it match, and CreateDirectory also creates
            ' missing parent folders.
            If Not System.IO.Directory.Exists(Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\")
            End If

            ' Removes a file left by an earlier run with the same timestamped name so the output
            ' starts empty.
            If System.IO.File.Exists(Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\" & NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\" & NomeArquivo)
            End If
            '############################################################################################################################################
            ' TÉRMINO - VERIICAR DIRETORIO DE GERAÇÃO DO ARQUIVO
            '############################################################################################################################################

            '############################################################################################################################################
            ' INÍCIO - OBTER VERSÃO DO SOFTWARE 
            '############################################################################################################################################
            vSql = "Select * From configuracoes_esocial "
            ' If the query itself fails no message appears; vAmbiente stays empty and CInt on it
            ' throws when tpAmb_6 is written, ending in the outer Catch.
            If Consultar(vSql, vRs, True, True) Then
                If Not vRs.EOF Then

                    ' Only the first two characters of ambiente are kept for CInt, so a value
                    ' starting with "02" prints tpAmb_6=2.
                    vAmbiente = Strings.Left(vRs.Fields("ambiente").Value.ToString.Trim, 2)
                    ' A DBNull prefix maps to an empty string, which the step below turns into
                    ' "1".
                    vVersaoDoSoftware = IIf(IsDBNull(vRs.Fields("prefixo").Value), "", vRs.Fields("prefixo").Value)

                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                    vRs.Close()
                    Return False
                End If

            End If

            If vRs IsNot Nothing Then
                Call vRs.Close()
            End If

            If vVersaoDoSoftware <> String.Empty Then
                ' CInt normalises a numeric prefix such as "007" to 7, stored back as the string
                ' "7"; non-numeric text throws and ends in the outer Catch.
                vVersaoDoSoftware = CInt(vVersaoDoSoftware)
            Else
                vVersaoDoSoftware = "1"
            End If

            '############################################################################################################################################
            ' TÉRMINO - OBTER VERSÃO DO SOFTWARE 
            '############################################################################################################################################

            Try
                ' File number 1 may still be open from an earlier failed run; closing it first
                ' lets FileOpen reuse the number, and the error from closing an unopened number is
                ' ignored.
                FileClose(1)
            Catch ex As Exception
            End Try

            '############################################################################################################################################
            ' INÍCIO - GERAR S-2399
            '############################################################################################################################################
            FileOpen(1, Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\" & NomeArquivo, OpenMode.Output)

            ' ############################################################################################################################################
            ' INÍCIO - MONTAR REGISTRO DE INCLUSÃO 
            ' ############################################################################################################################################

            vXmlOutput = "INCLUIRS2399"
            ' The TX2 record opens with INCLUIRS2399 and closes with SALVARS2399, with one
            ' field_number=value line between them; fields with nothing after "=" are written with
            ' an empty value.
            PrintLine(1, TAB(0), vXmlOutput)

            ' Rectifications write indRetif 2 plus the receipt checked at the start; any other
            ' event type writes indRetif 1 and no receipt.
            If vTipoDeEvento = 2 Then

                vXmlOutput = "indRetif_4=2"
                PrintLine(1, TAB(0), vXmlOutput)

                vXmlOutput = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), vXmlOutput)

            Else

                vXmlOutput = "indRetif_4=1"
                PrintLine(1, TAB(0), vXmlOutput)

            End If

            vXmlOutput = "indGuia_65="
            PrintLine(1, TAB(0), vXmlOutput)

            ' tpAmb comes from the configured environment, procEmi is fixed at 1 and verProc is
            ' the version computed above.
            vXmlOutput = "tpAmb_6=" & CInt(vAmbiente)
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "procEmi_7=1"
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "verProc_8=" & CInt(vVersaoDoSoftware)
            PrintLine(1, TAB(0), vXmlOutput)

            ' tpInsc is always 1, the fixed inscription type set at the top.
            vXmlOutput = "tpInsc_10=" & CInt(vCabTipoInscricao)
            PrintLine(1, TAB(0), vXmlOutput)

            ' nrInsc is the 8-character root for the listed legal natures and the full CNPJ
            ' otherwise.
            vXmlOutput = "nrInsc_11=" & vCabNumeroInscricao
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "cpfTrab_13=" & vCpfColaborador
            PrintLine(1, TAB(0), vXmlOutput)

            ' matricula_66 carries colaborador.id, which the query reads under the alias
            ' matricula.
            vXmlOutput = "matricula_66=" & vMatriculaColaborador
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "codCateg_15="
            PrintLine(1, TAB(0), vXmlOutput)

            ' CDate parses the yyyy-MM-dd text built earlier and Format writes it back in the same
            ' layout.
            vXmlOutput = "dtTerm_17=" & Format(CDate(vDataDemissao), "yyyy-MM-dd")
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "mtvDesligTSV_18="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "pensAlim_62="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "percAliment_63="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "vrAlim_64="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "nrProcTrab_67="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "novoCPF_61="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "indMV_52="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "dtFimQuar_59="
            PrintLine(1, TAB(0), vXmlOutput)

            vXmlOutput = "SALVARS2399"
            PrintLine(1, TAB(0), vXmlOutput)

            ' The file is closed before conversion so its contents are flushed to disk for the
            ' helpers to read.
            FileClose(1)

            ' The chain converts X.TX2 to X.XML and signs X.XML; the send step then reads
            ' X_as.XML, so it depends on signing having written that name.
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If Not tecnospeed_assinar_evento(Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Transmissão do arquivo para o eSocial
            Try
                ' A reply other than "500" is read as protocol|description, so "123|Lote recebido"
                ' gives protocol "123" and description "Lote recebido". With no "|" InStr returns
                ' 0, Mid gets length -1 and throws, and the Catch below turns that into code 500.
                vReturnEnvio = tecnospeed_enviar_lote_eventos(Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 2)
                If vReturnEnvio = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                    vCodigoArquivo = "500"
                    vDescricaoDeRetorno = "Erro no serviço"
                    vStatusDoArquivo = ""
                    vProtocoloDoArquivo = ""
                Else
                    vCodigoArquivo = "201"
                    vDescricaoDeRetorno = Trim(Mid(vReturnEnvio, InStr(vReturnEnvio, "|") + 1, Len(vReturnEnvio)))
                    vStatusDoArquivo = ""
                    vProtocoloDoArquivo = Trim(Mid(vReturnEnvio, 1, InStr(vReturnEnvio, "|") - 1))
                End If
            Catch ex As Exception
                vCodigoArquivo = "500"
                vDescricaoDeRetorno = "Erro no serviço"
                vStatusDoArquivo = ""
                vProtocoloDoArquivo = ""
            End Try
            ' The batch is queried only when a protocol exists; its reply replaces vReturnEnvio,
            ' which the final check requires to be non-empty.
            If vProtocoloDoArquivo <> String.Empty Then
                vReturnEnvio = tecnospeed_consultar_lote_eventos(vProtocoloDoArquivo, "2399", 0)
            End If

            '############################################################################################################################################
            ' INÍCIO - INSERT TABELA SQL
            '############################################################################################################################################
            vDiretorioGeracao = Diretorio & "\S2399\" & Format(vData, "ddMMyyyy") & "\" & vSpan & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            ' The attempt is stored even when sending failed: the return columns stay NULL,
            ' data_envio is the current time, the collaborator id fills matricula, and the
            ' protocol goes to id_lote while protocolo_envio stays NULL.
            vSql = "Insert Into arquivo_esocial_s_2399 ("
            vSql = vSql & "matricula, "
            vSql = vSql & "data_termino, "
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
            vSql = vSql & "'" & Format(CDate(vDataDemissao), "yyyy-MM-dd") & "', "
            vSql = vSql & "'" & usuario.login & "', "
            vSql = vSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSql = vSql & "'" & EscaparSql(vDiretorioGeracao) & "', "
            vSql = vSql & "'" & NomeArquivo & "', "
            vSql = vSql & "'" & vCodigoArquivo & "', "
            ' Backslashes are doubled before quotes so the description fits inside a MySQL
            ' single-quoted literal; vPkey below gets the same treatment.
            vSql = vSql & "'" & Replace(Replace(vDescricaoDeRetorno, "\", "\\"), "'", "''") & "', "
            vSql = vSql & "NULL, "
            vSql = vSql & "NULL, "
            vSql = vSql & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            vSql = vSql & "NULL, "
            vSql = vSql & "NULL, "
            vSql = vSql & "'" & vProtocoloDoArquivo & "' "

            vSql = vSql & ") "

            ' A failed insert returns False before eventosEsocial is touched, even when the send
            ' succeeded.
            If Not Executar(vSql, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If


            '####################################################################################################
            'Atualizar tabela do eSocial
            '####################################################################################################
            vSql = "Update eventosEsocial SET "
            vSql = vSql & "id_arquivo_esocial = '" & vSpan & "', "
            vSql = vSql & "evento_arquivo_esocial = '2399' "

            vSql = vSql & "WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "

            If Not Executar(vSql, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If
            '####################################################################################################

            If vCodigoArquivo = "500" Or vReturnEnvio = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If vCodigoArquivo <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Reached only with code 201 and a non-empty reply, after both database writes.
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Folha.Net")

            Return True

        Catch ex As Exception
            ' Unexpected errors, such as bad CInt or CDate input or IO failures, end here. File
            ' number 1 is closed if it is still open.
            Try : FileClose(1) : Catch : End Try
            ' The caller sees only False; the exception text is shown to the user in an error box.
            MessageBox.Show(ex.Message(), "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


End Class
