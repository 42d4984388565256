' Builds, signs and transmits an eSocial S-2230 event for one employee leave or vacation record,
' then logs the attempt in the database. GerarS2230 reads the company registration number, the
' employee and leave data and the environment settings through classMySQL, and stops with a
' message box at the first missing or malformed value. It writes a key=value TX2 file into a dated
' folder under Me.Diretorio, then passes it through helper methods that configure the component,
' convert it to XML, sign it and send it as a batch. The send result is parsed and stored in
' arquivo_esocial_s_2230, and the event row named by vPkey is linked to the series code. It shares
' the form's NomeArquivo, NomeArquivoRetorno and Diretorio fields and VB file number 1 with the
' rest of the class.
Imports System.IO
Imports System.Linq
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports System.ServiceModel

Imports System.Xml
Imports System.Xml.XPath
Imports ADODB
Imports GemBox.Spreadsheet
Imports Modulos


Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

#Region "Atributos"
#End Region


    ''' <summary>
    ''' Returns True only when every step succeeds and the send is accepted (code 201); every
    ''' failure shows a message and returns False. vTipoDeEvento 2 produces a rectification that
    ''' cites vRecibo; vInfoComplementar "FERIAS" switches the source table from afastamento to
    ''' ferias; vTipoArquivo only chooses the label and date stored in the log row.
    ''' </summary>
    Public Function GerarS2230(ByVal vIdAfastamento As Integer, ByVal vTipoArquivo As Integer, Optional ByVal vPkey As String = "", Optional ByVal vInfoComplementar As String = "", Optional ByVal vperApur As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        Try
            ' The file name stem is a timestamp, so running at 14:05:09 on 25 March 2024 gives
            ' S2230_20240325140509. The return name is taken before ".TX2" is appended, so both
            ' names share the same stem: S2230_20240325140509_retorno.xml and
            ' S2230_20240325140509.TX2.
            Me.NomeArquivo = "S2230_" & Today.Year & Format(Now.Month, "00") & Format(Now.Day, "00")
            Me.NomeArquivo = Me.NomeArquivo & Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00")
            Me.NomeArquivoRetorno = Me.NomeArquivo & "_retorno.xml"
            Me.NomeArquivo = Me.NomeArquivo & ".TX2"
            Dim ID As String = String.Empty
            Dim tpInsc As String = "1"
            Dim nrInsc As String = String.Empty
            Dim Aux As String = String.Empty
            Dim Formatacao As String = "1"
            Dim VersaoLayOut As String = "1"
            Dim VersaoAplicativo As String = Application.ProductVersion
            Dim Complemento As String = String.Empty
            Dim rst As New ADODB.Recordset
            Dim nat_jurid As String = "1015,1040,1074,1104,1139,1163,1198,1252,1287,1317,1341"
            Dim Nat As String = String.Empty
            Dim cpfTrab As String = String.Empty
            Dim matricula As String = String.Empty
            Dim dtIniAfast As String = String.Empty
            Dim dtTermAfast As String = String.Empty
            Dim codMotAfast As String = String.Empty
            Dim nisTrab As String = String.Empty
            Dim CodSerie As Long = 0
            Dim codigoRetornoTS As String = String.Empty
            Dim msgRetornoTS As String = String.Empty
            Dim informacaoRetorno As String = String.Empty
            Dim diretorioGeracao As String = String.Empty
            Dim protocoloTS As String = String.Empty
            Dim Linha As String = String.Empty
            Dim Ambiente As String = String.Empty
            Dim observacao As String = String.Empty
            Dim periodoAquisitivoInicial As String = String.Empty
            Dim periodoAquisitivoFinal As String = String.Empty
            Dim loteEventosTS As String = String.Empty
            ' A rectification must reference the receipt of the event it replaces, so it is
            ' refused here, before any query or file work, when no receipt is given.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If
            ' Only the first company row is read. When the nature code, with hyphens removed, is
            ' found in nat_jurid, only the first eight characters of the CNPJ are kept as nrInsc;
            ' otherwise the whole trimmed CNPJ is used.
            Complemento = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            If classMySQL.Consultar(Complemento, rst, True, True) Then
                If Not rst.EOF Then
                    Nat = Replace(rst.Fields("nat_juridica").Value, "-", "")
                    ' InStr matches substrings of the comma list, so the test is true whenever the
                    ' code appears anywhere in that text.
                    If InStr(nat_jurid, Nat) > 0 Then
                        nrInsc = Mid(rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        nrInsc = rst.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            ' The same Recordset object is reused for every query in this method, so it is closed
            ' after each one before the next Consultar.
            If Not rst Is Nothing Then rst.Close()
            If nrInsc = String.Empty Then
                MsgBox("Cnpj da empresa não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' The column aliases are fixed across both branches so that the field reads below do
            ' not depend on which table was joined. In the leave branch, observacao comes from the
            ' afastamento table without a prefix.
            Complemento = "Select c.cpf As cpfTrab, c.id As matricula, c.pis_pasep as nisTrab, "
            ' For vacations the motive is fixed at '15' and the acquisition period is selected.
            ' The leave-table branch selects the start and return dates.
            If vInfoComplementar = "FERIAS" Then
                Complemento = Complemento & "a.periodo_ferias_inicial As dtIniAfast, "
                Complemento = Complemento & "'15' as codMotAfast, 'FERIAS' as observacao, "
            Else
                Complemento = Complemento & "a.dataAfastamento As dtIniAfast, "
                Complemento = Complemento & "a.dataRetorno As dtTermAfast, "
                Complemento = Complemento & "a.id_motivo As codMotAfast, observacao, "
            End If
            If vInfoComplementar = "FERIAS" Then
                Complemento = Complemento & "a.periodo_aquisitivo_inicial, a.periodo_aquisitivo_final "
            Else
                ' Empty placeholders keep periodo_aquisitivo_inicial and periodo_aquisitivo_final
                ' readable in the leave branch. After the slicing below they become "--", but
                ' those values are written to the file only for FERIAS.
                Complemento = Complemento & "'' as periodo_aquisitivo_inicial, '' as periodo_aquisitivo_final "
            End If
            Complemento = Complemento & "From " & classPrincipal.mySqlDataBase & ".`colaborador` c "
            If vInfoComplementar = "FERIAS" Then
                Complemento = Complemento & "Inner Join " & classPrincipal.mySqlDataBase & ".`ferias` a on (c.id = a.id_colaborador) "
                Complemento = Complemento & "Where a.id = " & vIdAfastamento & " "
            Else
                Complemento = Complemento & "Inner Join " & classPrincipal.mySqlDataBase & ".`afastamento` a on (c.id = a.id_colaborador) "
                Complemento = Complemento & "Where a.id = " & vIdAfastamento
            End If
            If classMySQL.Consultar(Complemento, rst, True, True) Then
                If Not rst.EOF Then
                    ' The value returned by DesFormatar must be exactly 11 characters. Otherwise
                    ' the method stops here and closes the recordset itself, because it returns
                    ' before the shared close below.
                    cpfTrab = DesFormatar(rst.Fields("cpfTrab").Value.ToString.Trim)
                    If cpfTrab.Trim.Length <> 11 Then
                        MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        rst.Close()
                        Return False
                    End If
                    matricula = rst.Fields("matricula").Value.ToString.Trim
                    If vInfoComplementar = "FERIAS" Then
                        ' The date is rebuilt by position: characters 7-10 are the year, 4-5 the
                        ' month and 1-2 the day. A value rendered as "25/03/2024 00:00:00"
                        ' therefore becomes "2024-03-25". In the FERIAS branch dtTermAfast is
                        ' never filled, so no termination date is written later.
                        dtIniAfast = Mid(rst.Fields("dtIniAfast").Value.ToString.Trim, 1, 10)
                        dtIniAfast = Mid(dtIniAfast, 7, 4) & "-" & Mid(dtIniAfast, 4, 2) & "-" & Mid(dtIniAfast, 1, 2)
                    Else
                        dtIniAfast = Mid(rst.Fields("dtIniAfast").Value.ToString.Trim, 1, 10)
                        dtIniAfast = Mid(dtIniAfast, 7, 4) & "-" & Mid(dtIniAfast, 4, 2) & "-" & Mid(dtIniAfast, 1, 2)
                        dtTermAfast = Mid(rst.Fields("dtTermAfast").Value.ToString.Trim, 1, 10)
                        dtTermAfast = Mid(dtTermAfast, 7, 4) & "-" & Mid(dtTermAfast, 4, 2) & "-" & Mid(dtTermAfast, 1, 2)
                    End If
                    ' Numeric motive ids are zero-padded to two digits, so 1 becomes "01". This
                    ' matters because later comparisons test the literal strings "01", "03" and
                    ' "21".
                    codMotAfast = rst.Fields("codMotAfast").Value.ToString.Trim.PadLeft(2, "0")
                    nisTrab = rst.Fields("nisTrab").Value.ToString.Trim
                    observacao = rst.Fields("observacao").Value.ToString.Trim
                    periodoAquisitivoInicial = Mid(rst.Fields("periodo_aquisitivo_inicial").Value.ToString.Trim, 1, 10)
                    periodoAquisitivoInicial = Mid(periodoAquisitivoInicial, 7, 4) & "-" & Mid(periodoAquisitivoInicial, 4, 2) & "-" & Mid(periodoAquisitivoInicial, 1, 2)
                    periodoAquisitivoFinal = Mid(rst.Fields("periodo_aquisitivo_final").Value.ToString.Trim, 1, 10)
                    periodoAquisitivoFinal = Mid(periodoAquisitivoFinal, 7, 4) & "-" & Mid(periodoAquisitivoFinal, 4, 2) & "-" & Mid(periodoAquisitivoFinal, 1, 2)
                End If
            End If
            If Not rst Is Nothing Then rst.Close()
            ' These checks mostly catch the case where the employee query returned no row, since
            ' every variable then keeps its empty initial value. The checks run in a fixed order,
            ' and only the first failure is reported.
            If cpfTrab = String.Empty Then
                MsgBox("Cpf do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If matricula = String.Empty Then
                MsgBox("Matrícula do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vInfoComplementar = "FERIAS" Then
                If dtIniAfast = String.Empty Then
                    MsgBox("Data de início de afastamento do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
                If codMotAfast = String.Empty Then
                    MsgBox("Motivo de afastamento do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            Else
                If dtIniAfast = String.Empty Then
                    MsgBox("Data de início de afastamento do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
                If codMotAfast = String.Empty Then
                    MsgBox("Motivo de afastamento do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
                If dtTermAfast = String.Empty Then
                    MsgBox("Data de retorno de afastamento do colaborador não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If
            If nisTrab = String.Empty Then
                MsgBox("PIS do colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ID = "ID" & tpInsc
            If Len(nrInsc) = 8 Then
                Aux = New String("0", 6)
                ID = ID & nrInsc & Aux
            Else
                ID = ID & nrInsc
            End If
            ID = ID & Today.Year & Format(Now.Month, "00") & Format(Now.Day, "00")
            ID = ID & Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00")
            Aux = New String("0", 5)
            ID = ID & Aux
            ' The series code sent as "2230" must come back non-zero. It becomes one level of the
            ' output path and is also written into eventosEsocial, so a zero aborts the run before
            ' any file is created.
            CodSerie = VerificarUltimoArquivoEnviado("2230")
            If CodSerie = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            ' The date is captured once so that every path built below uses the same ddMMyyyy
            ' folder, even if the run crosses midnight. Example:
            ' Diretorio\S2230\25032024\<CodSerie>\Envio\.
            Dim dataAtual As Date = Date.Now
            If Not System.IO.Directory.Exists(Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\") Then
                System.IO.Directory.CreateDirectory(Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\")
            End If
            ' A file left over with the same timestamped name is removed so the new TX2 is not
            ' mixed with old content.
            If System.IO.File.Exists(Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\" & Me.NomeArquivo) Then
                System.IO.File.Delete(Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\" & Me.NomeArquivo)
            End If
            ' The first settings row supplies the environment, taken as its first two characters,
            ' and the prefix that replaces the application version as verProc. If the query
            ' returns no row, the method stops.
            Complemento = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(Complemento, rst, True, True) Then
                If Not rst.EOF Then
                    Ambiente = Strings.Left(rst.Fields("ambiente").Value.ToString.Trim, 2)
                    VersaoAplicativo = IIf(IsDBNull(rst.Fields("prefixo").Value), "", rst.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rst.Close()
                    Return False
                End If
            End If
            If Not rst Is Nothing Then rst.Close()
            ' CInt turns a numeric prefix such as "007" into 7. An empty prefix, including a NULL
            ' one, falls back to "1".
            If VersaoAplicativo <> String.Empty Then
                VersaoAplicativo = CInt(VersaoAplicativo)
            Else
                VersaoAplicativo = "1"
            End If
            ' File number 1 is shared with the rest of the class, so any handle still open on it
            ' is closed first. A failure here is ignored because usually nothing is open.
            Try
                FileClose(1)
            Catch w As Exception
            End Try
            FileOpen(1, Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\" & Me.NomeArquivo, OpenMode.Output)
            ' The TX2 is a block of name_number=value lines between the INCLUIRS2230 and
            ' SALVARS2230 markers. The conversion step reads this format, so the markers and field
            ' tags must stay as written.
            Linha = "INCLUIRS2230"
            PrintLine(1, TAB(0), Linha)
            ' Type 2 marks the event as a rectification and carries the receipt checked at the
            ' start. Any other value is sent as an original event (indRetif 1) with no receipt
            ' line.
            If vTipoDeEvento = 2 Then
                Linha = "indRetif_4=2"
                PrintLine(1, TAB(0), Linha)
                Linha = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), Linha)
            Else
                Linha = "indRetif_4=1"
                PrintLine(1, TAB(0), Linha)
            End If
            ' CInt drops leading zeros from the two-character environment, so "02" is written as
            ' 2. Non-numeric text here throws and ends in the outer Catch.
            Linha = "tpAmb_6=" & CInt(Ambiente)
            PrintLine(1, TAB(0), Linha)
            Linha = "procEmi_7=1"
            PrintLine(1, TAB(0), Linha)
            Linha = "verProc_8=" & CInt(VersaoAplicativo)
            PrintLine(1, TAB(0), Linha)
            Linha = "tpInsc_10=" & CInt(tpInsc)
            PrintLine(1, TAB(0), Linha)
            Linha = "nrInsc_11=" & nrInsc
            PrintLine(1, TAB(0), Linha)
            Linha = "cpfTrab_13=" & cpfTrab
            PrintLine(1, TAB(0), Linha)
            Linha = "matricula_15=" & matricula
            PrintLine(1, TAB(0), Linha)
            ' The category tag is written with no value.
            Linha = "codCateg_60="
            PrintLine(1, TAB(0), Linha)
            Linha = "dtIniAfast_18=" & dtIniAfast
            PrintLine(1, TAB(0), Linha)
            ' The motive is padded again when written, so a value that is already two digits is
            ' unchanged.
            Linha = "codMotAfast_19=" & codMotAfast.ToString.Trim.PadLeft(2, "0")
            PrintLine(1, TAB(0), Linha)
            ' For motives "01" and "03" the file also gets the same-motive flag S and the
            ' traffic-accident type 3.
            If codMotAfast = "01" Or codMotAfast = "03" Then
                Linha = "infoMesmoMtv_20=S"
                PrintLine(1, TAB(0), Linha)
                Linha = "tpAcidTransito_21=3"
                PrintLine(1, TAB(0), Linha)
            Else
                Linha = "infoMesmoMtv_20=N"
            End If
            ' The free-text observation is sent only for motive "21".
            If codMotAfast = "21" Then
                Linha = "observacao_22=" & observacao
                PrintLine(1, TAB(0), Linha)
            End If
            ' Vacations carry the acquisition period as the period start and end fields.
            If vInfoComplementar = "FERIAS" Then
                Linha = "dtInicio_61=" & periodoAquisitivoInicial
                PrintLine(1, TAB(0), Linha)
                Linha = "dtFim_62=" & periodoAquisitivoFinal
                PrintLine(1, TAB(0), Linha)
            End If
            ' The termination date is written only when the leave branch filled it, so vacation
            ' files never include it.
            If dtTermAfast <> String.Empty Then
                Linha = "dtTermAfast_53=" & dtTermAfast
                PrintLine(1, TAB(0), Linha)
            End If
            Linha = "SALVARS2230"
            PrintLine(1, TAB(0), Linha)
            ' The file must be closed before the helpers read it from disk.
            FileClose(1)
            ' The order matters because each step reads the file the previous step produced: the
            ' component is configured, the TX2 becomes a .XML with the same stem, and signing
            ' yields the _as.XML that is sent.
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If Not tecnospeed_gerar_xml_por_tx2(Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\" & Me.NomeArquivo) Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If Not tecnospeed_assinar_evento(Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\" & Replace(Me.NomeArquivo, ".TX2", ".XML")) Then
                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            Try
                ' A reply of "500" means the service could not be reached. Any other reply is read
                ' as "batch|message" and split at the first "|", so "ABC123|Lote recebido" gives
                ' batch ABC123 and message "Lote recebido". A reply with no "|" makes Mid get a
                ' length of -1 and throw, which the Catch records as a 500.
                informacaoRetorno = tecnospeed_enviar_lote_eventos(Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\" & Replace(Me.NomeArquivo, ".TX2", "_as.XML"), "2")
                If informacaoRetorno = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    codigoRetornoTS = "500"
                    msgRetornoTS = "Erro no serviço"
                    protocoloTS = ""
                    loteEventosTS = ""
                Else
                    codigoRetornoTS = "201"
                    msgRetornoTS = Trim(Mid(informacaoRetorno, InStr(informacaoRetorno, "|") + 1, Len(informacaoRetorno)))
                    protocoloTS = ""
                    loteEventosTS = Trim(Mid(informacaoRetorno, 1, InStr(informacaoRetorno, "|") - 1))
                End If
            Catch er As Exception
                codigoRetornoTS = "500"
                msgRetornoTS = "Erro no serviço"
                protocoloTS = ""
                loteEventosTS = ""
            End Try
            ' The batch is queried only when the send returned a batch id.
            If loteEventosTS <> String.Empty Then
                informacaoRetorno = tecnospeed_consultar_lote_eventos(loteEventosTS, "2230", 0)
            End If
            ' The logged path points to the signed _as.XML, which is the file actually sent.
            diretorioGeracao = Me.Diretorio & "\S2230\" & Format(dataAtual, "ddMMyyyy") & "\" & CodSerie & "\Envio\" & Replace(Me.NomeArquivo, ".TX2", "_as.XML")
            ' The log row is inserted before the result is checked, so failed sends (code 500) are
            ' still recorded before the method returns False below.
            Complemento = "Insert Into arquivo_esocial_s_2230 ("
            Complemento = Complemento & "matricula, "
            Complemento = Complemento & "tipo_arquivo, "
            Complemento = Complemento & "data_afastamento_retorno, "
            Complemento = Complemento & "usuario, "
            Complemento = Complemento & "data_geracao, "
            Complemento = Complemento & "diretorio_geracao, "
            Complemento = Complemento & "nome_arquivo, "
            Complemento = Complemento & "codigo_geracao, "
            Complemento = Complemento & "descricao_geracao, "
            Complemento = Complemento & "codigo_retorno, "
            Complemento = Complemento & "descricao_retorno, "
            Complemento = Complemento & "data_envio, "
            Complemento = Complemento & "data_retorno, "
            Complemento = Complemento & "protocolo_envio, "
            Complemento = Complemento & "id_lote "
            Complemento = Complemento & ") Values ( "
            Complemento = Complemento & "'" & matricula & "', "
            ' vTipoArquivo 1 logs the start date as AFASTAMENTO. Otherwise FERIAS logs the start
            ' date, and every other case logs the return date as RETORNO. CDate parses the
            ' yyyy-MM-dd text built earlier.
            If vTipoArquivo = 1 Then
                Complemento = Complemento & "'AFASTAMENTO', "
                Complemento = Complemento & "'" & Format(CDate(dtIniAfast).Date, "yyyy-MM-dd") & "', "
            ElseIf vInfoComplementar = "FERIAS" Then
                Complemento = Complemento & "'FERIAS', "
                Complemento = Complemento & "'" & Format(CDate(dtIniAfast).Date, "yyyy-MM-dd") & "', "
            Else
                Complemento = Complemento & "'RETORNO', "
                Complemento = Complemento & "'" & Format(CDate(dtTermAfast).Date, "yyyy-MM-dd") & "', "
            End If
            Complemento = Complemento & "'" & classPrincipal.usuario.login & "', "
            Complemento = Complemento & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            Complemento = Complemento & "'" & EscaparSql(diretorioGeracao) & "', "
            Complemento = Complemento & "'" & Me.NomeArquivo & "', "
            Complemento = Complemento & "'" & codigoRetornoTS & "', "
            ' Backslashes are doubled and single quotes duplicated so that the service message
            ' cannot break the SQL string literal.
            Complemento = Complemento & "'" & Replace(Replace(msgRetornoTS, "\", "\\"), "'", "''") & "', "
            Complemento = Complemento & "NULL, "
            Complemento = Complemento & "NULL, "
            Complemento = Complemento & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            Complemento = Complemento & "NULL, "
            If protocoloTS <> "." Then
                Complemento = Complemento & "'" & protocoloTS & "', "
            Else
                Complemento = Complemento & "NULL, "
            End If
            Complemento = Complemento & "'" & Replace(Replace(loteEventosTS, "\", "\\"), "'", "''") & "' "
            Complemento = Complemento & ") "
            ' The cursor is reset on this failure path in case a caller set a wait cursor.
            If Not classMySQL.Executar(Complemento, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If
            ' The source event row is tied to the series code and event type so it can be matched
            ' to this generation later. vPkey is escaped the same way as the message.
            Complemento = "Update eventosEsocial SET id_arquivo_esocial = '" & CodSerie & "', evento_arquivo_esocial = '2230' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            If Not classMySQL.Executar(Complemento, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If
            ' A failed send has already been logged above, so here the method only reports the
            ' failure and returns False.
            If codigoRetornoTS = "500" Then
                MsgBox("Erro na geração do arquivo " & Me.NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If codigoRetornoTS <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & Me.NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            MsgBox("Arquivo " & Me.NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
            Return True
        Catch ex As Exception
            ' Any unexpected error, including CInt or CDate conversions, lands here. File number 1
            ' is released first so the next run can open it.
            Try
                FileClose(1)
            Catch w As Exception
            End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
