' Builds, transmits and logs one eSocial S-1210 payment event for a single collaborator. It first
' checks the rectification receipt and the period, reads the employer cnpj, confirms that payroll,
' thirteenth-salary, vacation or termination rows exist, and reads the collaborator's CPF. It then
' writes a TX2 file of command lines and key=value lines through the fixed file number 1 under
' Diretorio\S1210\ddMMyyyy\<id>\Envio. Helper functions then configure the component and convert,
' sign and send that file, in that order. The send result, successful or not, is inserted into
' arquivo_esocial_s_1210, and the matching eventosEsocial row is linked to the output id. Every
' failure path shows a message box and returns False.
Imports System.IO
Imports System.Xml
Imports System.Runtime.InteropServices
Imports ADODB
Imports Modulos

Partial Public Class frmGeracaoArquivoESocial
    Inherits Form

    'Tabela 19
    Public Function GerarS1210(ByVal vTipoMovimento As Integer, ByVal vIdColaborador As Integer, ByVal vindApuracao As Integer, ByVal vperApur As String, Optional ByVal vPkey As String = "", Optional ByVal vInfoComplementar As String = "", Optional ByVal vRecibo As String = "", Optional ByVal vTipoDeEvento As Integer = 1) As Boolean
        ' Any exception not handled by an inner Try ends in the final Catch, which releases file
        ' number 1 and returns False; True is returned only from the closing outcome check.
        Try

            ' The base name is S1210_ followed by a 14-digit yyyyMMddHHmmss stamp; month, day,
            ' hour, minute and second are each padded to two digits, so the stamp always has a
            ' fixed width. NomeArquivo and NomeArquivoRetorno are not declared in this method, so
            ' they still hold this run's names after it returns.
            NomeArquivo = "S1210_" & Year(Today) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            NomeArquivo = NomeArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")
            NomeArquivoRetorno = NomeArquivo & "_retorno.xml"
            ' The .XML and _as.XML names used later come from Replace on this exact .TX2 suffix,
            ' so changing the extension here breaks the conversion, signing and sending paths.
            NomeArquivo = NomeArquivo & ".TX2"

            Dim sIdArquivo As String = String.Empty
            ' Written unchanged as tpInsc_12 in the file header.
            Dim iTipoInscricao As String = "1"
            Dim iInscricaoEmpresa As String = String.Empty
            Dim iDetalheArquivo As String = String.Empty
            Dim iIndRetificacao As String = "1"
            Dim iTipoPagamento As String = "1"
            Dim iProcEmi As String = "1"
            ' Starts as the application version, but the prefixo setting read from
            ' configuracoes_esocial replaces it whenever that query returns a row.
            Dim cVersaoProcesso As String = Application.ProductVersion
            Dim sSQL As String = String.Empty
            ' rst serves the main queries and is closed before each reuse; rst1 serves only the
            ' vacation (ferias) lookups.
            Dim rst As New Recordset
            Dim rst1 As New Recordset


            ' Legal-nature codes held without hyphens, compared against the company's code
            ' anywhere in the list.
            Dim iNaturezaJuridica As String = "1015, 1040, 1074, 1104, 1139, 1163, 1198, 1252, 1287, 1317, 1341"
            Dim sNaturezaJuridica As String = String.Empty
            Dim iCpfTrabalhador As String = String.Empty
            Dim iPerApurNR As String = String.Empty
            Dim iIdentificacaoPeriodo As String = String.Empty
            Dim iPercRef As String = String.Empty
            Dim iPgtAnt As String = String.Empty
            Dim iPerApurP As String = String.Empty
            Dim iPerFerias As String = String.Empty
            Dim iQtdePeriodoAquisitivo As String = String.Empty
            Dim ProcJudicial As String = "0"
            Dim iideEstab = "1"
            Dim iideEstabLota = "S"
            Dim iinfoEstabLota = "S"
            Dim iuf As String = String.Empty
            Dim id_arquivo_esocial As Long = 0
            Dim sCodigoRetorno As String = String.Empty
            Dim sDescricaoRetorno As String = String.Empty
            Dim vLote As String = String.Empty
            Dim sArquivoRetorno As String = String.Empty
            Dim sProtocolo As String = String.Empty
            Dim sXmlRetorno As String = String.Empty
            Dim iPgtRes As Integer = 0
            Dim sAcao As String = String.Empty
            Dim sAmbiente As String = String.Empty
            Dim sPrefixoEmpregador As String = String.Empty
            Dim sRecibo As String = String.Empty

            ' Event type 2 is a rectification and must carry the receipt of the event it corrects,
            ' so an empty vRecibo stops the run before any query or file is made. The Integer is
            ' compared with the string "2" through implicit conversion.
            If vTipoDeEvento = "2" Then
                If vRecibo = String.Empty Then
                    MsgBox("Recibo não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            ' Both period copies are DesFormatar results of the same input, and only the numeric
            ' test below uses them as a gate. Later code also slices vperApur directly, reading
            ' characters 1 to 4 as the year and 5 to 6 as the month.
            iPerApurNR = DesFormatar(vperApur)
            iPercRef = DesFormatar(vperApur)

            If Not IsNumeric(iPerApurNR) Then
                MsgBox("Período de apuração em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Fills the employer inscription from the first company row; if no row is returned,
            ' iInscricaoEmpresa stays empty and nrInsc_13 is written blank.
            sSQL = "Select * From " & classPrincipal.mySqlDataBase & ".`Empresa`"
            If classMySQL.Consultar(sSQL, rst, True, True) Then
                If Not rst.EOF Then
                    sNaturezaJuridica = Replace(rst.Fields("nat_juridica").Value, "-", "")
                    ' The match is a substring search over the whole list text, so a code matches
                    ' wherever it appears in it. An empty code also matches, because InStr returns
                    ' 1 for an empty search string. A match keeps only the first eight characters
                    ' of the cnpj; otherwise the full trimmed cnpj is used.
                    If InStr(iNaturezaJuridica, sNaturezaJuridica) > 0 Then
                        iInscricaoEmpresa = Mid(rst.Fields("cnpj").Value.ToString.Trim, 1, 8)
                    Else
                        iInscricaoEmpresa = rst.Fields("cnpj").Value.ToString.Trim
                    End If
                End If
            End If
            ' rst is closed after each query because the same Recordset object is reopened by the
            ' next Consultar call.
            If Not rst Is Nothing Then rst.Close()

            ' vTipoMovimento 1 covers payroll when vindApuracao is 0 (monthly) and thirteenth
            ' salary for any other vindApuracao; every other movement value is handled as
            ' termination. This first pass only checks that paying rows exist, and the values are
            ' queried again when the file is written.
            If vTipoMovimento = 1 Then
                If vindApuracao = 0 Then

                    ' Monthly payroll is matched on the first six characters of the period, the
                    ' same text that is later stored as competencia.
                    iPerApurP = Mid(vperApur, 1, 6)

                    'Buscar adiantamentos
                    sSQL = "Select * "
                    sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`folha_det` "
                    sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And Ifnull(valor, 0) > 0 "
                    sSQL = sSQL & "And ano_mes = '" & iPerApurP & "' "
                    ' An empty result stops the run only when vInfoComplementar is empty; any
                    ' non-empty value lets it continue, so a month with vacation pay alone can
                    ' reach the ferias check below. A failed query always stops the run.
                    If classMySQL.Consultar(sSQL, rst, True, True) Then
                        If rst.EOF Then
                            If vInfoComplementar = "" Then
                                MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                                Return False
                            End If
                        End If
                    Else
                        MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        Return False
                    End If
                Else
                    ' Thirteenth salary keeps only the four-digit year, to match the ano column.
                    iPerApurP = Mid(vperApur, 1, 4)

                    sSQL = "Select * "
                    sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`decimoterceiro_det` "
                    sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And Ifnull(valor, 0) > 0 "
                    sSQL = sSQL & "And ano = '" & iPerApurP & "' "
                    If classMySQL.Consultar(sSQL, rst, True, True) Then
                        If rst.EOF Then
                            If vInfoComplementar = "" Then
                                MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                                Return False
                            End If
                        End If
                    Else
                        MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        Return False
                    End If
                End If
                ' iPerFerias holds the yyyy-MM form used by the vacation filters; iPerApurP keeps
                ' the form used by the ano_mes filters and the competencia column.
                If vInfoComplementar = "FERIAS" Then
                    ' The filters compare this seven-character text with the first seven
                    ' characters of periodo_ferias_inicial, so that column must begin with year,
                    ' hyphen and month.
                    iPerFerias = Mid(vperApur, 1, 4) & "-" & Mid(vperApur, 1 + 4, 2)
                    sSQL = "Select * "
                    sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`ferias` "
                    sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And Ifnull(valorSalarioReceber, 0) > 0 "
                    sSQL = sSQL & "And substring(periodo_ferias_inicial,1,7) = '" & iPerFerias & "' "
                    If classMySQL.Consultar(sSQL, rst1, True, True) Then
                        If rst1.EOF Then
                            MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            Return False
                        Else
                            ' Setting iPgtRes to 1 is the only way the later ferias fallbacks for
                            ' the CPF and the payment block are enabled; it stays 0 whenever
                            ' vInfoComplementar is not FERIAS.
                            iPgtRes = 1
                        End If
                        If Not rst1 Is Nothing Then rst1.Close()
                    Else

                        MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        Return False
                    End If
                End If
            Else

                ' Termination rows are not filtered by period; this four-digit year is used only
                ' as the competencia value stored in the log.
                iPerApurP = Mid(vperApur, 1, 4)

                sSQL = "Select * "
                sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`rescisao` r "
                sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao_det` re ON r.id_colaborador = re.id_colaborador  "
                sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON r.id_colaborador = c.id "
                sSQL = sSQL & "Where r.id_colaborador = " & vIdColaborador & " "
                ' For termination, rescisao must join to both rescisao_det and colaborador for
                ' this collaborator, or the run stops.
                If classMySQL.Consultar(sSQL, rst, True, True) Then
                    If rst.EOF Then
                        MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        Return False
                    End If
                Else

                    MsgBox("Registros não localizados. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If

            If Not rst Is Nothing Then rst.Close()

            If vTipoMovimento = 1 Then
                If vindApuracao = 0 Then
                    iIdentificacaoPeriodo = 1
                    sSQL = "Select c.cpf As cpfBenef "
                    sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`folha` f "
                    sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`folha_det` fo ON f.id_colaborador = fo.id_colaborador  "
                    sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON f.id_colaborador = c.id "
                    sSQL = sSQL & "Where f.id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And fo.ano_mes = '" & iPerApurP & "' "
                Else
                    sSQL = "Select c.cpf As cpfBenef "
                    sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`decimoterceiro` f "
                    sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`decimoterceiro_det` fo ON f.id_colaborador = fo.id_colaborador  "
                    sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON f.id_colaborador = c.id "
                    sSQL = sSQL & "Where f.id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And fo.ano = '" & iPerApurP & "' "
                End If
                ' The DesFormatar result of the CPF must be exactly 11 characters long, or the run
                ' stops before any file is written.
                If classMySQL.Consultar(sSQL, rst, True, True) Then
                    If Not rst.EOF Then
                        iCpfTrabalhador = DesFormatar(rst.Fields("cpfBenef").Value.ToString.Trim)
                        If iCpfTrabalhador.Trim.Length <> 11 Then
                            MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            Return False
                        End If
                    Else
                        ' When the payroll join finds nothing but the vacation check succeeded,
                        ' the CPF is taken through the ferias table for the same yyyy-MM period
                        ' instead.
                        If iPgtRes = 1 Then
                            sSQL = "Select c.cpf As cpfBenef "
                            sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`ferias` f "
                            sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON f.id_colaborador = c.id "
                            sSQL = sSQL & "Where f.id_colaborador = " & vIdColaborador & " "
                            sSQL = sSQL & "And substring(periodo_ferias_inicial,1,7) = '" & iPerFerias & "' "
                            If classMySQL.Consultar(sSQL, rst1, True, True) Then
                                If Not rst1.EOF Then
                                    iCpfTrabalhador = DesFormatar(rst1.Fields("cpfBenef").Value.ToString.Trim)
                                Else
                                    MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                                    Return False
                                End If
                                If Not rst1 Is Nothing Then rst1.Close()
                            Else

                                MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                                Return False
                            End If
                        Else
                            MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            Return False
                        End If
                    End If
                Else
                    MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")

                    Return False
                End If
            Else
                ' The termination CPF comes from the same three-table join used in the existence
                ' check, with the same 11-character rule.
                iIdentificacaoPeriodo = 2
                sSQL = "Select c.cpf As cpfBenef "
                sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`rescisao` r "
                sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`rescisao_det` re ON r.id_colaborador = re.id_colaborador  "
                sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON r.id_colaborador = c.id "
                sSQL = sSQL & "Where r.id_colaborador = " & vIdColaborador & " "
                If classMySQL.Consultar(sSQL, rst, True, True) Then
                    If Not rst.EOF Then
                        iCpfTrabalhador = DesFormatar(rst.Fields("cpfBenef").Value.ToString.Trim)
                        If iCpfTrabalhador.Trim.Length <> 11 Then
                            MsgBox("Cpf do colaborador em formato incorreto. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                            Return False
                        End If
                    Else

                        MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                        Return False
                    End If
                Else

                    MsgBox("Colaborador não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    Return False
                End If
            End If
            If Not rst Is Nothing Then rst.Close()


            'dados de filho
            sSQL = "Select * "
            sSQL = sSQL & "From " & classPrincipal.mySqlDataBase & ".`colaborador_filho` "
            sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
            If classMySQL.Consultar(sSQL, rst, True, True) Then
                If Not rst.EOF Then
                    iQtdePeriodoAquisitivo = "1"
                End If
            End If
            If Not rst Is Nothing Then rst.Close()

            '#################################################
            '#Inicio do Layout Novo S-1210
            '#################################################

            'Identificação do Empregador
            sIdArquivo = "ID" & "1"

            If Len(iInscricaoEmpresa) = 8 Then
                iDetalheArquivo = New String("0", 6)
                sIdArquivo = sIdArquivo & iInscricaoEmpresa & iDetalheArquivo
            Else
                sIdArquivo = sIdArquivo & iInscricaoEmpresa
            End If

            sIdArquivo = sIdArquivo & Year(Today) & Today.Month.ToString.PadLeft(2, "0") & Today.Day.ToString.PadLeft(2, "0")
            sIdArquivo = sIdArquivo & TimeOfDay.Hour.ToString.PadLeft(2, "0") & TimeOfDay.Minute.ToString.PadLeft(2, "0") & TimeOfDay.Second.ToString.PadLeft(2, "0")

            iDetalheArquivo = New String("0", 5)
            sIdArquivo = sIdArquivo & iDetalheArquivo

            '########################################################
            id_arquivo_esocial = VerificarUltimoArquivoEnviado(1210)

            ' VerificarUltimoArquivoEnviado(1210) must return a non-zero id, because that id names
            ' the folder between the date and Envio; a zero aborts before any folder is created.
            If id_arquivo_esocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            ' Captured once, so every path built below uses the same ddMMyyyy folder even if the
            ' run crosses midnight.
            Dim dtData As DateTime = DateTime.Now

            ' Output goes to Diretorio\S1210\ddMMyyyy\<id>\Envio\; CreateDirectory builds any
            ' missing intermediate folders.
            If Not Directory.Exists(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\")
            End If

            ' A leftover file with the same name is deleted before writing.
            If File.Exists(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & NomeArquivo)
            End If

            '########################################################
            id_arquivo_esocial = VerificarUltimoArquivoEnviado(1210)

            ' Every path from here on is built from this second result, so the folder and the
            ' leftover-file check are repeated for it.
            If id_arquivo_esocial = 0 Then
                MsgBox("ID tabela eSocial não localizada. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            If Not Directory.Exists(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\") Then
                Directory.CreateDirectory(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\")
            End If

            If File.Exists(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & NomeArquivo) Then
                File.Delete(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & NomeArquivo)
            End If

            ' Only the first two characters of ambiente are kept, and they later pass through CInt
            ' for tpAmb, so that text must start with digits. An empty value makes CInt throw,
            ' which ends in the outer Catch. A query that succeeds with no row stops the run after
            ' closing rst.
            sSQL = "Select * From configuracoes_esocial "
            If classMySQL.Consultar(sSQL, rst, True, True) Then
                If Not rst.EOF Then
                    sAmbiente = (Strings.Left(rst.Fields("ambiente").Value.ToString.Trim, 2))
                    cVersaoProcesso = (IIf(IsDBNull(rst.Fields("prefixo").Value), "", rst.Fields("prefixo").Value))
                Else
                    MsgBox("Ambiente não localizado. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    rst.Close()
                    Return False
                End If
            End If

            If Not rst Is Nothing Then rst.Close()

            ' A prefix is normalized through CInt, so text such as 007 becomes 7. An empty prefix,
            ' including a NULL column, falls back to 1.
            If cVersaoProcesso <> String.Empty Then
                cVersaoProcesso = CInt(cVersaoProcesso)
            Else
                cVersaoProcesso = "1"
            End If

            Try

                ' File number 1 is a fixed handle. Closing it first frees it if it was left open,
                ' and the empty Catch ignores the error when nothing is open.
                FileClose(1)

            Catch ex As Exception

            End Try

            ' OpenMode.Output creates the file or truncates an existing one.
            FileOpen(1, Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & NomeArquivo, OpenMode.Output)

            '########################################################

            sAcao = "INCLUIRS1210"
            ' The TX2 content is a sequence of lines, each starting at the first column.
            ' INCLUIRS1210 opens the event, key=value lines fill its fields, each payment is
            ' wrapped between INCLUIRINFOPGTO_50 and SALVARINFOPGTO_50, and SALVARS1210 closes the
            ' event. Header fields must therefore be written before any payment block.
            PrintLine(1, TAB(0), sAcao)

            ' A rectification writes indRetif_4=2 followed by the receipt being corrected; an
            ' original event writes only indRetif_4=1.
            If vTipoDeEvento = 2 Then
                sAcao = "indRetif_4=2"
                PrintLine(1, TAB(0), sAcao)
                sAcao = "nrRecibo_5=" & vRecibo
                PrintLine(1, TAB(0), sAcao)
            Else
                sAcao = "indRetif_4=1"
                PrintLine(1, TAB(0), sAcao)
            End If

            ' Rewrites the period from yyyyMM to yyyy-MM using characters 1 to 4 and 5 to 6 of
            ' vperApur.
            sAcao = "perApur_7=" & Mid(vperApur, 1, 4) & "-" & Mid(vperApur, 5, 2)
            PrintLine(1, TAB(0), sAcao)
            sAcao = "tpAmb_8=" & CInt(sAmbiente)
            PrintLine(1, TAB(0), sAcao)
            sAcao = "procEmi_9=" & iProcEmi
            PrintLine(1, TAB(0), sAcao)
            sAcao = "verProc_10=" & cVersaoProcesso
            PrintLine(1, TAB(0), sAcao)
            sAcao = "tpInsc_12=" & iTipoInscricao
            PrintLine(1, TAB(0), sAcao)
            ' nrInsc_13 carries the eight-character root or the full cnpj chosen when the company
            ' row was read.
            sAcao = "nrInsc_13=" & iInscricaoEmpresa
            PrintLine(1, TAB(0), sAcao)
            sAcao = "cpfBenef_15=" & iCpfTrabalhador
            PrintLine(1, TAB(0), sAcao)

            ' Monthly payroll writes at most two blocks (regular pay, then advances), thirteenth
            ' salary writes one block per row, and termination writes one aggregated block.
            If vTipoMovimento = 1 Then
                If vindApuracao = 0 Then
                    ' Regular pay leaves out rows whose description contains ADIANTAMENTO and sums
                    ' the rest per id_folha and payment date. id_folha is the collaborator id
                    ' joined to ano_mes, so collaborator 57 gives 57 followed by the period text.
                    ' Only the current row is written, so when there are several payment dates
                    ' only the first group returned produces a block.
                    sSQL = "Select concat(id_colaborador,ano_mes) id_folha, sum(valor) As valor, dtPagto "
                    sSQL = sSQL & "From folha_det "
                    sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And Ifnull(valor, 0) > 0 "
                    sSQL = sSQL & "And ano_mes = '" & iPerApurP & "' "
                    sSQL = sSQL & "And Tipo='P' "
                    sSQL = sSQL & "And Ifnull(descricao, '') not like '%ADIANTAMENTO%' "
                    sSQL = sSQL & "group by id_folha, dtPagto "
                    If classMySQL.Consultar(sSQL, rst, True, True) Then
                        If rst.RecordCount > 0 Then
                            sAcao = "INCLUIRINFOPGTO_50"
                            PrintLine(1, TAB(0), sAcao)

                            ' dtPagto is rearranged by position (characters 7 to 10, then 4 to 5,
                            ' then 1 to 2), which turns text that starts as dd/MM/yyyy into
                            ' yyyy-MM-dd. The output relies on that layout.
                            sAcao = "dtPgto_19=" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 7, 4) & "-" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 4, 2) & "-" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 1, 2)
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "tpPgto_20=1"
                            PrintLine(1, TAB(0), sAcao)
                            ' perRef splits the DesFormatar copy of the period into yyyy-MM the
                            ' same way perApur is split.
                            sAcao = "perRef_22=" & Mid(iPercRef, 1, 4) & "-" & Mid(iPercRef, 5, 2)
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "ideDmDev_23=" & rst.Fields("id_folha").Value.ToString.Trim
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "vrLiq_24=" & rst.Fields("Valor").Value.ToString.Trim
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "SALVARINFOPGTO_50"
                            PrintLine(1, TAB(0), sAcao)
                        Else
                            ' When there are no regular pay rows, a vacation month writes its
                            ' block from the ferias table instead, using valorSalarioReceber as
                            ' the net value and the pagamento column as the payment date.
                            If iPgtRes = 1 Then
                                sSQL = "Select concat(id_colaborador,ano_mes) as id_folha, valorSalarioReceber As valor, pagamento as dtPagto "
                                sSQL = sSQL & "From ferias "
                                sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
                                sSQL = sSQL & "And Ifnull(valorSalarioReceber, 0) > 0 "
                                sSQL = sSQL & "And substring(periodo_ferias_inicial,1,7) = '" & iPerFerias & "' "
                                If classMySQL.Consultar(sSQL, rst1, True, True) Then
                                    If rst1.RecordCount > 0 Then
                                        sAcao = "INCLUIRINFOPGTO_50"
                                        PrintLine(1, TAB(0), sAcao)
                                        sAcao = "dtPgto_19=" & Mid(rst1.Fields("dtPagto").Value.ToString.Trim, 7, 4) & "-" & Mid(rst1.Fields("dtPagto").Value.ToString.Trim, 4, 2) & "-" & Mid(rst1.Fields("dtPagto").Value.ToString.Trim, 1, 2)
                                        PrintLine(1, TAB(0), sAcao)
                                        sAcao = "tpPgto_20=1"
                                        PrintLine(1, TAB(0), sAcao)
                                        sAcao = "perRef_22=" & Mid(iPercRef, 1, 4) & "-" & Mid(iPercRef, 5, 2)
                                        PrintLine(1, TAB(0), sAcao)
                                        sAcao = "ideDmDev_23=" & rst1.Fields("id_folha").Value.ToString.Trim
                                        PrintLine(1, TAB(0), sAcao)
                                        sAcao = "vrLiq_24=" & rst1.Fields("Valor").Value.ToString.Trim
                                        PrintLine(1, TAB(0), sAcao)
                                        sAcao = "SALVARINFOPGTO_50"
                                        PrintLine(1, TAB(0), sAcao)
                                    End If
                                End If

                            End If
                        End If
                    End If
                    ' Both recordsets are closed inside a Try because, on this path, either one
                    ' may already be closed or never opened.
                    Try
                        If Not rst Is Nothing Then rst.Close()
                        If Not rst1 Is Nothing Then rst1.Close()
                    Catch ex As Exception

                    End Try

                    ' Advances are summed separately and, when present, produce a second block
                    ' with the same ideDmDev pattern as regular pay.
                    sSQL = "Select concat(id_colaborador,ano_mes) id_folha, SUM(IFNULL(valor,0)) As valor, dtPagto "
                    sSQL = sSQL & "From folha_det "
                    sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And Ifnull(valor, 0) > 0 "
                    sSQL = sSQL & "And ano_mes = '" & iPerApurP & "' "
                    sSQL = sSQL & "And descricao like '%ADIANTAMENTO%' "
                    sSQL = sSQL & "group by id_folha, dtPagto "

                    If classMySQL.Consultar(sSQL, rst, True, True) Then
                        If rst.RecordCount > 0 Then
                            sAcao = "INCLUIRINFOPGTO_50"
                            PrintLine(1, TAB(0), sAcao)

                            sAcao = "dtPgto_19=" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 7, 4) & "-" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 4, 2) & "-" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 1, 2)
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "tpPgto_20=1"
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "perRef_22=" & Mid(iPercRef, 1, 4) & "-" & Mid(iPercRef, 5, 2)
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "ideDmDev_23=" & rst.Fields("id_folha").Value.ToString.Trim
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "vrLiq_24=" & rst.Fields("Valor").Value.ToString.Trim
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "SALVARINFOPGTO_50"
                            PrintLine(1, TAB(0), sAcao)
                        End If
                    End If

                    If Not rst Is Nothing Then rst.Close()
                Else

                    ' Thirteenth-salary rows for the year are written in id order, one block per
                    ' row, so several installments become several blocks; no rows means no payment
                    ' block.
                    sSQL = "Select concat(id_colaborador,ano_mes) as id, IFNULL(valor,0) As valor, IFNULL(parcela,0) As parcela, dtPagto "
                    sSQL = sSQL & "From decimoTerceiro_det "
                    sSQL = sSQL & "Where id_colaborador = " & vIdColaborador & " "
                    sSQL = sSQL & "And Ifnull(valor, 0) > 0 "
                    sSQL = sSQL & "And ano = '" & iPerApurP & "' "
                    sSQL = sSQL & "And tipo = 'P' "
                    sSQL = sSQL & "Order By id "
                    If classMySQL.Consultar(sSQL, rst, True, True) Then
                        Do While Not rst.EOF
                            sAcao = "INCLUIRINFOPGTO_50"
                            PrintLine(1, TAB(0), sAcao)

                            sAcao = "dtPgto_19=" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 7, 4) & "-" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 4, 2) & "-" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 1, 2)
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "tpPgto_20=1"
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "perRef_22=" & Mid(iPercRef, 1, 4) & "-" & Mid(iPercRef, 5, 2)
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "ideDmDev_23=" & rst.Fields("id").Value.ToString.Trim
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "vrLiq_24=" & rst.Fields("Valor").Value.ToString.Trim
                            PrintLine(1, TAB(0), sAcao)
                            sAcao = "SALVARINFOPGTO_50"
                            PrintLine(1, TAB(0), sAcao)

                            rst.MoveNext()
                        Loop
                        If Not rst Is Nothing Then rst.Close()
                    End If
                End If
            Else
                ' Termination payments are summed over every tipo P row of the collaborator, with
                ' no period filter.
                sSQL = "Select concat(rd.id_colaborador,rd.ano_mes) as id_rescisao, SUM(IFNULL(rd.valor,0)) As valor, rd.dtPagto, "
                sSQL = sSQL & "c.ColaboradorSemVinculo As tpPgto "
                sSQL = sSQL & "From rescisao_det rd "
                sSQL = sSQL & "Inner Join " & classPrincipal.mySqlDataBase & ".`colaborador` c ON rd.id_colaborador = c.id "
                sSQL = sSQL & "Where rd.id_colaborador = " & vIdColaborador & " "
                sSQL = sSQL & "And Ifnull(rd.valor, 0) > 0 "
                sSQL = sSQL & "And rd.tipo = 'P' "

                If classMySQL.Consultar(sSQL, rst, True, True) Then
                    sAcao = "INCLUIRINFOPGTO_50"
                    PrintLine(1, TAB(0), sAcao)

                    ' Unlike the other branches, this takes the first ten characters of dtPagto as
                    ' they are, and perRef carries only the year.
                    sAcao = "dtPgto_19=" & Mid(rst.Fields("dtPagto").Value.ToString.Trim, 1, 10)
                    PrintLine(1, TAB(0), sAcao)
                    sAcao = "tpPgto_20=1"
                    PrintLine(1, TAB(0), sAcao)
                    sAcao = "perRef_22=" & Mid(iPercRef, 1, 4)
                    PrintLine(1, TAB(0), sAcao)
                    sAcao = "ideDmDev_23=" & rst.Fields("id_rescisao").Value.ToString.Trim
                    PrintLine(1, TAB(0), sAcao)
                    sAcao = "vrLiq_24=" & rst.Fields("Valor").Value.ToString.Trim
                    PrintLine(1, TAB(0), sAcao)
                    sAcao = "SALVARINFOPGTO_50"
                    PrintLine(1, TAB(0), sAcao)
                End If
                If Not rst Is Nothing Then rst.Close()
            End If

            ' This line ends the TX2 content. The file has to be closed before the converter reads
            ' it, which the next FileClose does.
            sAcao = "SALVARS1210"
            PrintLine(1, TAB(0), sAcao)

            Try

                FileClose(1)

            Catch ex As Exception

            End Try

            ' The component must be configured before conversion; a failure returns before
            ' anything is sent or recorded.
            If tecnospeed_configuracao_componente() = False Then
                MsgBox("Componente não está configurado corretamente. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try

                FileClose(1)

            Catch ex As Exception

            End Try


            ' Conversion reads the .TX2 path. Signing then reads the .XML name with the same base,
            ' and sending reads the _as.XML name, so the three steps depend on this order and on
            ' NomeArquivo staying unchanged.
            If tecnospeed_gerar_xml_por_tx2(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & NomeArquivo) = False Then
                MsgBox("Erro na conversão do arquivo TXT em XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            End If

            Try

                FileClose(1)

            Catch ex As Exception

            End Try

            If tecnospeed_assinar_evento(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & Replace(NomeArquivo, ".TX2", ".XML")) = False Then

                MsgBox("Erro na assinatura do arquivo XML. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                Return False

            End If

            Try

                ' The send result is read as text. 500 means a communication failure; anything
                ' else is split at the first |, with the receipt before it and the description
                ' after it. For a result shaped R|D, sRecibo becomes R and sDescricaoRetorno
                ' becomes D. A result without | makes InStr return 0, so Mid receives length -1
                ' and throws, and the Catch records the same 500 failure.
                vLote = tecnospeed_enviar_lote_eventos(Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML"), 3)

                If vLote = "500" Then
                    MsgBox("Erro de comunicação ao web services. Não é possível prosseguir.", MsgBoxStyle.Critical, "Folha.Net")
                    sCodigoRetorno = "500"
                    sDescricaoRetorno = "Erro no serviço"
                    sXmlRetorno = ""
                    sRecibo = ""
                Else

                    sCodigoRetorno = "201"
                    sDescricaoRetorno = Trim(Mid(vLote, InStr(vLote, "|") + 1, Len(vLote)))
                    sXmlRetorno = ""
                    sRecibo = Trim(Mid(vLote, 1, InStr(vLote, "|") - 1))

                End If
            Catch ex As Exception

                sCodigoRetorno = "500"
                sDescricaoRetorno = "Erro no serviço"
                sXmlRetorno = ""
                sRecibo = ""

            End Try

            ' The batch is queried only when a receipt was obtained, and its result replaces
            ' vLote. When there is no receipt, vLote keeps the send result.
            If sRecibo <> String.Empty Then
                vLote = tecnospeed_consultar_lote_eventos(sRecibo, "1210", 0)
            End If


            ' The generation directory recorded in the log is the full path of the _as.XML file
            ' that was sent.
            sArquivoRetorno = Diretorio & "\S1210" & "\" & Format(dtData, "ddMMyyyy") & "\" & id_arquivo_esocial & "\Envio\" & Replace(NomeArquivo, ".TX2", "_as.XML")

            '########################################################
            '
            'Gravar registro na tabela arquivo_eSocial 
            '
            '########################################################
            sSQL = "Insert Into arquivo_esocial_s_1210 ("
            ' The insert runs whether or not sending succeeded, so failed attempts are logged too.
            ' The send code and description fill codigo_geracao and descricao_geracao, the retorno
            ' columns stay NULL, and the receipt is stored in id_lote.
            sSQL = sSQL & "matricula_colaborador, "
            sSQL = sSQL & "competencia, "
            sSQL = sSQL & "tipo_calculo, "
            sSQL = sSQL & "usuario, "
            sSQL = sSQL & "data_geracao, "
            sSQL = sSQL & "diretorio_geracao, "
            sSQL = sSQL & "nome_arquivo, "
            sSQL = sSQL & "codigo_geracao, "
            sSQL = sSQL & "descricao_geracao, "
            sSQL = sSQL & "codigo_retorno, "
            sSQL = sSQL & "descricao_retorno, "
            sSQL = sSQL & "data_envio, "
            sSQL = sSQL & "data_retorno, "
            sSQL = sSQL & "protocolo_envio "
            sSQL = sSQL & ", id_lote "
            sSQL = sSQL & ") Values ( "
            sSQL = sSQL & "'" & vIdColaborador & "', "
            ' competencia receives iPerApurP: six characters for monthly payroll and the
            ' four-digit year otherwise.
            sSQL = sSQL & "'" & iPerApurP & "', "
            sSQL = sSQL & "'" & vindApuracao & "', "
            ' Backslashes are doubled before single quotes are doubled, so the text stays inside
            ' the MySQL string literal.
            sSQL = sSQL & "'" & Replace(Replace(classPrincipal.usuario.login, "\", "\\"), "'", "''") & "', "
            sSQL = sSQL & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sSQL = sSQL & "'" & EscaparSql(sArquivoRetorno) & "', "
            sSQL = sSQL & "'" & NomeArquivo & "', "
            sSQL = sSQL & "'" & sCodigoRetorno & "', "
            sSQL = sSQL & "'" & Replace(Replace(sDescricaoRetorno, "\", "\\"), "'", "''") & "', "
            sSQL = sSQL & "NULL, "
            sSQL = sSQL & "NULL, "
            sSQL = sSQL & "'" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', "
            sSQL = sSQL & "NULL, " 'data_retorno
            sSQL = sSQL & "NULL " 'Recibo
            sSQL = sSQL & ", '" & Replace(Replace(sRecibo, "\", "\\"), "'", "''") & "' "
            sSQL = sSQL & ") "
            If Not classMySQL.Executar(sSQL, True, True, 0) Then
                MsgBox("Erro ao salvar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                ' The cursor is reset on this failure path before returning.
                Me.Cursor = Cursors.Default
                Return False
            End If

            'atualizar o registro na tabela de eventosEsocial
            sSQL = "Update eventosEsocial SET id_arquivo_esocial = '" & id_arquivo_esocial & "', evento_arquivo_esocial = '1210' WHERE pkey = '" & Replace(Replace(vPkey, "\", "\\"), "'", "''") & "' "
            ' Records on the pending event row which folder id and which event produced the file,
            ' matched by vPkey.
            If Not classMySQL.Executar(sSQL, True, True, 0) Then
                MsgBox("Erro ao atualizar registro na tabela do eSocial.", MsgBoxStyle.Critical, "Folha.Net")
                Me.Cursor = Cursors.Default
                Return False
            End If

            ' Above, sCodigoRetorno is only ever set to 500 or 201, so the outcome depends on the
            ' 500 code or an empty vLote. Any other case reports success and returns True.
            If sCodigoRetorno = "500" Or vLote = String.Empty Then
                MsgBox("Erro na geração do arquivo " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            ElseIf sCodigoRetorno <> "201" Then
                MsgBox("Arquivo em formato inconsistente, não foi transmitido ao eSocial. " & NomeArquivo.Trim & ".", MsgBoxStyle.Critical, "Folha.Net")
                Return False
            Else
                MsgBox("Arquivo " & NomeArquivo.Trim & " gerado com sucesso !", vbInformation, "Folha.Net")
                Return True
            End If


        Catch ex As Exception
            ' File number 1 is closed again because an exception may leave the TX2 open; the inner
            ' Try ignores the error when it is not open.
            Try : FileClose(1) : Catch : End Try
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
