' Stand-in for the ESocialSClientX eSocial transmission component and for the government eSocial service
' behind it, neither of which can be had here. Only what the program calls: the component turns a TX2 into
' event XML, "signs" the events without a certificate (a Signature element holding the SHA-256 digest of
' each event), hands a lot to the service and queries it. The service (ServicoESocial) keeps every lot it
' receives as a file in its folder, gives it an id and a protocol, authorises each of its events with a
' receipt number, and answers the lot query from what it kept. ServicoESocial.Iniciar also serves the lot
' reception over HTTP (SOAP EnviarLoteEventos) on an address of this machine, for the program's own sender.
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Xml

Namespace ESocialSClientX

    Public Class spdESocialSClientX
        ''' <summary>tpAmb: 1 produção, 2 produção restrita.</summary>
        Public Property Ambiente As Integer = 2
        ''' <summary>The employer's CNPJ, for the Id of an event whose TX2 gives no nrInsc.</summary>
        Public Property CpfCnpjEmpregador As String = ""

        Private ReadOnly consultas As New Dictionary(Of String, spdSRetConsultarLote)

        ''' <summary>
        ''' Turns a TX2 (INCLUIRSxxxx / ALTERARSxxxx / EXCLUIRSxxxx, campo_N=valor lines, INCLUIRGRUPO_N ...
        ''' SALVARGRUPO_N blocks, SALVARSxxxx) into one eSocial element per event, under an &lt;eventos&gt; root.
        ''' </summary>
        Public Function GerarXMLporTx2(ByVal tx2 As String) As String
            Dim doc As New XmlDocument
            Dim raiz = doc.AppendChild(doc.CreateElement("eventos"))
            Dim atual As XmlElement = Nothing
            Dim sequencia As Integer = 0
            For Each bruta In tx2.Split({vbCrLf, vbLf}, StringSplitOptions.None)
                Dim linha = bruta.Trim()
                If linha = "" Then Continue For
                Dim comando = Regex.Match(linha, "^(INCLUIR|ALTERAR|EXCLUIR|SALVAR)(S\d{4}|[A-Z0-9]+_\d+)$")
                If comando.Success AndAlso comando.Groups(2).Value.StartsWith("S") AndAlso Not comando.Groups(2).Value.Contains("_") Then
                    If comando.Groups(1).Value = "SALVAR" Then
                        If atual Is Nothing Then Throw New FormatException("SALVAR sem evento aberto: " & linha)
                        FecharEvento(atual, sequencia)
                        atual = Nothing
                    Else
                        sequencia += 1
                        Dim nome = NomeEvento(comando.Groups(2).Value)
                        Dim esocial = doc.CreateElement("eSocial", "http://www.esocial.gov.br/schema/evt/" & nome)
                        raiz.AppendChild(esocial)
                        atual = CType(esocial.AppendChild(doc.CreateElement(nome, esocial.NamespaceURI)), XmlElement)
                        atual.SetAttribute("operacao", comando.Groups(1).Value.ToLower())
                    End If
                ElseIf comando.Success Then
                    If atual Is Nothing Then Throw New FormatException("Grupo fora de evento: " & linha)
                    If comando.Groups(1).Value = "SALVAR" Then
                        atual = CType(atual.ParentNode, XmlElement)
                    Else
                        Dim grupo = comando.Groups(2).Value
                        atual = CType(atual.AppendChild(doc.CreateElement(grupo.Substring(0, grupo.LastIndexOf("_"c)).ToLower(), atual.NamespaceURI)), XmlElement)
                    End If
                ElseIf linha.Contains("=") AndAlso atual IsNot Nothing Then
                    Dim chave = linha.Substring(0, linha.IndexOf("="c))
                    If chave.Contains("_") Then chave = chave.Substring(0, chave.LastIndexOf("_"c))
                    atual.AppendChild(doc.CreateElement(chave, atual.NamespaceURI)).InnerText = linha.Substring(linha.IndexOf("="c) + 1)
                Else
                    Throw New FormatException("Linha inválida no TX2: " & linha)
                End If
            Next
            If atual IsNot Nothing Then Throw New FormatException("Evento sem SALVAR no TX2.")
            If sequencia = 0 Then Throw New FormatException("TX2 sem eventos.")
            Return doc.OuterXml
        End Function

        ''' <summary>Gives the event its Id: ID + tpInsc + inscrição (14 digits) + yyyyMMddHHmmss + sequence.</summary>
        Private Sub FecharEvento(ByVal evento As XmlElement, ByVal sequencia As Integer)
            Dim tpInsc = Campo(evento, "tpInsc", "1")
            Dim nrInsc = Campo(evento, "nrInsc", CpfCnpjEmpregador)
            evento.SetAttribute("Id", "ID" & tpInsc & nrInsc.PadRight(14, "0"c).Substring(0, 14) & Now.ToString("yyyyMMddHHmmss") & sequencia.ToString("00000"))
        End Sub

        Private Shared Function Campo(ByVal evento As XmlElement, ByVal nome As String, ByVal padrao As String) As String
            For Each no As XmlNode In evento.GetElementsByTagName(nome, evento.NamespaceURI)
                If no.InnerText <> "" Then Return no.InnerText
            Next
            Return padrao
        End Function

        Private Shared Function NomeEvento(ByVal codigo As String) As String
            Select Case codigo
                Case "S1000" : Return "evtInfoEmpregador"
                Case "S1005" : Return "evtTabEstab"
                Case "S1010" : Return "evtTabRubrica"
                Case "S1020" : Return "evtTabLotacao"
                Case "S1030" : Return "evtTabCargo"
                Case "S1050" : Return "evtTabHorTur"
                Case "S1200" : Return "evtRemun"
                Case "S1210" : Return "evtPgtos"
                Case "S1270" : Return "evtContratAvNP"
                Case "S1280" : Return "evtInfoComplPer"
                Case "S1298" : Return "evtReabreEvPer"
                Case "S1299" : Return "evtFechaEvPer"
                Case "S1300" : Return "evtContrSindPatr"
                Case "S2190" : Return "evtAdmPrelim"
                Case "S2200" : Return "evtAdmissao"
                Case "S2205" : Return "evtAltCadastral"
                Case "S2206" : Return "evtAltContratual"
                Case "S2210" : Return "evtCAT"
                Case "S2220" : Return "evtMonit"
                Case "S2230" : Return "evtAfastTemp"
                Case "S2240" : Return "evtExpRisco"
                Case "S2250" : Return "evtAvPrevio"
                Case "S2299" : Return "evtDeslig"
                Case "S2300" : Return "evtTSVInicio"
                Case "S2306" : Return "evtTSVAltContr"
                Case "S2399" : Return "evtTSVTermino"
                Case "S3000" : Return "evtExclusao"
                Case "S5002" : Return "evtIrrfBenef"
                Case "S5003" : Return "evtBasesFGTS"
                Case Else : Return "evt" & codigo
            End Select
        End Function

        ''' <summary>Adds to each eSocial element a Signature with the SHA-256 digest of its event; no certificate.</summary>
        Public Function AssinarEvento(ByVal xml As String) As String
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            doc.LoadXml(xml)
            Dim esocials = doc.SelectNodes("//*[local-name()='eSocial']")
            If esocials.Count = 0 Then Throw New FormatException("Nenhum evento para assinar.")
            For Each esocial As XmlElement In esocials
                ' The Signature built here holds only SignedInfo, one Reference and a DigestValue
                ' over the event's raw OuterXml, with no canonicalization, transforms,
                ' SignatureValue or KeyInfo. An XML-DSig signature as the eSocial service takes it
                ' is made with the employer's certificate and must carry a SignatureValue. XML
                ' "signed" here would therefore not pass a real signature check.
                Dim evento = CType(esocial.SelectSingleNode("*[@Id]"), XmlElement)
                Dim assinatura = doc.CreateElement("Signature", "http://www.w3.org/2000/09/xmldsig#")
                Dim referencia = CType(assinatura.AppendChild(doc.CreateElement("SignedInfo", assinatura.NamespaceURI)).AppendChild(doc.CreateElement("Reference", assinatura.NamespaceURI)), XmlElement)
                referencia.SetAttribute("URI", "#" & evento.GetAttribute("Id"))
                referencia.AppendChild(doc.CreateElement("DigestValue", assinatura.NamespaceURI)).InnerText = Resumo(evento)
                esocial.AppendChild(assinatura)
            Next
            Return doc.OuterXml
        End Function

        Friend Shared Function Resumo(ByVal evento As XmlElement) As String
            Using sha As SHA256 = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(evento.OuterXml)))
            End Using
        End Function

        ''' <summary>Hands the signed events to the service, which answers with the lot's id.</summary>
        Public Function EnviarLoteEventos(ByVal xml As String, ByVal grupo As Integer) As spdSRetEnviarLoteEventos
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            doc.LoadXml(xml)
            Return ServicoESocial.ReceberLote(doc, grupo, Ambiente)
        End Function

        ''' <summary>The service's answer for a lot; the same object for the same id within this instance.</summary>
        Public Function ConsultarLoteEventos(ByVal aIdLoteEventos As String) As spdSRetConsultarLote
            If Not consultas.ContainsKey(aIdLoteEventos) Then consultas(aIdLoteEventos) = ServicoESocial.ConsultarLote(aIdLoteEventos)
            Return consultas(aIdLoteEventos)
        End Function
    End Class

    Public Class spdSRetEnviarLoteEventos
        Public Property IdLote As String = ""
        Public Property NumeroProtocolo As String = ""
        Public Property Mensagem As String = ""
    End Class

    Public Class spdSRetConsultarLote
        Friend ReadOnly Eventos As New List(Of spdSRetConsultarLoteItem)
        Public Property IdLote As String = ""
        Public Property NumeroProtocolo As String = ""
        Public Property Mensagem As String = ""
        ''' <summary>EMPROCESSAMENTO, PROCESSADO or ERRO.</summary>
        Public Property Status As String = ""

        Public ReadOnly Property Count As Integer
            Get
                Return Eventos.Count
            End Get
        End Property

        Public ReadOnly Property CountOcorrencias As Integer
            Get
                Dim total As Integer = 0
                For Each evento In Eventos
                    total += evento.Ocorrencias.Count
                Next
                Return total
            End Get
        End Property

        Public Function Item(ByVal i As Integer) As spdSRetConsultarLoteItem
            Return Eventos(i)
        End Function
    End Class

    ''' <summary>One event of a lot query.</summary>
    Public Class spdSRetConsultarLoteItem
        Friend ReadOnly Ocorrencias As New List(Of spdSRetOcorrencia)
        Public Property IdEvento As String = ""
        Public Property NumeroRecibo As String = ""
        Public Property Mensagem As String = ""
        ''' <summary>AUTORIZADO or REJEITADO.</summary>
        Public Property Status As String = ""

        Public Function Item(ByVal j As Integer) As spdSRetOcorrencia
            Return Ocorrencias(j)
        End Function
    End Class

    Public Class spdSRetOcorrencia
        Public Property Codigo As String = ""
        Public Property Tipo As String = ""
        Public Property Localizacao As String = ""
        Public Property Descricao As String = ""
    End Class

    ''' <summary>
    ''' The eSocial service: receives lots, keeps each one as &lt;Pasta&gt;\&lt;id&gt;.xml with a receipt number for
    ''' each event, and answers the lot query from that file.
    ''' </summary>
    Public NotInheritable Class ServicoESocial

        Public Shared Property Pasta As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ServicoESocial")

        Private Shared ReadOnly trava As New Object
        Private Shared sequencia As Long
        Private Shared ouvinte As HttpListener

        ''' <summary>Takes every eSocial event element of the document as one lot.</summary>
        Friend Shared Function ReceberLote(ByVal doc As XmlDocument, ByVal grupo As Integer, ByVal tpAmb As Integer) As spdSRetEnviarLoteEventos
            ' Every eSocial element that has a child with an Id is taken as it comes, with no
            ' check of the schema, of the signature or of how many events the lot holds. The real
            ' eSocial service validates the lot and its events, and it rejects a lot that breaks
            ' the layout or holds more than 50 events.
            Dim esocials = doc.SelectNodes("//*[local-name()='eSocial'][*[@Id]]")
            If esocials.Count = 0 Then Throw New InvalidDataException("Lote sem eventos.")
            Dim lote As New XmlDocument
            Dim raiz = CType(lote.AppendChild(lote.CreateElement("lote")), XmlElement)
            SyncLock trava
                Directory.CreateDirectory(Pasta)
                Dim id = Guid.NewGuid().ToString()
                raiz.SetAttribute("id", id)
                raiz.SetAttribute("protocolo", "1." & tpAmb & "." & Now.ToString("yyyyMM") & "." & Numero())
                raiz.SetAttribute("grupo", grupo.ToString())
                raiz.SetAttribute("recepcao", Now.ToString("s"))
                For Each esocial As XmlElement In esocials
                    Dim evento = CType(raiz.AppendChild(lote.CreateElement("evento")), XmlElement)
                    evento.SetAttribute("Id", CType(esocial.SelectSingleNode("*[@Id]"), XmlElement).GetAttribute("Id"))
                    evento.SetAttribute("recibo", "1." & tpAmb & "." & Numero())
                    evento.AppendChild(lote.ImportNode(esocial, True))
                Next
                lote.Save(Path.Combine(Pasta, id & ".xml"))
                Return New spdSRetEnviarLoteEventos With {.IdLote = id, .NumeroProtocolo = raiz.GetAttribute("protocolo"), .Mensagem = "Lote Recebido com Sucesso."}
            End SyncLock
        End Function

        ''' <summary>19 digits, growing with each call.</summary>
        Private Shared Function Numero() As String
            sequencia = Math.Max(sequencia + 1, Now.Ticks \ 1000)
            Return sequencia.ToString("0000000000000000000")
        End Function

        ''' <summary>The lot's answer: processed, each event authorised with its receipt; ERRO for an unknown id.</summary>
        Friend Shared Function ConsultarLote(ByVal id As String) As spdSRetConsultarLote
            Dim arquivo = Path.Combine(Pasta, id & ".xml")
            If id = "" OrElse id.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse Not File.Exists(arquivo) Then
                Return New spdSRetConsultarLote With {.IdLote = id, .Status = "ERRO", .Mensagem = "Lote não localizado."}
            End If
            Dim lote As New XmlDocument
            lote.Load(arquivo)
            Dim raiz = lote.DocumentElement
            Dim resposta As New spdSRetConsultarLote With {.IdLote = id, .NumeroProtocolo = raiz.GetAttribute("protocolo"), .Status = "PROCESSADO", .Mensagem = "Lote processado com sucesso."}
            For Each evento As XmlElement In raiz.SelectNodes("evento")
                resposta.Eventos.Add(New spdSRetConsultarLoteItem With {.IdEvento = evento.GetAttribute("Id"), .NumeroRecibo = evento.GetAttribute("recibo"), .Status = "AUTORIZADO", .Mensagem = "Evento autorizado."})
            Next
            Return resposta
        End Function

        ''' <summary>Serves EnviarLoteEventos over HTTP at the address given, such as http://127.0.0.1:8089/.</summary>
        Public Shared Sub Iniciar(ByVal endereco As String)
            Parar()
            ouvinte = New HttpListener
            ouvinte.Prefixes.Add(endereco)
            ouvinte.Start()
            Dim atual = ouvinte
            Dim t As New Thread(Sub() Atender(atual)) With {.IsBackground = True}
            t.Start()
        End Sub

        Public Shared Sub Parar()
            If ouvinte IsNot Nothing Then ouvinte.Close()
            ouvinte = Nothing
        End Sub

        Private Shared Sub Atender(ByVal ouvinte As HttpListener)
            While ouvinte.IsListening
                Dim contexto As HttpListenerContext
                Try
                    contexto = ouvinte.GetContext()
                Catch ex As Exception
                    Exit Sub
                End Try
                Dim codigo = "201", descricao = "Lote Recebido com Sucesso.", dados = ""
                Try
                    Dim envelope As New XmlDocument With {.PreserveWhitespace = True}
                    Using leitor As New StreamReader(contexto.Request.InputStream, Encoding.UTF8)
                        envelope.LoadXml(leitor.ReadToEnd())
                    End Using
                    Dim envio = CType(envelope.SelectSingleNode("//*[local-name()='envioLoteEventos']"), XmlElement)
                    Dim tpAmb = envelope.SelectSingleNode("//*[local-name()='tpAmb']")
                    Dim recebido = ReceberLote(envelope, CInt(Val(If(envio Is Nothing, "1", envio.GetAttribute("grupo")))), CInt(Val(If(tpAmb Is Nothing, "2", tpAmb.InnerText))))
                    dados = "<dadosRecepcaoLote><dhRecepcao>" & Now.ToString("s") & "</dhRecepcao><versaoAplicativoRecepcao>ServicoESocial</versaoAplicativoRecepcao>" &
                            "<protocoloEnvio>" & recebido.NumeroProtocolo & "</protocoloEnvio></dadosRecepcaoLote>"
                Catch ex As Exception
                    codigo = "401" : descricao = "Lote Incorreto - " & SecurityElement.Escape(ex.Message)
                End Try
                Dim resposta = "<?xml version=""1.0"" encoding=""utf-8""?><s:Envelope xmlns:s=""http://schemas.xmlsoap.org/soap/envelope/""><s:Body>" &
                    "<EnviarLoteEventosResponse xmlns=""http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/v1_1_0""><EnviarLoteEventosResult>" &
                    "<eSocial xmlns=""http://www.esocial.gov.br/schema/lote/eventos/envio/retornoEnvio/v1_1_0""><retornoEnvioLoteEventos>" &
                    "<status><cdResposta>" & codigo & "</cdResposta><descResposta>" & descricao & "</descResposta></status>" & dados &
                    "</retornoEnvioLoteEventos></eSocial></EnviarLoteEventosResult></EnviarLoteEventosResponse></s:Body></s:Envelope>"
                Dim bytes = Encoding.UTF8.GetBytes(resposta)
                contexto.Response.ContentType = "text/xml; charset=utf-8"
                contexto.Response.ContentLength64 = bytes.Length
                contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
                contexto.Response.Close()
            End While
        End Sub

    End Class

End Namespace
