Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The id the next row of arquivo_esocial_s_&lt;vEvento&gt; will take (it names the Envio folder and is
    ''' written to eventosEsocial.id_arquivo_esocial); 0 when the table is not found.
    ''' </summary>
    Public Function VerificarUltimoArquivoEnviado(ByVal vEvento As String) As Long
        Dim rs As New ADODB.Recordset
        If classMySQL.ConsultarParametros("Select AUTO_INCREMENT As proximo From information_schema.tables Where table_schema = Database() And table_name = @p0", rs, "arquivo_esocial_s_" & vEvento) Then
            If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("proximo").Value) Then Return CLng(rs.Fields("proximo").Value)
        End If
        Return 0
    End Function

    ''' <summary>Sets the component's environment (configuracoes_esocial) and employer; False without settings.</summary>
    Public Function tecnospeed_configuracao_componente() As Boolean
        Try
            Dim rs As New ADODB.Recordset
            If Not classMySQL.Consultar("Select * From configuracoes_esocial", rs, True, True) OrElse rs.EOF Then Return False
            eSocial.Ambiente = CInt(Strings.Left(rs.Fields("ambiente").Value.ToString.Trim, 2))
            If classMySQL.Consultar("Select cnpj From empresa Order By id", rs, True, True) AndAlso Not rs.EOF Then
                eSocial.CpfCnpjEmpregador = DesFormatar(rs.Fields("cnpj").Value.ToString.Trim)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Turns X.TX2 into the events' XML, X.XML, beside it.</summary>
    Public Function tecnospeed_gerar_xml_por_tx2(ByVal caminhoTx2 As String) As Boolean
        Return PassoComponente(caminhoTx2, Replace(caminhoTx2, ".TX2", ".XML"), AddressOf eSocial.GerarXMLporTx2)
    End Function

    ''' <summary>Signs X.XML into X_as.XML, the file that is sent.</summary>
    Public Function tecnospeed_assinar_evento(ByVal caminhoXml As String) As Boolean
        Return PassoComponente(caminhoXml, Replace(caminhoXml, ".XML", "_as.XML"), AddressOf eSocial.AssinarEvento)
    End Function

    Private Function PassoComponente(ByVal origem As String, ByVal destino As String, ByVal passo As Func(Of String, String)) As Boolean
        Try
            File.WriteAllText(destino, passo(File.ReadAllText(origem)))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Sends the signed events as a lot: "idLote|mensagem", or "500" when the service fails.</summary>
    Public Function tecnospeed_enviar_lote_eventos(ByVal caminhoXml As String, ByVal grupo As Integer) As String
        Try
            Dim retorno = eSocial.EnviarLoteEventos(File.ReadAllText(caminhoXml), grupo)
            Return retorno.IdLote & "|" & retorno.Mensagem
        Catch ex As Exception
            Return "500"
        End Try
    End Function

    ''' <summary>
    ''' Signs the file in place: the event (the eSocial element around the element named tag) gets an
    ''' enveloped XML signature (RSA-SHA256) with the certificate (.pfx) and password that
    ''' configuracoes_esocial names. The event is signed on its own, since the lot repeats its Id. False when
    ''' it can't.
    ''' </summary>
    Public Function AssinarDocumentoXML(ByVal arquivo As String, ByVal tag As String) As Boolean
        Try
            Dim rs As New ADODB.Recordset
            If classMySQL.Consultar("Select * From configuracoes_esocial", rs, True, True) AndAlso Not rs.EOF Then
                ws_certificado = rs.Fields("certificado").Value.ToString.Trim
                ws_certificadoSenha = rs.Fields("senha_certificado").Value.ToString
            End If
            Dim certificado As New X509Certificate2(ws_certificado, ws_certificadoSenha)

            Dim documento As New XmlDocument With {.PreserveWhitespace = True}
            documento.Load(arquivo)
            Dim evento = documento.GetElementsByTagName(tag)(0).ParentNode
            Dim eventoAssinado As New XmlDocument With {.PreserveWhitespace = True}
            eventoAssinado.AppendChild(eventoAssinado.ImportNode(evento, True))

            Dim assinatura As New SignedXml(eventoAssinado) With {.SigningKey = certificado.PrivateKey}
            assinatura.SignedInfo.SignatureMethod = signatureMethod
            assinatura.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigC14NTransformUrl
            Dim referencia As New Reference("") With {.DigestMethod = digestMethod}
            referencia.AddTransform(New XmlDsigEnvelopedSignatureTransform())
            referencia.AddTransform(New XmlDsigC14NTransform())
            assinatura.AddReference(referencia)
            assinatura.KeyInfo = New KeyInfo()
            assinatura.KeyInfo.AddClause(New KeyInfoX509Data(certificado))
            assinatura.ComputeSignature()

            eventoAssinado.DocumentElement.AppendChild(eventoAssinado.ImportNode(assinatura.GetXml(), True))
            evento.ParentNode.ReplaceChild(documento.ImportNode(eventoAssinado.DocumentElement, True), evento)
            documento.Save(arquivo)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts the SOAP file to the lot reception service that configuracoes_esocial.endereco_envio names
    ''' (by default the one of the environment), keeps its reply as diretorio &amp; nomeArquivoRetorno and
    ''' returns "cdResposta|descResposta||dhRecepcao|||protocoloEnvio" ("." for what the reply lacks), or
    ''' "500" when no service answers.
    ''' </summary>
    Public Function enviarRequisicao(ByVal arquivo As String, ByVal nomeArquivoRetorno As String, ByVal diretorio As String) As String
        Try
            Dim endereco As String = String.Empty
            Dim ambiente As String = "2"
            Dim rs As New ADODB.Recordset
            If classMySQL.Consultar("Select * From configuracoes_esocial", rs, True, True) AndAlso Not rs.EOF Then
                endereco = rs.Fields("endereco_envio").Value.ToString.Trim
                ambiente = Strings.Left(rs.Fields("ambiente").Value.ToString.Trim, 2)
            End If
            If endereco = String.Empty Then endereco = IIf(Val(ambiente) = 1, ws_eSocial_producao_envio, ws_eSocial_prod_restrita_envio)

            Dim conteudo As Byte() = File.ReadAllBytes(arquivo)
            Dim requisicao = CType(WebRequest.Create(endereco), HttpWebRequest)
            requisicao.Method = "POST"
            requisicao.ContentType = "text/xml; charset=utf-8"
            requisicao.Headers.Add("SOAPAction", ws_SOAPAction)
            If File.Exists(ws_certificado) Then requisicao.ClientCertificates.Add(New X509Certificate2(ws_certificado, ws_certificadoSenha))
            requisicao.ContentLength = conteudo.Length
            Using envio = requisicao.GetRequestStream()
                envio.Write(conteudo, 0, conteudo.Length)
            End Using
            Dim resposta As String
            Using retorno = requisicao.GetResponse(), leitor As New StreamReader(retorno.GetResponseStream())
                resposta = leitor.ReadToEnd()
            End Using
            File.WriteAllText(diretorio & nomeArquivoRetorno, resposta)

            Dim documento As New XmlDocument
            documento.LoadXml(resposta)
            Dim valor = Function(nome As String) As String
                            Dim no = documento.SelectSingleNode("//*[local-name()='" & nome & "']")
                            Return If(no Is Nothing OrElse no.InnerText.Trim = "", ".", no.InnerText.Trim)
                        End Function
            Dim recepcao As String = valor("dhRecepcao")
            If recepcao <> "." Then recepcao = XmlConvert.ToDateTime(recepcao, XmlDateTimeSerializationMode.Local).ToString()
            Return valor("cdResposta") & "|" & valor("descResposta") & "||" & recepcao & "|||" & valor("protocoloEnvio")
        Catch ex As Exception
            Return "500"
        End Try
    End Function

End Class
