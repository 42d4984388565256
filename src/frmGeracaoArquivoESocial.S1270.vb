Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the send step yielded a result and a success message was shown.
    ''' vTipoDeEvento 2 marks a rectification and requires vRecibo. Any other value produces an
    ''' original event. vperApur is expected as year then month, as in YYYYMM. vPkey selects the
    ''' eventosEsocial row to link at the end. Every failure shows a message box and returns False
    ''' rather than throwing.
    ''' </summary>
    Public Function GerarS1270(ByVal vperApur As String, Optional ByVal vPkey As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        ' Every exception raised below, including failed CInt conversions and file errors, ends in
        ' the outer Catch, which closes file number 1 and shows the exception text.
        Try
            'S1270_20180410162942
            NomeArquivo = "S1270_" & Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo &= TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            ' The return name is derived before ".TX2" is appended, so it reads
            ' S1270_<timestamp>_retorno.xml rather than carrying the .TX2 extension.
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            ' Later steps swap this extension to find the files built from this one: ".XML" for
            ' the converted file and "_as.XML" for the signed file.
            NomeArquivo &= ".TX2"

            ' A single buffer holds each text line just before PrintLine writes it to file number
            ' 1.
            Dim LinhaRegistroTab1900 As String = String.Empty
            ' tpInsc "1" is written to both inscription-type fields of the file and to the
            ' database record.
            Dim tpInsc As String = "1"
            Dim nrInsc As String = String.Empty
            Dim dadosOpFGTS As String = "1"
            Dim trabImig As String = "1"
            Dim infoCNH As String = "1"
            ' This default is replaced by the configuration's "prefixo" column when that row is
            ' read. It must become numeric text before the CInt calls below.
            Dim verProc As String = "Folha.Net v" & Application.ProductVersion
            Dim lstSQL As String = String.Empty
            Dim Rst As New ADODB.Recordset

            ' The check below searches this comma-separated text with InStr, which looks for a
            ' substring. A code such as "1015" (taken from "101-5" after the hyphen is removed) is
            ' found at position 1, and so selects the 8-character form.
            Dim lstNaturezaJuridica As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim natJuridica As String = String.Empty
            Dim ideEmpregador As String = String.Empty
            Dim ideEmpregadorCIC As String = String.Empty
            Dim codLotacao As String = String.Empty
            Dim vrBcCp00 As String = String.Empty
            Dim vrBcCp15 As String = String.Empty
            Dim vrBcCp20 As String = String.Empty
            Dim vrBcCp25 As String = String.Empty
            Dim vrBcCp13 As String = String.Empty
            Dim vrBcFgts As String = String.Empty
            Dim vrDescCP As String = String.Empty

            Dim idArquivoEsocial As Long = 0
            Dim RetornoServicoCodigo = String.Empty
            Dim RetornoServicoDescricao = String.Empty
            Dim RetornoCSt = String.Empty
            Dim RetornoProtocolo = String.Empty
            Dim RetornoURL = String.Empty
            Dim CaminhoArquivo = String.Empty
            Dim ambiente As String = String.Empty
            Dim RetornoProtocoloEnvio As String = String.Empty

            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            'Dados principais
            '----------------------------------------------------------------------------------------------------------------------
            lstSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            If classMySQL.Consultar(lstSQL, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' Hyphens are stripped so a stored code like "101-5" can match the plain
                    ' four-digit entries in the list.
                    natJuridica = Replace(Rst.Fields("nat_juridica").Value, "-", "")
                    ' When the code is one of the list, only the first 8 digits of the CNPJ are
                    ' kept. Otherwise, an empty code too, the full CNPJ is used.
                    If natJuridica <> String.Empty AndAlso InStr(lstNaturezaJuridica, natJuridica) > 0 Then
                        ' Keeps only the first 8 characters. For a 14-character CNPJ, that is its
                        ' first eight digits.
                        ideEmpregador = Mid(Rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        ideEmpregador = Rst.Fields("cnpj").Value.ToString.Trim
                    End If
                    ' The company's id is used as the lotação code written to codLotacao_17 and
                    ' stored in codigo_lotacao.
                    codLotacao = Rst.Fields("id").Value.ToString.Trim
                    ' The full, untruncated CNPJ is kept separately. It is what both nrInsc fields
                    ' of the file and the numero_inscricao column receive, whatever the natureza
                    ' jurídica.
                    ideEmpregadorCIC = Rst.Fields("cnpj").Value.ToString.Trim
                End If
            End If

            ' The recordset is closed after each query so the same Rst object can be reused by the
            ' next Consultar call.
            If Rst IsNot Nothing Then
                Rst.Close()
            End If

            ' A failed query, or an empty Empresa table, leaves this empty as well, so both cases
            ' stop here.
            If ideEmpregador = String.Empty Then
                MsgBox("Cnpj não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If codLotacao = String.Empty Then
                MsgBox("Código da lotação não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            '----------------------------------------------------------------------------------------------------------------------

            Dim perApurSql As String = Replace(Replace(vperApur, "\", "\\"), "'", "''")
            ' The seven sums are subqueries over the period, each limited to collaborators with
            ' id_contrato 7. The outer join and filter decide whether a row comes back at
            ' all. A row returns only when some folha_det row in the period belongs to a
            ' collaborator with id_contrato 7. Several rows may come back with identical sums, and
            ' only the first is read. With no such row, every value stays empty and the check
            ' below stops the run.
            Dim filtroContrato As String = " And id_colaborador In (Select id From " & classPrincipal.mySqlDataBase & ".`colaborador` Where id_contrato = 7)"
            ' vrBcCp00, vrBcCp13 and vrBcFgts use the same base_inss = 1 filter and therefore
            ' always hold equal sums. vrBcCp15, vrBcCp20 and vrBcCp25 each filter on a folha_det
            ' flag column of the same name. vrDescCP sums every 'D' row. SUM over no matching rows
            ' yields NULL.
            lstSQL = "Select "
            lstSQL &= "(Select Sum(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".`folha_det` Where ano_mes = '" & perApurSql & "' And tipo = 'P' And Coalesce(base_inss,0) = 1" & filtroContrato & ") as vrBcCp00, "
            lstSQL &= "(Select Sum(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".`folha_det` Where ano_mes = '" & perApurSql & "' And tipo = 'P' And Coalesce(vrBcCp15 ,0) = 1" & filtroContrato & ") as vrBcCp15, "
            lstSQL &= "(Select Sum(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".`folha_det` Where ano_mes = '" & perApurSql & "' And tipo = 'P' And Coalesce(vrBcCp20 ,0) = 1" & filtroContrato & ") as vrBcCp20, "
            lstSQL &= "(Select Sum(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".`folha_det` Where ano_mes = '" & perApurSql & "' And tipo = 'P' And Coalesce(vrBcCp25 ,0) = 1" & filtroContrato & ") as vrBcCp25, "
            lstSQL &= "(Select Sum(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".`folha_det` Where ano_mes = '" & perApurSql & "' And tipo = 'P' And Coalesce(base_inss,0) = 1" & filtroContrato & ") as vrBcCp13, "
            lstSQL &= "(Select Sum(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".`folha_det` Where ano_mes = '" & perApurSql & "' And tipo = 'P' And Coalesce(base_inss,0) = 1" & filtroContrato & ") as vrBcFgts, "
            lstSQL &= "(Select Sum(IFNULL(valor,0)) From " & classPrincipal.mySqlDataBase & ".`folha_det` Where ano_mes = '" & perApurSql & "' And tipo = 'D'" & filtroContrato & ") as vrDescCP "
            lstSQL &= "From " & classPrincipal.mySqlDataBase & ".`folha_det` fd "
            lstSQL &= "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON fd.id_colaborador = c.id "
            lstSQL &= "Where fd.ano_mes = '" & perApurSql & "' "
            lstSQL &= "And c.id_contrato = 7 "
            If classMySQL.Consultar(lstSQL, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' A NULL sum arrives as DBNull, whose ToString is an empty string. A numeric
                    ' sum is turned into text using the current culture, so a comma-decimal
                    ' culture gives text such as "1234,50".
                    vrBcCp00 = Rst.Fields("vrBcCp00").Value.ToString.Trim
                    vrBcCp15 = Rst.Fields("vrBcCp15").Value.ToString.Trim
                    vrBcCp20 = Rst.Fields("vrBcCp20").Value.ToString.Trim
                    vrBcCp25 = Rst.Fields("vrBcCp25").Value.ToString.Trim
                    vrBcCp13 = Rst.Fields("vrBcCp13").Value.ToString.Trim
                    vrBcFgts = Rst.Fields("vrBcFgts").Value.ToString.Trim
                    vrDescCP = Rst.Fields("vrDescCP").Value.ToString.Trim

                    ' Assigning 0 to a String stores "0". An empty sum therefore becomes "0" and
                    ' is still reported as a zero base instead of stopping the run.
                    If vrBcCp00 = String.Empty Then
                        vrBcCp00 = 0
                    End If
                    If vrBcCp15 = String.Empty Then
                        vrBcCp15 = 0
                    End If
                    If vrBcCp20 = String.Empty Then
                        vrBcCp20 = 0
                    End If
                    If vrBcCp25 = String.Empty Then
                        vrBcCp25 = 0
                    End If
                    If vrBcCp13 = String.Empty Then
                        vrBcCp13 = 0
                    End If
                    If vrBcFgts = String.Empty Then
                        vrBcFgts = 0
                    End If
                    If vrDescCP = String.Empty Then
                        vrDescCP = 0
                    End If
                End If
            End If

            If Rst IsNot Nothing Then
                Rst.Close()
            End If

            ' All seven values are filled together in the block above or none is. When no row came
            ' back, this first check is the one that stops the method.
            If vrBcCp00 = String.Empty Then
                MsgBox("Base de cálculo INSS não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vrBcCp15 = String.Empty Then
                MsgBox("Base de cálculo para ap. especial de 15 anos não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vrBcCp20 = String.Empty Then
                MsgBox("Base de cálculo para ap. especial de 20 anos não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vrBcCp25 = String.Empty Then
                MsgBox("Base de cálculo para ap. especial de 25 anos não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vrBcCp13 = String.Empty Then
                MsgBox("Base de cálculo de 13.Salário não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vrBcFgts = String.Empty Then
                MsgBox("Base de cálculo de FGTS não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If
            If vrDescCP = String.Empty Then
                MsgBox("Base de cálculo de descontos não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            'Layout 2.4 - Geração 8 digitos
            LinhaRegistroTab1900 = "ID1"
            If Len(ideEmpregador) = 8 Then
                nrInsc = New String("0", 6)
                LinhaRegistroTab1900 &= ideEmpregador & nrInsc
            Else
                LinhaRegistroTab1900 &= ideEmpregador
            End If

            LinhaRegistroTab1900 &= Today.Year & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            LinhaRegistroTab1900 &= TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            nrInsc = New String("0", 5)
            LinhaRegistroTab1900 &= nrInsc

            ' The returned id names a subfolder of the output path and is stored in eventosEsocial
            ' at the end. A result of 0 stops the run before any folder or file is created.
            idArquivoEsocial = VerificarUltimoArquivoEnviado(1270)
            If idArquivoEsocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' The date is captured once, so every path built below uses the same ddMMyyyy folder
            ' even if the clock passes midnight during the run.
            Dim dateFolder As Date = Date.Now
            ' CreateDirectory also creates any missing parent levels, such as S1270 and the day
            ' folder.
            If Not IO.Directory.Exists(Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\") Then
                IO.Directory.CreateDirectory(Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\")
            End If

            ' A file with the same name exists only if a previous run produced the same
            ' second-level timestamp for this file id. It is deleted first.
            If IO.File.Exists(Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\" & NomeArquivo) Then
                IO.File.Delete(Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\" & NomeArquivo)
            End If

            ' Only the first row of configuracoes_esocial is read.
            lstSQL = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(lstSQL, Rst, True, True) Then
                If Not Rst.EOF Then
                    ' Only the first two characters are kept. They must convert with CInt when
                    ' tpAmb_8 is written, or the outer Catch ends the run.
                    ambiente = Strings.Left(Rst.Fields("ambiente").Value.ToString.Trim, 2)
                    ' A NULL prefix becomes empty, which the step below turns into "1".
                    verProc = IIf(IsDBNull(Rst.Fields("prefixo").Value), "", Rst.Fields("prefixo").Value)
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    ' On this path the recordset is closed before returning. Otherwise, it is
                    ' closed by the common check that follows.
                    Rst.Close()
                    Return False
                End If
            End If

            If Rst IsNot Nothing Then
                Rst.Close()
            End If

            If verProc <> String.Empty Then
                ' The prefix is normalised through an integer. For example, "007" becomes 7 and is
                ' stored back as "7". Non-numeric text throws and lands in the outer Catch.
                verProc = CInt(verProc)
            Else
                verProc = "1"
            End If

            ' File number 1 is released in case an earlier run left it open. Any error from
            ' closing an unopened number is ignored.
            Try : FileClose(1) : Catch ex As Exception : End Try
            ' Output mode creates the file, or truncates it if it exists, and file number 1 stays
            ' bound to it until FileClose.
            FileOpen(1, Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\" & NomeArquivo, OpenMode.Output)
            ' The TX2 content is a block opened by INCLUIRS1270 and closed by SALVARS1270. Each
            ' line between is field_number=value, and the INCLUIRREMUNAVNP_50 group is opened and
            ' saved inside it.
            LinhaRegistroTab1900 = "INCLUIRS1270"
            ' TAB(0) starts output at the first column. PrintLine ends each line with a line
            ' break.
            PrintLine(1, TAB(0), LinhaRegistroTab1900)

            ' A rectification writes indicator 2 followed by the receipt checked at the start. An
            ' original event writes only indicator 1.
            If vTipoDeEvento = 2 Then
                LinhaRegistroTab1900 = "indRetif_4=2"
                PrintLine(1, TAB(0), LinhaRegistroTab1900)
                LinhaRegistroTab1900 = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), LinhaRegistroTab1900)
            Else
                LinhaRegistroTab1900 = "indRetif_4=1" '1 - Original / 2 - Retificação
                PrintLine(1, TAB(0), LinhaRegistroTab1900)
            End If
            ' Takes characters 1-4 and 5-6 of the period, so a YYYYMM value is written as YYYY-MM.
            LinhaRegistroTab1900 = "perApur_7=" & Strings.Left(vperApur, 4) & "-" & Mid(vperApur, 5, 2)
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "tpAmb_8=" & CInt(ambiente)
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "procEmi_9=1" '1 - Aplicação do empregador
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "verProc_10=" & CInt(verProc)
            PrintLine(1, TAB(0), LinhaRegistroTab1900)

            LinhaRegistroTab1900 = "tpInsc_12=" & CInt(tpInsc) '1 - CNPJ
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            ' This field receives ideEmpregadorCIC, the full CNPJ, not the 8-character form.
            LinhaRegistroTab1900 = "nrInsc_13=" & ideEmpregadorCIC
            PrintLine(1, TAB(0), LinhaRegistroTab1900)

            LinhaRegistroTab1900 = "INCLUIRREMUNAVNP_50"
            PrintLine(1, TAB(0), LinhaRegistroTab1900)

            LinhaRegistroTab1900 = "tpInsc_26=" & CInt(tpInsc) '1 - CNPJ
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "nrInsc_27=" & ideEmpregadorCIC
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "codLotacao_17=" & codLotacao
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            ' Every dot is dropped, then the comma becomes the decimal point. For example,
            ' "1.234,50" becomes "1234.50", and "0" stays "0".
            LinhaRegistroTab1900 = "vrBcCp00_18=" & Replace(Replace(vrBcCp00, ".", ""), ",", ".")
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "vrBcCp15_19=" & Replace(Replace(vrBcCp15, ".", ""), ",", ".")
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "vrBcCp20_20=" & Replace(Replace(vrBcCp20, ".", ""), ",", ".")
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "vrBcCp25_21=" & Replace(Replace(vrBcCp25, ".", ""), ",", ".")
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "vrBcCp13_22=" & Replace(Replace(vrBcCp13, ".", ""), ",", ".")
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "vrBcFgts_23=" & Replace(Replace(vrBcFgts, ".", ""), ",", ".")
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            LinhaRegistroTab1900 = "vrDescCP_24=" & Replace(Replace(vrDescCP, ".", ""), ",", ".")
            PrintLine(1, TAB(0), LinhaRegistroTab1900)


            LinhaRegistroTab1900 = "SALVARREMUNAVNP_50"
            PrintLine(1, TAB(0), LinhaRegistroTab1900)

            LinhaRegistroTab1900 = "SALVARS1270"
            PrintLine(1, TAB(0), LinhaRegistroTab1900)
            ' The file must be closed before the path is handed to the converter below, so all
            ' buffered lines are flushed to disk.
            Try : FileClose(1) : Catch ex As Exception : End Try

            '  Iniciando a geração do Evento
            '=======================================================================
            'Servidor de destino.
            If Not tecnospeed_configuracao_componente() Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                Try : FileClose(1) : Catch ex As Exception : End Try
                ' The conversion is expected to leave an .XML file with the same base name beside
                ' the .TX2. The signing step looks for exactly that name.
                If Not tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\" & NomeArquivo) Then
                    MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If

                Try : FileClose(1) : Catch ex As Exception : End Try
                ' After signing, the file sent is the one ending in "_as.XML", which the sending
                ' call below expects next to the converted file.
                If Not tecnospeed_assinar_evento(Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) Then
                    MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                Else
                    Try
                        ' The send result is either "500" or text in the form
                        ' protocol|description.
                        RetornoProtocoloEnvio = tecnospeed_enviar_lote_eventos(Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 1)

                        If RetornoProtocoloEnvio = "500" Then
                            MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            RetornoServicoCodigo = "500"
                            RetornoServicoDescricao = "Erro no serviço"
                            CaminhoArquivo = ""
                            RetornoProtocolo = ""
                        Else
                            ' "201" is the method's own success marker, not a value read from the
                            ' service. Only "500" or "201" is ever assigned.
                            RetornoServicoCodigo = "201"
                            ' For a result such as "ABC|OK", InStr finds "|" at position 4. The
                            ' description becomes "OK" and the protocol becomes "ABC". Text
                            ' without "|" makes InStr return 0, so the protocol step calls Mid
                            ' with length -1, which throws. The Catch below then records code 500.
                            RetornoServicoDescricao = Trim(Mid(RetornoProtocoloEnvio, InStr(RetornoProtocoloEnvio, "|") + 1, Len(RetornoProtocoloEnvio)))
                            CaminhoArquivo = ""
                            RetornoProtocolo = Trim(Mid(RetornoProtocoloEnvio, 1, InStr(RetornoProtocoloEnvio, "|") - 1))
                        End If
                    Catch ex As Exception
                        RetornoServicoCodigo = "500"
                        RetornoServicoDescricao = "Erro no serviço"
                        CaminhoArquivo = ""
                        RetornoProtocolo = ""
                    End Try

                    If RetornoProtocolo <> String.Empty Then
                        ' The batch query is made only when a protocol was parsed. Its result
                        ' replaces the send result, and an empty query result is treated as a
                        ' failure further down.
                        RetornoProtocoloEnvio = tecnospeed_consultar_lote_eventos(RetornoProtocolo, "1270", 0)
                    End If

                    ' The stored directory is the full path of the signed file, not only the
                    ' folder.
                    RetornoURL = Diretorio & "\S1270\" & Format(dateFolder, "ddMMyyyy") & "\" & idArquivoEsocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

                    'Gravar dados do arquivo na tabela
                    lstSQL = "Insert Into arquivo_esocial_s_1270 ("
                    ' The 22 columns listed here must stay in the same order as the 22 values
                    ' appended below.
                    lstSQL &= "tipo_inscricao, "
                    lstSQL &= "numero_inscricao, "
                    lstSQL &= "codigo_lotacao, "
                    lstSQL &= "vrBcCp00, "
                    lstSQL &= "vrBcCp15, "
                    lstSQL &= "vrBcCp20, "
                    lstSQL &= "vrBcCp25, "
                    lstSQL &= "vrBcCp13, "
                    lstSQL &= "vrBcFgts, "
                    lstSQL &= "vrDescCP, "
                    lstSQL &= "usuario, "
                    lstSQL &= "data_geracao, "
                    lstSQL &= "diretorio_geracao, "
                    lstSQL &= "nome_arquivo, "
                    lstSQL &= "codigo_geracao, "
                    lstSQL &= "descricao_geracao, "
                    lstSQL &= "codigo_retorno, "
                    lstSQL &= "descricao_retorno, "
                    lstSQL &= "data_envio, "
                    lstSQL &= "data_retorno, "
                    lstSQL &= "protocolo_envio "
                    ' The protocol returned by the send is stored in id_lote, while
                    ' protocolo_envio receives NULL.
                    lstSQL &= ", id_lote "
                    lstSQL &= ") Values ( "
                    lstSQL &= "'" & tpInsc & "', "
                    ' The full CNPJ is preferred. The 8-character form is used only when the full
                    ' value is empty.
                    If ideEmpregadorCIC <> String.Empty Then
                        lstSQL &= "'" & ideEmpregadorCIC & "', "
                    Else
                        lstSQL &= "'" & ideEmpregador & "', "
                    End If
                    lstSQL &= "'" & codLotacao & "', "
                    ' Amounts are stored with the same dot-decimal conversion used for the TX2
                    ' lines.
                    lstSQL &= "'" & Replace(Replace(vrBcCp00, ".", ""), ",", ".") & "', "
                    lstSQL &= "'" & Replace(Replace(vrBcCp15, ".", ""), ",", ".") & "', "
                    lstSQL &= "'" & Replace(Replace(vrBcCp20, ".", ""), ",", ".") & "', "
                    lstSQL &= "'" & Replace(Replace(vrBcCp25, ".", ""), ",", ".") & "', "
                    lstSQL &= "'" & Replace(Replace(vrBcCp13, ".", ""), ",", ".") & "', "
                    lstSQL &= "'" & Replace(Replace(vrBcFgts, ".", ""), ",", ".") & "', "
                    lstSQL &= "'" & Replace(Replace(vrDescCP, ".", ""), ",", ".") & "', "
                    lstSQL &= "'" & classPrincipal.usuario.login & "', "
                    lstSQL &= "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', "
                    lstSQL &= "'" & EscaparSql(RetornoURL) & "', "
                    lstSQL &= "'" & NomeArquivo & "', "
                    lstSQL &= "'" & RetornoServicoCodigo & "', "
                    ' The service description can hold arbitrary text, so it is escaped the same
                    ' way as the period before being quoted.
                    lstSQL &= "'" & Replace(Replace(RetornoServicoDescricao, "\", "\\"), "'", "''") & "', "
                    lstSQL &= "NULL, " 'codigoRetorno
                    lstSQL &= "NULL, " 'descricaoRetorno
                    lstSQL &= "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', " 'dataEnvio
                    lstSQL &= "NULL, " 'dataRetorno
                    lstSQL &= "NULL " 'protocoloEnvio
                    lstSQL &= ", '" & Replace(Replace(RetornoProtocolo, "\", "\\"), "'", "''") & "' "
                    lstSQL &= ") "

                    ' The record is inserted even when the send failed with code 500, so every
                    ' attempt that reaches this point leaves a row in arquivo_esocial_s_1270.
                    If Not classMySQL.Executar(lstSQL, True, True, 0) Then
                        MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Cursor = Cursors.Default
                        Return False
                    End If

                    ' Links the pending event row, found by pkey, to this file id and event number
                    ' 1270. The same escaping keeps the key inside its quoted literal.
                    lstSQL = "Update eventosEsocial SET id_arquivo_esocial = '" & idArquivoEsocial & "', evento_arquivo_esocial = '1270' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
                    If Not classMySQL.Executar(lstSQL, True, True, 0) Then
                        MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                        Cursor = Cursors.Default
                        Return False
                    End If
                End If

                ' Checked only after both database writes, so a failed transmission is still
                ' logged before False is returned.
                If RetornoServicoCodigo = "500" Or RetornoProtocoloEnvio = String.Empty Then
                    MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
                If RetornoServicoCodigo <> "201" Then
                    MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            ' Reached only after the send step produced a result and both database writes
            ' succeeded.
            MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", MsgBoxStyle.Information, "Folha.Net")
            Return True
        Catch ex As Exception
            ' File number 1 may still be open when an exception hits mid-write, so it is closed
            ' here. Errors from that close are ignored.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
