' Builds an eSocial S-1300 union-contribution event for the employer, signs it, sends it, and
' records the outcome in the database, all in one form method. Data flows from the company and
' union tables into an event ID and a dated folder. A SOAP envelope is then written to disk,
' signed through AssinarDocumentoXML, and posted by enviarRequisicao, whose pipe-delimited reply
' is split into codes stored in arquivo_esocial_s_1300 and linked back to eventosEsocial. The form
' fields NomeArquivo, NomeArquivoRetorno, DiretorioCompleto and tagAssinar carry names between
' these steps, so they must be set before signing and sending.
#Region "Imports..."
Imports ADODB
Imports ESocialSClientX
Imports Modulos
Imports System.IO
Imports System.Text
#End Region

Partial Public Class frmGeracaoArquivoESocial
    Inherits Form

#Region "Geração do XML do S-1300"
    ''' <summary>
    ''' Returns True only when the reply code is "201". Validation failures before the file is
    ''' written exit with False and store nothing. Once the file has been signed, a log row is
    ''' inserted whatever the reply. vindApuracao 0 selects the six-character period form; any other
    ''' value selects the four-character form. vPkey identifies the eventosEsocial row to link.
    ''' </summary>
    Public Function GerarS1300(vindApuracao As Integer, vperApur As String, vIdSindicato As Integer, Optional vPkey As String = "") As Boolean
        Try
            ' The send file is named "S1300_" followed by a yyyyMMddHHmmss stamp built from Today
            ' and TimeOfDay, with every part zero-padded to fixed width.
            Me.NomeArquivo = "S1300_" & Year(Today) & Month(Today).ToString().PadLeft(2, "0") & Microsoft.VisualBasic.DateAndTime.Day(Today).ToString().PadLeft(2, "0")
            Me.NomeArquivo = Me.NomeArquivo & TimeOfDay.Hour.ToString().PadLeft(2, "0") & TimeOfDay.Minute.ToString().PadLeft(2, "0")
            Me.NomeArquivo = Me.NomeArquivo & Microsoft.VisualBasic.DateAndTime.Second(TimeOfDay).ToString().PadLeft(2, "0")
            ' The reply name is derived before ".xml" is appended, giving
            ' "S1300_<stamp>_retorno.xml" beside "S1300_<stamp>.xml".
            Me.NomeArquivoRetorno = Me.NomeArquivo & "_retorno.xml"
            NomeArquivo = NomeArquivo & ".xml"

            Dim ID As String = String.Empty
            Dim tpInsc As String = "1"
            Dim nrInsc As String = String.Empty
            Dim sequencial As String = String.Empty
            Dim indRetif As String = "1"
            Dim tpAmb As String = "1"
            Dim procEmi As String = "1"
            ' The application's own version is reported in <verProc> of <ideEvento>.
            Dim verProc As String = Application.ProductVersion
            Dim cmd As String = String.Empty
            Dim rsLocal As New Recordset
            ' A comma-separated list of legal-nature codes searched with InStr, so a match is a
            ' substring match. For example, "104" is also found inside "1040".
            Dim tpAmbS_1015 As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim nat_juridica As String = String.Empty
            Dim indApuracao As String = String.Empty
            Dim perApur As String = String.Empty
            Dim cnpjSindic As String = String.Empty
            Dim tpContribSind As String = "1"
            Dim vlrContribSind As String = String.Empty
            Dim id_arquivo_esocial As Long = 0
            Dim cod_retorno As String = String.Empty
            Dim desc_retorno As String = String.Empty
            Dim ret_retorno As String = String.Empty
            Dim arqXml_Enviar As String = String.Empty
            Dim descricao_retorno As String = String.Empty
            Dim codigo_erro As String = String.Empty
            Dim tipo_erro As String = String.Empty

            ' Zero means the period is the first six characters with indApuracao "1". Anything
            ' else keeps the first four characters with indApuracao "2".
            If vindApuracao = 0 Then
                perApur = Strings.Mid(vperApur, 1, 6)
                indApuracao = 1
            Else
                perApur = Strings.Mid(vperApur, 1, 4)
                indApuracao = 2
            End If

            '____________________________________________________________________________________________
            '                        Busca os dados do cadastro da empresa
            '____________________________________________________________________________________________
            cmd = "Select * From " & mySqlDataBase & ".`Empresa`"
            ' Only the first row of Empresa is read. A failed query or empty table leaves nrInsc
            ' empty and is caught below.
            If Consultar(cmd, rsLocal, True, True) Then
                If (Not rsLocal.EOF) Then
                    ' Hyphens are removed so a formatted code compares against the digit-only
                    ' list.
                    nat_juridica = Replace(rsLocal.Fields("nat_juridica").Value, "-", "")
                    ' When the code is one of the list, the employer is identified by the 8-digit CNPJ root
                    ' (first 8 characters); otherwise, an empty code too, the full trimmed CNPJ is used.
                    If nat_juridica <> String.Empty AndAlso InStr(tpAmbS_1015, nat_juridica) > 0 Then
                        nrInsc = Strings.Mid(rsLocal.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        nrInsc = rsLocal.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            ' The recordset is closed here because the same object is reused for the union query.
            If rsLocal IsNot Nothing Then rsLocal.Close()

            ' An empty value covers a failed query, a missing row and a blank CNPJ alike. Exit
            ' Function returns the default False.
            If nrInsc = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Function
            End If

            '____________________________________________________________________________________________
            '                        Busca os dados do cadastro do sindicato
            '____________________________________________________________________________________________
            cmd = "Select cnpj As cnpjSindic, vlrContribSind "
            cmd = cmd & "From " & mySqlDataBase & ".`sindicato` "
            ' The id is an Integer, so it is concatenated unquoted.
            cmd = cmd & "Where id = " & vIdSindicato
            If Consultar(cmd, rsLocal, True, True) Then
                If (Not rsLocal.EOF) Then
                    cnpjSindic = rsLocal.Fields("cnpjSindic").Value.ToString.Trim
                    ' The union CNPJ must be exactly 14 characters after trimming. The recordset
                    ' is closed before leaving because the shared Close below is skipped.
                    If cnpjSindic.Trim.Length <> 14 Then
                        MsgBox("Cnpj do sindicato em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rsLocal.Close()
                        Exit Function
                    End If
                    vlrContribSind = rsLocal.Fields("vlrContribSind").Value.ToString.Trim
                End If
            End If
            If rsLocal IsNot Nothing Then rsLocal.Close()

            ' Reached with an empty value when the union id has no row or the query failed.
            If cnpjSindic = String.Empty Then
                MsgBox("Cnpj do sindicato não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Function
            End If

            ' The value is kept as the database text and written verbatim into <vlrContribSind>.
            If vlrContribSind = String.Empty Then
                MsgBox("Valor pago ao sindicato não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Function
            End If

            '____________________________________________________________________________________________
            '                        Montagem da ID do arquivo
            '____________________________________________________________________________________________
            ID = "ID1"

            '____________________________________________________________________________________________
            '                        Incluindo Cnpj da empresa na ID
            '____________________________________________________________________________________________
            If Len(nrInsc) = 8 Then
                ' Padding the 8-digit root with six zeros keeps the CNPJ part at 14 characters,
                ' the same as a full CNPJ.
                sequencial = New String("0"c, 6)
                ID = ID & nrInsc & sequencial
            Else
                ' A full 14-character CNPJ is used as is.
                ID = ID & nrInsc
            End If

            '____________________________________________________________________________________________
            '                        Incluindo movimento na ID
            '____________________________________________________________________________________________
            ID = ID & Year(Today) & Month(Today).ToString().PadLeft(2, "0") & DateAndTime.Day(Today).ToString().PadLeft(2, "0")
            ' The ID is "ID1", then 14 CNPJ characters, then a 14-character yyyyMMddHHmmss stamp,
            ' then five zeros: 36 characters in all.
            ID = ID & TimeOfDay.Hour.ToString().PadLeft(2, "0") & TimeOfDay.Minute.ToString().PadLeft(2, "0") & Second(TimeOfDay).ToString().PadLeft(2, "0")

            '____________________________________________________________________________________________
            '                        Incluindo numero sequencial na ID
            '____________________________________________________________________________________________
            sequencial = New String("0"c, 5)
            ID = ID & sequencial

            '____________________________________________________________________________________________
            '                        Busca ultimo id da tabela do eSocial
            '____________________________________________________________________________________________
            id_arquivo_esocial = VerificarUltimoArquivoEnviado("1300")
            ' A zero id blocks generation, because the id names the output folder and is stored in
            ' eventosEsocial.
            If id_arquivo_esocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Exit Function
            End If

            '____________________________________________________________________________________________
            '               Cria o objeto para geração do arquivo XML do S-1300
            '____________________________________________________________________________________________
            Dim DtCriacao As DateTime = DateTime.Now

            ' Output goes to Diretorio\S1300\ddMMyyyy\<id>\Envio\. DtCriacao is captured once so
            ' every path expression here names the same day folder.
            If Not Directory.Exists(Diretorio & "\S1300\" & Format(DtCriacao, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S1300\" & Format(DtCriacao, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\")
            End If

            ' Any earlier file with the same second-resolution name is removed before the writer
            ' creates it.
            If File.Exists(Diretorio & "\S1300\" & Format(DtCriacao, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & Me.NomeArquivo) Then
                File.Delete(Diretorio & "\S1300\" & Format(DtCriacao, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & Me.NomeArquivo)
            End If
            Dim writer As New System.Xml.XmlTextWriter(Diretorio & "\S1300\" & Format(DtCriacao, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & Me.NomeArquivo, Encoding.UTF8)

            ' The full path is the file handed to signing and sending, and it is stored as
            ' diretorio_geracao in the log row.
            arqXml_Enviar = (Diretorio & "\S1300\" & Format(DtCriacao, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & NomeArquivo).ToString.Trim
            ' DiretorioCompleto is the form-level folder that enviarRequisicao receives together
            ' with the reply name.
            DiretorioCompleto = Diretorio & "\S1300\" & Format(DtCriacao, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\"

            '____________________________________________________________________________________________
            '               Criação da estrutura do xml
            '____________________________________________________________________________________________
            writer.WriteStartDocument()
            writer.Formatting = Xml.Formatting.Indented

            ' The envelope declares the soap, xsd and xsi namespaces from form fields, and the
            ' inner elements depend on these declarations.
            writer.WriteStartElement("soap", "Envelope", ws_soap)
            writer.WriteAttributeString("xmlns", "xsd", Nothing, ws_xsd)
            writer.WriteAttributeString("xmlns", "xsi", Nothing, ws_xsi)

            ' A Nothing namespace makes the writer reuse the soap prefix already declared on
            ' Envelope.
            writer.WriteStartElement("soap", "Body", Nothing)

            writer.WriteStartElement("EnviarLoteEventos")
            writer.WriteAttributeString("xmlns", ws_enviarLote)

            ' The lot <eSocial> element and its children sit in the ws_enviarLote default
            ' namespace.
            writer.WriteStartElement("eSocial", ws_enviarLote)

            writer.WriteStartElement("envioLoteEventos")
            writer.WriteAttributeString("grupo", "1")

            '____________________________________________________________________________________________
            '   Dentro da tag <envioLoteEventos> tem <ideEmpregador> e <ideTransmissor> ambas precisam de <tpInsc> e <nrInsc>
            '____________________________________________________________________________________________

            '____________________________________________________________________________________________
            '               Preenchimento da tag <ideEmpregador>
            '____________________________________________________________________________________________
            writer.WriteStartElement("ideEmpregador")
            writer.WriteElementString("tpInsc", tpInsc)
            writer.WriteElementString("nrInsc", nrInsc)
            writer.WriteEndElement()
            ' Line breaks are written between blocks so the indented output stays readable around
            ' the sibling elements.
            writer.WriteWhitespace(vbLf)

            '____________________________________________________________________________________________
            '               Preenchimento da tag <ideTransmissor>
            '____________________________________________________________________________________________
            writer.WriteStartElement("ideTransmissor")
            ' The transmitter is always the employer itself, with type 1 and the same nrInsc.
            writer.WriteElementString("tpInsc", "1")
            writer.WriteElementString("nrInsc", nrInsc)
            writer.WriteEndElement()
            writer.WriteWhitespace(vbLf)


            writer.WriteStartElement("eventos")
            writer.WriteStartElement("evento")
            ' The same ID appears on <evento> and on the event element, so both carry identical
            ' values.
            writer.WriteAttributeString("Id", ID)

            writer.WriteStartElement("eSocial", "http://www.esocial.gov.br/schema/evt/evtContrSindPatr/v02_04_02")

            writer.WriteStartElement("evtContrSindPatr")
            writer.WriteAttributeString("Id", ID)
            ' tagAssinar names the element that AssinarDocumentoXML signs, so it must match the
            ' element started just above.
            tagAssinar = String.Empty
            tagAssinar = "evtContrSindPatr"

            '____________________________________________________________________________________________
            '               Preenchimento da tag <ideEvento>
            '____________________________________________________________________________________________
            writer.WriteStartElement("ideEvento")
            writer.WriteElementString("indRetif", indRetif)
            ' indApuracao holds the number 1 or 2 assigned above, written out as "1" or "2".
            writer.WriteElementString("indApuracao", indApuracao)
            writer.WriteElementString("perApur", perApur)
            writer.WriteElementString("tpAmb", tpAmb)
            writer.WriteElementString("procEmi", procEmi)
            writer.WriteElementString("verProc", verProc)
            writer.WriteEndElement()
            writer.WriteWhitespace(vbLf)

            '____________________________________________________________________________________________
            '               Preenchimento da tag <ideEmpregador>
            '____________________________________________________________________________________________
            writer.WriteStartElement("ideEmpregador")
            writer.WriteElementString("tpInsc", tpInsc)
            writer.WriteElementString("nrInsc", nrInsc)
            writer.WriteEndElement()
            writer.WriteWhitespace(vbLf)

            '____________________________________________________________________________________________
            '                        Preenchimento da tag <contribSind>
            '____________________________________________________________________________________________
            writer.WriteStartElement("contribSind")
            writer.WriteElementString("cnpjSindic", cnpjSindic)
            writer.WriteElementString("tpContribSind", tpContribSind)
            writer.WriteElementString("vlrContribSind", vlrContribSind)
            writer.WriteEndElement()
            writer.WriteWhitespace(vbLf)

            ' This closes the innermost open element, evtContrSindPatr. Close then ends the
            ' remaining open elements and releases the file so it can be signed.
            writer.WriteFullEndElement()
            writer.Close()

            ' On signing failure the unsigned file is deleted and no log row is written.
            If Not AssinarDocumentoXML(arqXml_Enviar, Me.tagAssinar) Then
                MsgBox("Erro ao assinar o arquivo. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                If File.Exists(arqXml_Enviar) Then
                    File.Delete(arqXml_Enviar)
                End If
                Exit Function
            End If

            Try
                ' The reply is either "500" for a communication failure or "code|desc||x|||y".
                ret_retorno = enviarRequisicao(arqXml_Enviar, Me.NomeArquivoRetorno, DiretorioCompleto)
                If ret_retorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    cod_retorno = "500"
                    desc_retorno = "Erro no serviço"
                    codigo_erro = "."
                    descricao_retorno = ""
                Else
                    ' For "201|A||B|||C", the first "|" is at 4, "||" at 6 and "|||" at 9. This
                    ' yields "201", "A", "B" and "C". A reply without "|" makes Mid get a negative
                    ' length and throw, which lands in the Catch below.
                    cod_retorno = Trim(Mid(ret_retorno, 1, InStr(ret_retorno, "|") - 1))
                    desc_retorno = Trim(Mid(ret_retorno, InStr(ret_retorno, "|") + 1, InStr(ret_retorno, "||") - InStr(ret_retorno, "|") - 1))
                    codigo_erro = Trim(Mid(ret_retorno, InStr(ret_retorno, "||") + 2, InStr(ret_retorno, "|||") - InStr(ret_retorno, "||") - 2))
                    descricao_retorno = Trim(Mid(ret_retorno, InStr(ret_retorno, "|||") + 3, Len(ret_retorno)))
                End If
            Catch ex As Exception
                ' Any failure while sending or parsing is recorded with the same values as a "500"
                ' reply, but without the message box.
                cod_retorno = "500"
                desc_retorno = "Erro no serviço"
                codigo_erro = "."
                descricao_retorno = ""
            End Try

            ' The log row is inserted even for failed replies, so every signed file has a record.
            cmd = "Insert Into arquivo_esocial_s_1300 ("
            cmd = cmd & "cnpj_sindical, "
            cmd = cmd & "tipo_contribuicao, "
            cmd = cmd & "valor_contribuicao, "
            cmd = cmd & "usuario, "
            cmd = cmd & "data_geracao, "
            cmd = cmd & "diretorio_geracao, "
            cmd = cmd & "nome_arquivo, "
            cmd = cmd & "codigo_geracao, "
            cmd = cmd & "descricao_geracao, "
            cmd = cmd & "codigo_retorno, "
            cmd = cmd & "descricao_retorno, "
            cmd = cmd & "data_envio, "
            cmd = cmd & "data_retorno, "
            cmd = cmd & "protocolo_envio "
            cmd = cmd & ") Values ( "
            ' Text values have single quotes doubled before being embedded in the SQL literal. The
            ' path goes through EscaparSql instead.
            cmd = cmd & "'" & Replace(cnpjSindic, "'", "''") & "', "
            cmd = cmd & "'" & tpContribSind & "', "
            cmd = cmd & "'" & Replace(vlrContribSind, "'", "''") & "', "
            cmd = cmd & "'" & Replace(usuario.login, "'", "''") & "', "
            cmd = cmd & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            cmd = cmd & "'" & EscaparSql(arqXml_Enviar) & "', "
            cmd = cmd & "'" & Me.NomeArquivo & "', "
            ' The reply code and description fill codigo_geracao and descricao_geracao.
            ' codigo_retorno and descricao_retorno stay NULL.
            cmd = cmd & "'" & Replace(cod_retorno, "'", "''") & "', "
            cmd = cmd & "'" & Replace(desc_retorno, "'", "''") & "', "
            cmd = cmd & "NULL, "
            cmd = cmd & "NULL, "

            ' "." is set only on the failure paths. Otherwise the third reply field is converted
            ' with CDate into data_envio, and the current time is used on failure.
            If (Not codigo_erro = ".") Then
                cmd = cmd & "'" & Format(CDate(codigo_erro), "yyyy-MM-dd HH:mm:ss") & "', "
            Else
                cmd = cmd & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            End If

            ' data_retorno stays NULL here.
            cmd = cmd & "NULL, "

            ' The fourth reply field goes to protocolo_envio. On the failure paths it is "", not
            ' ".", so an empty string is stored rather than NULL.
            If (Not descricao_retorno = ".") Then
                cmd = cmd & "'" & Replace(descricao_retorno, "'", "''") & "' "
            Else
                cmd = cmd & "NULL "
            End If

            cmd = cmd & ") "
            ' The default cursor is restored before returning on a database failure.
            If (Not Executar(cmd, True, True, 0)) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If

            ' The event row matched by vPkey is tagged with the file id and event type "1300",
            ' linking it to this transmission.
            cmd = "Update eventosEsocial SET id_arquivo_esocial = '" & id_arquivo_esocial & "', evento_arquivo_esocial = '1300' WHERE pkey = '" & Replace(vPkey, "'", "''") & "' "
            If (Not Executar(cmd, True, True, 0)) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Cursor = Cursors.Default
                Return False
            End If

            ' The outcome is judged only after both database writes, so a failed transmission is
            ' still logged and linked.
            If cod_retorno = "500" Or ret_retorno = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                ' Any code other than "201" counts as a rejection and returns False.
                If Not cod_retorno = "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                Else
                    MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
                    Return True
                End If
            End If

        Catch ex As Exception
            ' Any exception not caught by the inner block is shown to the user and returns False.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

End Class
