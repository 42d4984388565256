' Generates an eSocial S5002 event for one collaborator and records it. GerarS5002 reads the
' employer number from Empresa and the IRPF line from either the monthly payroll tables or the
' thirteenth-salary tables. It writes these as a key=value TX2 file in a dated folder, then calls
' the tecnospeed_* routines in a fixed order: configure, convert to XML, sign, send, and query.
' The attempt is stored in arquivo_esocial_s_5002 and linked from eventosEsocial. The method sets
' the shared NomeArquivo, builds every path from Diretorio, and uses VB file number 1.
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.IO
Imports Modulos


Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the file is sent, both database writes succeed and the send reports
    ''' code 201. Each failure shows a message box and returns False, and any exception is caught at
    ''' the end. vindApuracao 0 selects the monthly payroll tables; any other value selects the
    ''' thirteenth-salary tables.
    ''' </summary>
    Public Function GerarS5002(vIdColaborador As Integer, _
                                vperApur As String, _
                                vindApuracao As Integer, _
                                vReciboOrigem As String, _
                                vEventoOrigem As Integer, _
                                Optional vPkey As String = "", _
                                Optional vTipoDeEvento As Integer = 1) As Boolean

        Try

            ' The name follows the pattern S5002_yyyyMMddHHmmss.TX2, with month, day and time
            ' parts padded to two digits, so 9:05:03 becomes "090503". The XML and signed-file
            ' names are later derived by replacing ".TX2".
            NomeArquivo = "S5002_" + Today.Year.ToString + Today.Month.ToString.PadLeft(2, "0") + Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo + TimeOfDay.Hour.ToString.PadLeft(2, "0") + TimeOfDay.Minute.ToString.PadLeft(2, "0") + TimeOfDay.Second.ToString.PadLeft(2, "0")

            NomeArquivo = NomeArquivo + ".TX2"

            Dim Registro As String = String.Empty
            Dim TipoIdEmpregador As String = "1"
            Dim NroIdEmpregador As String = String.Empty
            Dim AuxNroEmpregador As String = String.Empty

            Dim TipoLoteRemuneracoes As String = "1"
            Dim InclusaoOuAlteracao As String = "1"
            Dim strVersaoAplicativo As String = "Folha.Net v" + Application.ProductVersion

            Dim Consulta As String = String.Empty
            Dim Rst As ADODB.Recordset = New ADODB.Recordset

            ' The comma-separated legal-nature codes whose employers are identified by only the
            ' first 8 characters of the CNPJ.
            Dim Natureza As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"

            Dim empresa_natureza As String = String.Empty

            Dim cpfBeneficiario As String = String.Empty
            Dim strCodigoCategoria As String = String.Empty
            Dim idFolha As String = String.Empty
            Dim strTipoProcEmissao As String = "1"
            Dim strVersaoLeiaute As String = String.Empty
            Dim strTipoInfoIR As String = "101"
            Dim idLoteFolha As String = String.Empty
            Dim pagtoEvento As String = String.Empty
            Dim strLinha As String = String.Empty
            Dim strTipoAmbiente As String = String.Empty
            Dim pProtocoloEnvio As String = String.Empty

            Dim idArquivoESocial As Long = 0

            ' These fields hold the outcome of the send. They are filled in the transmission block
            ' and then written to arquivo_esocial_s_5002.
            Dim pCodRet As String = String.Empty
            Dim pDescRet As String = String.Empty
            Dim pNomeArquivoTransmitido As String = String.Empty
            Dim pDirArquivoEnvio As String = String.Empty
            Dim pDataEnvio As String = String.Empty
            Dim pDataRetorno As String = String.Empty
            Dim pErroOcorrencia As String = String.Empty

            ' vTipoDeEvento is an Integer and is compared with "2" after conversion. Event type 2
            ' cannot go ahead without the original receipt, and an empty one means none was found.
            If vTipoDeEvento = "2" Then
                If vReciboOrigem = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            ' The unformatted period is written to the file twice, once as perRef and once as
            ' dtPgto.
            strCodigoCategoria = DesFormatar(vperApur)
            strVersaoLeiaute = DesFormatar(vperApur)

            ' idLoteFolha is written to the file as tpInfoIR.
            If vindApuracao = 0 Then
                idLoteFolha = 31
            Else
                idLoteFolha = 32
            End If

            Consulta = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            If classMySQL.Consultar(Consulta, Rst, True, True) Then

                If Not Rst.EOF Then
                    ' Only the first Empresa row is used. Dashes are stripped from nat_juridica
                    ' before it is compared with the list.
                    empresa_natureza = Replace(Rst.Fields("nat_juridica").Value, "-", "", , , CompareMethod.Binary)
                    'Verifica natureza jurídica
                    If InStr("," & Natureza & ",", "," & empresa_natureza & ",") > 0 Then
                        NroIdEmpregador = Mid(Rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        NroIdEmpregador = Rst.Fields("cnpj").Value.ToString.Trim
                    End If

                End If

            End If
            ' The recordset is closed so the same Rst object can be reused for the next query.
            If Rst IsNot Nothing Then Rst.Close()

            ' This check catches a failed query, an empty Empresa table or a blank cnpj value.
            If NroIdEmpregador = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The query joins header and detail rows by collaborator and keeps only the detail
            ' whose trimmed descricao is 'IRPF'. Each value embedded in the SQL has its
            ' backslashes doubled and single quotes doubled first.
            Consulta = "Select f.cpf As cpfBenef, fo.id_evento As ideDmDev, fo.valor "
            If vindApuracao = 0 Then
                Consulta = Consulta + "From " & classPrincipal.mySqlDataBase & ".`folha` f "
                Consulta = Consulta + "Inner Join " & classPrincipal.mySqlDataBase & ".`folha_det` fo ON f.id_colaborador = fo.id_colaborador  "
            Else
                Consulta = Consulta + "From " & classPrincipal.mySqlDataBase & ".`decimoterceiro` f "
                Consulta = Consulta + "Inner Join " & classPrincipal.mySqlDataBase & ".`decimoterceiro_det` fo ON f.id_colaborador = fo.id_colaborador  "
            End If
            Consulta = Consulta + "Where f.id_colaborador = " & vIdColaborador & " "
            If vindApuracao = 0 Then
                Consulta = Consulta + "And fo.ano_mes = '" & Replace(Replace(vperApur, "\", "\\"), "'", "''") & "' "
            Else
                ' In the thirteenth-salary case only the year is compared, taken as the first four
                ' characters of vperApur.
                Consulta = Consulta + "And fo.ano = '" & Replace(Replace(Mid(vperApur, 1, 4), "\", "\\"), "'", "''") & "' "
            End If
            Consulta = Consulta + "And LTRIM(RTRIM(fo.descricao)) = 'IRPF' "

            If classMySQL.Consultar(Consulta, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' Only the first matching row is read. The CPF, once reduced by DesFormatar,
                    ' must be exactly 11 characters long.
                    cpfBeneficiario = DesFormatar(Rst.Fields("cpfBenef").Value.ToString.Trim)
                    If cpfBeneficiario.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        Rst.Close()
                        Return False
                    End If
                    idFolha = Rst.Fields("ideDmDev").Value.ToString.Trim
                    pagtoEvento = Rst.Fields("valor").Value.ToString.Trim
                End If
            End If
            If Rst IsNot Nothing Then Rst.Close()

            ' An empty result set leaves all three values empty, so this first check is the one
            ' that reports it.
            If cpfBeneficiario = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If idFolha = String.Empty Then
                MsgBox("Id da folha de pagamento não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If pagtoEvento = String.Empty Then
                MsgBox("Valor do IRPF não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'TIPO Id = 1-CNPJ, 2-CPF
            Registro = "ID1"
            If Len(NroIdEmpregador) = 8 Then
                AuxNroEmpregador = New String("0", 6)
                Registro = Registro + NroIdEmpregador + AuxNroEmpregador
            Else
                Registro = Registro & NroIdEmpregador
            End If
            Registro = Registro & Today.Year.ToString & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            Registro = Registro & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            'Varchar 5
            AuxNroEmpregador = New String("0", 5)
            Registro = Registro & AuxNroEmpregador

            ' A returned id of 0 is treated as "not found". A non-zero id becomes a folder level,
            ' so each id gets its own Envio directory.
            idArquivoESocial = VerificarUltimoArquivoEnviado(5002)
            If idArquivoESocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The timestamp is captured once, so every path built below uses the same ddMMyyyy
            ' folder, in the form Diretorio\S5002\ddMMyyyy\id\Envio\.
            Dim dataAtual As DateTime = System.DateTime.Now

            If Not System.IO.Directory.Exists(Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\")
            End If

            ' Any earlier file with the same name is removed before it is written again.
            If System.IO.File.Exists(Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\" & NomeArquivo) Then
                System.IO.File.Delete(Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\" & NomeArquivo)
            End If

            'Abrindo arquivo de configuração eSocial
            Consulta = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(Consulta, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' Only the first configuracoes_esocial row is read. If the query itself fails,
                    ' no message is shown and the defaults are kept.
                    strTipoAmbiente = Strings.Left(Rst.Fields("ambiente").Value.ToString.Trim, 2)
                    strVersaoAplicativo = IIf(IsDBNull(Rst.Fields("prefixo").Value), "", Rst.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Rst.Close()
                    Return False
                End If
            End If
            If Rst IsNot Nothing Then Rst.Close()

            ' A non-numeric prefixo makes CInt throw, which the outer Catch reports. A prefix of
            ' "007" is stored back as "7".
            If strVersaoAplicativo <> String.Empty Then
                strVersaoAplicativo = CInt(strVersaoAplicativo)
            Else
                strVersaoAplicativo = "1"
            End If

            ' File number 1 may still be open from an earlier failed run, so it is closed first
            ' and any error from that close is ignored.
            Try
                FileClose(1)
            Catch ex As Exception
            End Try

            ' OpenMode.Output creates the file or truncates it.
            FileOpen(1, Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\" & NomeArquivo, OpenMode.Output)

            ' The TX2 layout opens with INCLUIRS5002, continues with one key=value line per field,
            ' and must end with SALVARS5002.
            strLinha = "INCLUIRS5002"
            PrintLine(1, TAB(0), strLinha)

            strLinha = "nrRecArqBase=" & vReciboOrigem
            PrintLine(1, TAB(0), strLinha)

            strLinha = "perApur=" & vperApur
            PrintLine(1, TAB(0), strLinha)

            strLinha = "tpInsc=" & CInt(TipoIdEmpregador)
            PrintLine(1, TAB(0), strLinha)

            strLinha = "nrInsc=" & NroIdEmpregador
            PrintLine(1, TAB(0), strLinha)

            strLinha = "cpfBenef=" & cpfBeneficiario
            PrintLine(1, TAB(0), strLinha)

            strLinha = "perRef=" & strCodigoCategoria
            PrintLine(1, TAB(0), strLinha)

            strLinha = "ideDmDev=" & idFolha
            PrintLine(1, TAB(0), strLinha)

            strLinha = "tpPgto=" & strTipoProcEmissao
            PrintLine(1, TAB(0), strLinha)

            strLinha = "dtPgto=" & strVersaoLeiaute
            PrintLine(1, TAB(0), strLinha)

            strLinha = "codCateg=" & strTipoInfoIR
            PrintLine(1, TAB(0), strLinha)

            strLinha = "tpInfoIR=" & idLoteFolha
            PrintLine(1, TAB(0), strLinha)

            strLinha = "valor=" & pagtoEvento
            PrintLine(1, TAB(0), strLinha)

            ' These keys are written with no value.
            strLinha = "CRMen="
            PrintLine(1, TAB(0), strLinha)

            strLinha = "vlrCRMen="
            PrintLine(1, TAB(0), strLinha)

            strLinha = "vlrCRMenSusp="
            PrintLine(1, TAB(0), strLinha)

            strLinha = "perApurDia="
            PrintLine(1, TAB(0), strLinha)

            strLinha = "CRDia="
            PrintLine(1, TAB(0), strLinha)

            strLinha = "vlrCRDia="
            PrintLine(1, TAB(0), strLinha)

            strLinha = "vlrCRDiaSusp="
            PrintLine(1, TAB(0), strLinha)

            strLinha = "SALVARS5002"
            PrintLine(1, TAB(0), strLinha)

            ' The file must be closed before the component reads it in the conversion step.
            FileClose(1)

            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Each step works on the file the previous one produced. The conversion produces a
            ' .XML file with the same base name, and signing produces a name ending in _as.XML,
            ' which is what the send step is given.
            If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\" & NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If Not tecnospeed_assinar_evento(Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML", , , CompareMethod.Binary)) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try
                ' A reply of "500" means the send failed. Any other reply is split at the first
                ' "|": "P|D" gives protocol P and description D. A reply without "|" makes InStr
                ' return 0, so Mid receives a length of -1 and throws. The Catch below then
                ' records that send as code 500.
                pNomeArquivoTransmitido = tecnospeed_enviar_lote_eventos(Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML", , , CompareMethod.Binary), 2)
                If pNomeArquivoTransmitido = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    pCodRet = "500"
                    pDescRet = "Erro no serviço"
                    pErroOcorrencia = ""
                    pProtocoloEnvio = ""
                Else
                    pCodRet = "201"
                    pDescRet = Trim(Mid(pNomeArquivoTransmitido, InStr(pNomeArquivoTransmitido, "|", CompareMethod.Binary) + 1, Len(pNomeArquivoTransmitido)))
                    pErroOcorrencia = ""
                    pProtocoloEnvio = Trim(Mid(pNomeArquivoTransmitido, 1, InStr(pNomeArquivoTransmitido, "|", CompareMethod.Binary) - 1))
                End If

            Catch ex As Exception
                pCodRet = "500"
                pDescRet = "Erro no serviço"
                pErroOcorrencia = ""
                pProtocoloEnvio = ""
            End Try

            ' The lot is queried only when the send produced a protocol.
            If pProtocoloEnvio <> String.Empty Then
                pNomeArquivoTransmitido = tecnospeed_consultar_lote_eventos(pProtocoloEnvio, "5002", 0)
            End If

            pDirArquivoEnvio = Diretorio & "\S5002\" & Format(dataAtual, "ddMMyyyy") & "\" & idArquivoESocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")
            ' The values are appended positionally, in the same order as the column list. Adding a
            ' column means adding its value at the same position in the VALUES part.
            Consulta = "Insert Into arquivo_esocial_s_5002 ("
            Consulta = Consulta & "recibo_origem, "
            Consulta = Consulta & "evento_origem, "
            Consulta = Consulta & "usuario, "
            Consulta = Consulta & "data_geracao, "
            Consulta = Consulta & "diretorio_geracao, "
            Consulta = Consulta & "nome_arquivo, "
            Consulta = Consulta & "codigo_geracao, "
            Consulta = Consulta & "descricao_geracao, "
            Consulta = Consulta & "codigo_retorno, "
            Consulta = Consulta & "descricao_retorno, "
            Consulta = Consulta & "data_envio, "
            Consulta = Consulta & "data_retorno, "
            Consulta = Consulta & "protocolo_envio, "
            Consulta = Consulta & "id_lote "
            Consulta = Consulta & ") Values ( "
            Consulta = Consulta & "'" & vReciboOrigem & "', "
            Consulta = Consulta & "'" & vEventoOrigem & "', "
            Consulta = Consulta & "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            Consulta = Consulta & "'" & Format(System.DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            Consulta = Consulta & "'" & EscaparSql(pDirArquivoEnvio) & "', "
            Consulta = Consulta & "'" & NomeArquivo & "', "
            Consulta = Consulta & "'" & pCodRet & "', "
            Consulta = Consulta & "'" & Replace(Replace(pDescRet, "\", "\\"), "'", "''") & "', "
            Consulta = Consulta & "NULL, "
            Consulta = Consulta & "NULL, "
            Consulta = Consulta & "'" & Format(System.DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            Consulta = Consulta & "NULL, "
            If pErroOcorrencia <> "." Then
                Consulta = Consulta & "'" & pErroOcorrencia & "', "
            Else
                Consulta = Consulta & "NULL, "
            End If
            Consulta = Consulta & "'" & Replace(Replace(pProtocoloEnvio, "\", "\\"), "'", "''") & "' "
            Consulta = Consulta & ") "
            ' The row is saved even when the send failed, so a 500 attempt is still recorded
            ' before the method returns False.
            If Not classMySQL.Executar(Consulta, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' This links the event row identified by vPkey to this file id and marks it with event
            ' 5002.
            Consulta = "Update eventosEsocial SET id_arquivo_esocial = '" & idArquivoESocial & "', evento_arquivo_esocial = '5002' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            If Not classMySQL.Executar(Consulta, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' The result is checked only after both database writes, so a failed send still leaves
            ' its record and its link in place.
            If pCodRet = "500" Then
                MsgBox("Erro na geração do arquivo " + NomeArquivo.Trim + ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                If pCodRet <> "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " + NomeArquivo.Trim + ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            MsgBox("Arquivo " + NomeArquivo.Trim + " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")

            Return True

        Catch ex As Exception

            ' File number 1 is closed in case the exception happened while the TX2 was being
            ' written. The close is wrapped in its own Try so it cannot hide the original message.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

End Class
